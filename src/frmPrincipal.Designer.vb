Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnConfDB = New System.Windows.Forms.Button()
        Me.lNet = New System.Windows.Forms.Label()
        Me.picNET = New System.Windows.Forms.PictureBox()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tbPrin = New System.Windows.Forms.TabControl()
        Me.tabPageInicio = New System.Windows.Forms.TabPage()
        Me.tpInicio = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnEtapa1 = New System.Windows.Forms.Button()
        Me.MemoEdit1 = New System.Windows.Forms.RichTextBox()
        Me.LabelControl1 = New System.Windows.Forms.Label()
        Me.tabPageEtapa2 = New System.Windows.Forms.TabPage()
        Me.tpEtapa2 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnVoltarEtapa2 = New System.Windows.Forms.Button()
        Me.btnProximoEtapa2 = New System.Windows.Forms.Button()
        Me.GroupControl2 = New System.Windows.Forms.GroupBox()
        Me.lblDownloadOK = New System.Windows.Forms.Label()
        Me.lblApp2 = New System.Windows.Forms.Label()
        Me.lblDownloadProcess = New System.Windows.Forms.Label()
        Me.lblEtapa2 = New System.Windows.Forms.Label()
        Me.tabPageEtapa3 = New System.Windows.Forms.TabPage()
        Me.tpEtapa3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnVoltarEtapa3 = New System.Windows.Forms.Button()
        Me.btnAtualizar = New System.Windows.Forms.Button()
        Me.btnProximoEtapa3 = New System.Windows.Forms.Button()
        Me.GroupControl3 = New System.Windows.Forms.GroupBox()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.lAtualizando = New System.Windows.Forms.Label()
        Me.LabelControl4 = New System.Windows.Forms.Label()
        Me.tabPageEtapa1 = New System.Windows.Forms.TabPage()
        Me.pnEtapa2 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnVoltarEtapa1 = New System.Windows.Forms.Button()
        Me.btnIdentificarApp = New System.Windows.Forms.Button()
        Me.btnProximoEtapa1 = New System.Windows.Forms.Button()
        Me.GroupControl1 = New System.Windows.Forms.GroupBox()
        Me.pCamInst = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtSiteComp = New System.Windows.Forms.TextBox()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lValidaPacote = New System.Windows.Forms.Label()
        Me.btnPacote = New System.Windows.Forms.Button()
        Me.txtPacote = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtPortaInst = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnCamInst = New System.Windows.Forms.Button()
        Me.txtCamInst = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pIIS = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lblApp = New System.Windows.Forms.Label()
        Me.lblEtapa1 = New System.Windows.Forms.Label()
        Me.tabPageFinaliza = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnAbrirSites = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabconfig = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.btnAntInst = New System.Windows.Forms.Button()
        Me.btnINI = New System.Windows.Forms.Button()
        Me.btnProxInst = New System.Windows.Forms.Button()
        Me.pgconfdb = New System.Windows.Forms.TabControl()
        Me.tbSGC = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnBcoVazio = New System.Windows.Forms.Button()
        Me.cbBanco = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tTimeOut = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSiteIIS = New System.Windows.Forms.TextBox()
        Me.chkRemoto = New System.Windows.Forms.CheckBox()
        Me.btnFB32 = New System.Windows.Forms.Button()
        Me.txtPortaIIS = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnFB64 = New System.Windows.Forms.Button()
        Me.btnDLL = New System.Windows.Forms.Button()
        Me.btnBD = New System.Windows.Forms.Button()
        Me.txtDLL = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFB = New System.Windows.Forms.TextBox()
        Me.txtBase = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbIntegra = New System.Windows.Forms.TabPage()
        Me.pgPartes = New System.Windows.Forms.TabControl()
        Me.tb1 = New System.Windows.Forms.TabPage()
        Me.btnSIP = New System.Windows.Forms.Button()
        Me.txtCamSIP = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPortaSIP = New System.Windows.Forms.TextBox()
        Me.txtIPSIP = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnSCPI = New System.Windows.Forms.Button()
        Me.txtCamSCPI = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAnoSCPI = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPortaSCPI = New System.Windows.Forms.TextBox()
        Me.txtIPSCPI = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbReplica = New System.Windows.Forms.TabPage()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.btnRepositorio = New System.Windows.Forms.Button()
        Me.txtRepositorio = New System.Windows.Forms.TextBox()
        Me.chkRepositorio = New System.Windows.Forms.CheckBox()
        Me.tabTabDef = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtERROR = New System.Windows.Forms.TextBox()
        Me.lblMensTD = New System.Windows.Forms.Label()
        Me.txtVBaixadaTD = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtVAtualTD = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbTabdef = New System.Windows.Forms.ProgressBar()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.btnTabelas = New System.Windows.Forms.Button()
        Me.btnExecTD = New System.Windows.Forms.Button()
        Me.btnproxTD = New System.Windows.Forms.Button()
        Me.tTestaNet = New System.Windows.Forms.Timer(Me.components)
        Me.caminho = New System.Windows.Forms.FolderBrowserDialog()
        Me.arquivo = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picNET, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.tbPrin.SuspendLayout()
        Me.tabPageInicio.SuspendLayout()
        Me.tpInicio.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tabPageEtapa2.SuspendLayout()
        Me.tpEtapa2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupControl2.SuspendLayout()
        Me.tabPageEtapa3.SuspendLayout()
        Me.tpEtapa3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupControl3.SuspendLayout()
        Me.tabPageEtapa1.SuspendLayout()
        Me.pnEtapa2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupControl1.SuspendLayout()
        Me.pCamInst.SuspendLayout()
        Me.pIIS.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageFinaliza.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabconfig.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.pgconfdb.SuspendLayout()
        Me.tbSGC.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbIntegra.SuspendLayout()
        Me.pgPartes.SuspendLayout()
        Me.tb1.SuspendLayout()
        Me.tbReplica.SuspendLayout()
        Me.tabTabDef.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(759, 30)
        Me.Panel1.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(759, 30)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Instalador / Atualizador SGC"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnConfDB)
        Me.Panel2.Controls.Add(Me.lNet)
        Me.Panel2.Controls.Add(Me.picNET)
        Me.Panel2.Controls.Add(Me.btnSair)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 445)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(759, 35)
        Me.Panel2.TabIndex = 1
        '
        'btnConfDB
        '
        Me.btnConfDB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnConfDB.Location = New System.Drawing.Point(516, 6)
        Me.btnConfDB.Name = "btnConfDB"
        Me.btnConfDB.Size = New System.Drawing.Size(122, 23)
        Me.btnConfDB.TabIndex = 6
        Me.btnConfDB.Text = "Configurações"
        Me.btnConfDB.UseVisualStyleBackColor = True
        '
        'lNet
        '
        Me.lNet.BackColor = System.Drawing.SystemColors.Control
        Me.lNet.Font = New System.Drawing.Font("Arial", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNet.Location = New System.Drawing.Point(17, 16)
        Me.lNet.Name = "lNet"
        Me.lNet.Size = New System.Drawing.Size(10, 8)
        Me.lNet.TabIndex = 4
        Me.lNet.Text = "1"
        Me.lNet.Visible = False
        '
        'picNET
        '
        Me.picNET.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picNET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picNET.ErrorImage = My.Resources.Resources.desconectado
        Me.picNET.Image = My.Resources.Resources.conectado
        Me.picNET.InitialImage = My.Resources.Resources.conectado
        Me.picNET.Location = New System.Drawing.Point(4, 6)
        Me.picNET.Name = "picNET"
        Me.picNET.Size = New System.Drawing.Size(34, 24)
        Me.picNET.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picNET.TabIndex = 3
        Me.picNET.TabStop = False
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSair.Location = New System.Drawing.Point(640, 6)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(107, 23)
        Me.btnSair.TabIndex = 2
        Me.btnSair.Text = "Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 30)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(759, 415)
        Me.Panel3.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Controls.Add(Me.lblVersao)
        Me.Panel9.Controls.Add(Me.PictureBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(592, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(163, 411)
        Me.Panel9.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 246)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 21)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "(00) 5555-0100"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 29)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Sydavia S C Ltda. Software"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Versão"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersao
        '
        Me.lblVersao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersao.Location = New System.Drawing.Point(12, 381)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.Size = New System.Drawing.Size(141, 18)
        Me.lblVersao.TabIndex = 8
        Me.lblVersao.Text = "1.0"
        Me.lblVersao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = My.Resources.Resources.update
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(163, 193)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(755, 411)
        Me.Panel4.TabIndex = 7
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.tbPrin)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(755, 411)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'tbPrin
        '
        Me.tbPrin.Controls.Add(Me.tabPageInicio)
        Me.tbPrin.Controls.Add(Me.tabPageEtapa2)
        Me.tbPrin.Controls.Add(Me.tabPageEtapa3)
        Me.tbPrin.Controls.Add(Me.tabPageEtapa1)
        Me.tbPrin.Controls.Add(Me.tabPageFinaliza)
        Me.tbPrin.Controls.Add(Me.tabconfig)
        Me.tbPrin.Controls.Add(Me.tabTabDef)
        Me.tbPrin.Location = New System.Drawing.Point(8, 8)
        Me.tbPrin.Name = "tbPrin"
        Me.tbPrin.SelectedIndex = 0
        Me.tbPrin.Size = New System.Drawing.Size(576, 395)
        Me.tbPrin.TabIndex = 1
        '
        'tabPageInicio
        '
        Me.tabPageInicio.Controls.Add(Me.tpInicio)
        Me.tabPageInicio.Location = New System.Drawing.Point(4, 22)
        Me.tabPageInicio.Name = "tabPageInicio"
        Me.tabPageInicio.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageInicio.Size = New System.Drawing.Size(568, 369)
        Me.tabPageInicio.TabIndex = 0
        Me.tabPageInicio.Text = "Início"
        Me.tabPageInicio.UseVisualStyleBackColor = True
        '
        'tpInicio
        '
        Me.tpInicio.BackColor = System.Drawing.SystemColors.Control
        Me.tpInicio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpInicio.Controls.Add(Me.Panel5)
        Me.tpInicio.Controls.Add(Me.MemoEdit1)
        Me.tpInicio.Controls.Add(Me.LabelControl1)
        Me.tpInicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpInicio.Location = New System.Drawing.Point(3, 3)
        Me.tpInicio.Name = "tpInicio"
        Me.tpInicio.Size = New System.Drawing.Size(562, 363)
        Me.tpInicio.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnEtapa1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 309)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(558, 50)
        Me.Panel5.TabIndex = 6
        '
        'btnEtapa1
        '
        Me.btnEtapa1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEtapa1.Location = New System.Drawing.Point(22, 14)
        Me.btnEtapa1.Name = "btnEtapa1"
        Me.btnEtapa1.Size = New System.Drawing.Size(122, 23)
        Me.btnEtapa1.TabIndex = 6
        Me.btnEtapa1.Text = "Iniciar atualização"
        Me.btnEtapa1.UseVisualStyleBackColor = True
        '
        'MemoEdit1
        '
        Me.MemoEdit1.BackColor = System.Drawing.SystemColors.Menu
        Me.MemoEdit1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MemoEdit1.Location = New System.Drawing.Point(22, 48)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.ReadOnly = True
        Me.MemoEdit1.Size = New System.Drawing.Size(522, 255)
        Me.MemoEdit1.TabIndex = 3
        Me.MemoEdit1.Text = resources.GetString("MemoEdit1.Text")
        '
        'LabelControl1
        '
        Me.LabelControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(19, 17)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(439, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Bem vindo ao Instalador/Atualizador online dos sistemas Web Sydavia."
        '
        'tabPageEtapa2
        '
        Me.tabPageEtapa2.Controls.Add(Me.tpEtapa2)
        Me.tabPageEtapa2.Location = New System.Drawing.Point(4, 22)
        Me.tabPageEtapa2.Name = "tabPageEtapa2"
        Me.tabPageEtapa2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageEtapa2.Size = New System.Drawing.Size(568, 369)
        Me.tabPageEtapa2.TabIndex = 1
        Me.tabPageEtapa2.Text = "Etapa 2"
        Me.tabPageEtapa2.UseVisualStyleBackColor = True
        '
        'tpEtapa2
        '
        Me.tpEtapa2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpEtapa2.Controls.Add(Me.Panel7)
        Me.tpEtapa2.Controls.Add(Me.GroupControl2)
        Me.tpEtapa2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpEtapa2.Location = New System.Drawing.Point(3, 3)
        Me.tpEtapa2.Margin = New System.Windows.Forms.Padding(0)
        Me.tpEtapa2.Name = "tpEtapa2"
        Me.tpEtapa2.Padding = New System.Windows.Forms.Padding(15)
        Me.tpEtapa2.Size = New System.Drawing.Size(562, 363)
        Me.tpEtapa2.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnDownload)
        Me.Panel7.Controls.Add(Me.btnVoltarEtapa2)
        Me.Panel7.Controls.Add(Me.btnProximoEtapa2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(15, 303)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(528, 41)
        Me.Panel7.TabIndex = 9
        '
        'btnDownload
        '
        Me.btnDownload.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDownload.Location = New System.Drawing.Point(20, 9)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(122, 23)
        Me.btnDownload.TabIndex = 4
        Me.btnDownload.Text = "Iniciar download"
        Me.btnDownload.UseVisualStyleBackColor = True
        Me.btnDownload.Visible = False
        '
        'btnVoltarEtapa2
        '
        Me.btnVoltarEtapa2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoltarEtapa2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVoltarEtapa2.Location = New System.Drawing.Point(353, 9)
        Me.btnVoltarEtapa2.Name = "btnVoltarEtapa2"
        Me.btnVoltarEtapa2.Size = New System.Drawing.Size(75, 23)
        Me.btnVoltarEtapa2.TabIndex = 7
        Me.btnVoltarEtapa2.Text = "<< Voltar"
        Me.btnVoltarEtapa2.UseVisualStyleBackColor = True
        '
        'btnProximoEtapa2
        '
        Me.btnProximoEtapa2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProximoEtapa2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProximoEtapa2.Location = New System.Drawing.Point(434, 9)
        Me.btnProximoEtapa2.Name = "btnProximoEtapa2"
        Me.btnProximoEtapa2.Size = New System.Drawing.Size(75, 23)
        Me.btnProximoEtapa2.TabIndex = 6
        Me.btnProximoEtapa2.Text = "Próximo >>"
        Me.btnProximoEtapa2.UseVisualStyleBackColor = True
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.lblDownloadOK)
        Me.GroupControl2.Controls.Add(Me.lblApp2)
        Me.GroupControl2.Controls.Add(Me.lblDownloadProcess)
        Me.GroupControl2.Controls.Add(Me.lblEtapa2)
        Me.GroupControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl2.Location = New System.Drawing.Point(15, 15)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupControl2.Size = New System.Drawing.Size(528, 329)
        Me.GroupControl2.TabIndex = 2
        Me.GroupControl2.TabStop = False
        Me.GroupControl2.Text = " Etapa 2 de 4 "
        '
        'lblDownloadOK
        '
        Me.lblDownloadOK.AutoSize = True
        Me.lblDownloadOK.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadOK.Location = New System.Drawing.Point(47, 128)
        Me.lblDownloadOK.Name = "lblDownloadOK"
        Me.lblDownloadOK.Size = New System.Drawing.Size(24, 19)
        Me.lblDownloadOK.TabIndex = 4
        Me.lblDownloadOK.Text = "..."
        '
        'lblApp2
        '
        Me.lblApp2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblApp2.ForeColor = System.Drawing.Color.Black
        Me.lblApp2.Location = New System.Drawing.Point(17, 32)
        Me.lblApp2.Name = "lblApp2"
        Me.lblApp2.Size = New System.Drawing.Size(498, 22)
        Me.lblApp2.TabIndex = 3
        Me.lblApp2.Text = "..."
        '
        'lblDownloadProcess
        '
        Me.lblDownloadProcess.AutoSize = True
        Me.lblDownloadProcess.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadProcess.Location = New System.Drawing.Point(47, 103)
        Me.lblDownloadProcess.Name = "lblDownloadProcess"
        Me.lblDownloadProcess.Size = New System.Drawing.Size(24, 19)
        Me.lblDownloadProcess.TabIndex = 2
        Me.lblDownloadProcess.Text = "..."
        '
        'lblEtapa2
        '
        Me.lblEtapa2.Location = New System.Drawing.Point(17, 72)
        Me.lblEtapa2.Name = "lblEtapa2"
        Me.lblEtapa2.Size = New System.Drawing.Size(300, 13)
        Me.lblEtapa2.TabIndex = 1
        Me.lblEtapa2.Text = "Clique em iniciar download."
        '
        'tabPageEtapa3
        '
        Me.tabPageEtapa3.Controls.Add(Me.tpEtapa3)
        Me.tabPageEtapa3.Location = New System.Drawing.Point(4, 22)
        Me.tabPageEtapa3.Name = "tabPageEtapa3"
        Me.tabPageEtapa3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageEtapa3.Size = New System.Drawing.Size(568, 369)
        Me.tabPageEtapa3.TabIndex = 2
        Me.tabPageEtapa3.Text = "Etapa 3"
        Me.tabPageEtapa3.UseVisualStyleBackColor = True
        '
        'tpEtapa3
        '
        Me.tpEtapa3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tpEtapa3.Controls.Add(Me.Panel8)
        Me.tpEtapa3.Controls.Add(Me.GroupControl3)
        Me.tpEtapa3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpEtapa3.Location = New System.Drawing.Point(3, 3)
        Me.tpEtapa3.Name = "tpEtapa3"
        Me.tpEtapa3.Padding = New System.Windows.Forms.Padding(15, 15, 15, 35)
        Me.tpEtapa3.Size = New System.Drawing.Size(562, 363)
        Me.tpEtapa3.TabIndex = 3
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnVoltarEtapa3)
        Me.Panel8.Controls.Add(Me.btnAtualizar)
        Me.Panel8.Controls.Add(Me.btnProximoEtapa3)
        Me.Panel8.Location = New System.Drawing.Point(15, 303)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel8.Size = New System.Drawing.Size(528, 40)
        Me.Panel8.TabIndex = 9
        '
        'btnVoltarEtapa3
        '
        Me.btnVoltarEtapa3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoltarEtapa3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVoltarEtapa3.Location = New System.Drawing.Point(353, 9)
        Me.btnVoltarEtapa3.Name = "btnVoltarEtapa3"
        Me.btnVoltarEtapa3.Size = New System.Drawing.Size(75, 23)
        Me.btnVoltarEtapa3.TabIndex = 7
        Me.btnVoltarEtapa3.Text = "<< Voltar"
        Me.btnVoltarEtapa3.UseVisualStyleBackColor = True
        '
        'btnAtualizar
        '
        Me.btnAtualizar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAtualizar.Location = New System.Drawing.Point(20, 9)
        Me.btnAtualizar.Name = "btnAtualizar"
        Me.btnAtualizar.Size = New System.Drawing.Size(163, 23)
        Me.btnAtualizar.TabIndex = 5
        Me.btnAtualizar.Text = "Descompactar e Atualizar"
        Me.btnAtualizar.UseVisualStyleBackColor = True
        Me.btnAtualizar.Visible = False
        '
        'btnProximoEtapa3
        '
        Me.btnProximoEtapa3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProximoEtapa3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProximoEtapa3.Location = New System.Drawing.Point(434, 9)
        Me.btnProximoEtapa3.Name = "btnProximoEtapa3"
        Me.btnProximoEtapa3.Size = New System.Drawing.Size(75, 23)
        Me.btnProximoEtapa3.TabIndex = 6
        Me.btnProximoEtapa3.Text = "Próximo >>"
        Me.btnProximoEtapa3.UseVisualStyleBackColor = True
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.pb)
        Me.GroupControl3.Controls.Add(Me.lAtualizando)
        Me.GroupControl3.Controls.Add(Me.LabelControl4)
        Me.GroupControl3.Location = New System.Drawing.Point(15, 14)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(528, 329)
        Me.GroupControl3.TabIndex = 3
        Me.GroupControl3.TabStop = False
        Me.GroupControl3.Text = " Etapa 3 de 4 "
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(41, 109)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(469, 20)
        Me.pb.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pb.TabIndex = 3
        Me.pb.Visible = False
        '
        'lAtualizando
        '
        Me.lAtualizando.AutoSize = True
        Me.lAtualizando.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAtualizando.Location = New System.Drawing.Point(40, 85)
        Me.lAtualizando.Name = "lAtualizando"
        Me.lAtualizando.Size = New System.Drawing.Size(24, 19)
        Me.lAtualizando.TabIndex = 2
        Me.lAtualizando.Text = "..."
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(17, 49)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(174, 13)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Aguarde... atualizando os arquivos." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tabPageEtapa1
        '
        Me.tabPageEtapa1.Controls.Add(Me.pnEtapa2)
        Me.tabPageEtapa1.Location = New System.Drawing.Point(4, 22)
        Me.tabPageEtapa1.Name = "tabPageEtapa1"
        Me.tabPageEtapa1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageEtapa1.Size = New System.Drawing.Size(568, 369)
        Me.tabPageEtapa1.TabIndex = 3
        Me.tabPageEtapa1.Text = "Etapa 1"
        Me.tabPageEtapa1.UseVisualStyleBackColor = True
        '
        'pnEtapa2
        '
        Me.pnEtapa2.BackColor = System.Drawing.SystemColors.Control
        Me.pnEtapa2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnEtapa2.Controls.Add(Me.Panel6)
        Me.pnEtapa2.Controls.Add(Me.GroupControl1)
        Me.pnEtapa2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnEtapa2.Location = New System.Drawing.Point(3, 3)
        Me.pnEtapa2.Name = "pnEtapa2"
        Me.pnEtapa2.Padding = New System.Windows.Forms.Padding(15)
        Me.pnEtapa2.Size = New System.Drawing.Size(562, 363)
        Me.pnEtapa2.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnVoltarEtapa1)
        Me.Panel6.Controls.Add(Me.btnIdentificarApp)
        Me.Panel6.Controls.Add(Me.btnProximoEtapa1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(15, 303)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(528, 41)
        Me.Panel6.TabIndex = 8
        '
        'btnVoltarEtapa1
        '
        Me.btnVoltarEtapa1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoltarEtapa1.Enabled = False
        Me.btnVoltarEtapa1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVoltarEtapa1.Location = New System.Drawing.Point(353, 9)
        Me.btnVoltarEtapa1.Name = "btnVoltarEtapa1"
        Me.btnVoltarEtapa1.Size = New System.Drawing.Size(75, 23)
        Me.btnVoltarEtapa1.TabIndex = 7
        Me.btnVoltarEtapa1.Text = "<< Voltar"
        Me.btnVoltarEtapa1.UseVisualStyleBackColor = True
        '
        'btnIdentificarApp
        '
        Me.btnIdentificarApp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnIdentificarApp.Location = New System.Drawing.Point(20, 9)
        Me.btnIdentificarApp.Name = "btnIdentificarApp"
        Me.btnIdentificarApp.Size = New System.Drawing.Size(122, 23)
        Me.btnIdentificarApp.TabIndex = 5
        Me.btnIdentificarApp.Text = "Identificar APP"
        Me.btnIdentificarApp.UseVisualStyleBackColor = True
        Me.btnIdentificarApp.Visible = False
        '
        'btnProximoEtapa1
        '
        Me.btnProximoEtapa1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProximoEtapa1.Enabled = False
        Me.btnProximoEtapa1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProximoEtapa1.Location = New System.Drawing.Point(434, 9)
        Me.btnProximoEtapa1.Name = "btnProximoEtapa1"
        Me.btnProximoEtapa1.Size = New System.Drawing.Size(75, 23)
        Me.btnProximoEtapa1.TabIndex = 6
        Me.btnProximoEtapa1.Text = "Próximo >>"
        Me.btnProximoEtapa1.UseVisualStyleBackColor = True
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.pCamInst)
        Me.GroupControl1.Controls.Add(Me.pIIS)
        Me.GroupControl1.Controls.Add(Me.DataGridView1)
        Me.GroupControl1.Controls.Add(Me.lblApp)
        Me.GroupControl1.Controls.Add(Me.lblEtapa1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(15, 15)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(528, 329)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.TabStop = False
        Me.GroupControl1.Text = " Etapa 1 de 4 "
        '
        'pCamInst
        '
        Me.pCamInst.Controls.Add(Me.Label29)
        Me.pCamInst.Controls.Add(Me.txtSiteComp)
        Me.pCamInst.Controls.Add(Me.txtSite)
        Me.pCamInst.Controls.Add(Me.Label28)
        Me.pCamInst.Controls.Add(Me.lValidaPacote)
        Me.pCamInst.Controls.Add(Me.btnPacote)
        Me.pCamInst.Controls.Add(Me.txtPacote)
        Me.pCamInst.Controls.Add(Me.Label20)
        Me.pCamInst.Controls.Add(Me.txtPortaInst)
        Me.pCamInst.Controls.Add(Me.Label19)
        Me.pCamInst.Controls.Add(Me.btnCamInst)
        Me.pCamInst.Controls.Add(Me.txtCamInst)
        Me.pCamInst.Controls.Add(Me.Label21)
        Me.pCamInst.Location = New System.Drawing.Point(7, 84)
        Me.pCamInst.Name = "pCamInst"
        Me.pCamInst.Size = New System.Drawing.Size(515, 153)
        Me.pCamInst.TabIndex = 34
        Me.pCamInst.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(177, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 13)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "Complemento"
        '
        'txtSiteComp
        '
        Me.txtSiteComp.Location = New System.Drawing.Point(180, 65)
        Me.txtSiteComp.Name = "txtSiteComp"
        Me.txtSiteComp.Size = New System.Drawing.Size(146, 20)
        Me.txtSiteComp.TabIndex = 60
        '
        'txtSite
        '
        Me.txtSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSite.Location = New System.Drawing.Point(93, 65)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(81, 20)
        Me.txtSite.TabIndex = 59
        Me.txtSite.Text = "Sydavia_SGC"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(91, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 13)
        Me.Label28.TabIndex = 58
        Me.Label28.Text = "Site"
        '
        'lValidaPacote
        '
        Me.lValidaPacote.AutoSize = True
        Me.lValidaPacote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lValidaPacote.ForeColor = System.Drawing.Color.Red
        Me.lValidaPacote.Location = New System.Drawing.Point(5, 137)
        Me.lValidaPacote.Name = "lValidaPacote"
        Me.lValidaPacote.Size = New System.Drawing.Size(176, 13)
        Me.lValidaPacote.TabIndex = 57
        Me.lValidaPacote.Text = "Aguarde validando pacote....."
        Me.lValidaPacote.Visible = False
        '
        'btnPacote
        '
        Me.btnPacote.Image = My.Resources.Resources.pasta
        Me.btnPacote.Location = New System.Drawing.Point(482, 112)
        Me.btnPacote.Name = "btnPacote"
        Me.btnPacote.Size = New System.Drawing.Size(25, 25)
        Me.btnPacote.TabIndex = 56
        Me.btnPacote.UseVisualStyleBackColor = True
        '
        'txtPacote
        '
        Me.txtPacote.Location = New System.Drawing.Point(6, 114)
        Me.txtPacote.Name = "txtPacote"
        Me.txtPacote.Size = New System.Drawing.Size(472, 20)
        Me.txtPacote.TabIndex = 55
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 95)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(419, 13)
        Me.Label20.TabIndex = 53
        Me.Label20.Text = "Caso já possua o pacote de instalação selecione para instalação offline."
        '
        'txtPortaInst
        '
        Me.txtPortaInst.Location = New System.Drawing.Point(6, 65)
        Me.txtPortaInst.Name = "txtPortaInst"
        Me.txtPortaInst.Size = New System.Drawing.Size(81, 20)
        Me.txtPortaInst.TabIndex = 52
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(5, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 13)
        Me.Label19.TabIndex = 51
        Me.Label19.Text = "Porta HTTP"
        '
        'btnCamInst
        '
        Me.btnCamInst.Image = My.Resources.Resources.pasta
        Me.btnCamInst.Location = New System.Drawing.Point(482, 21)
        Me.btnCamInst.Name = "btnCamInst"
        Me.btnCamInst.Size = New System.Drawing.Size(25, 25)
        Me.btnCamInst.TabIndex = 50
        Me.btnCamInst.UseVisualStyleBackColor = True
        '
        'txtCamInst
        '
        Me.txtCamInst.Location = New System.Drawing.Point(6, 23)
        Me.txtCamInst.Name = "txtCamInst"
        Me.txtCamInst.Size = New System.Drawing.Size(472, 20)
        Me.txtCamInst.TabIndex = 49
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(258, 13)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "Caminho local onde será instalado o sistema"
        '
        'pIIS
        '
        Me.pIIS.Controls.Add(Me.Label12)
        Me.pIIS.Controls.Add(Me.txtPassword)
        Me.pIIS.Controls.Add(Me.Label11)
        Me.pIIS.Controls.Add(Me.txtUserName)
        Me.pIIS.Controls.Add(Me.Label10)
        Me.pIIS.Location = New System.Drawing.Point(7, 19)
        Me.pIIS.Name = "pIIS"
        Me.pIIS.Size = New System.Drawing.Size(288, 62)
        Me.pIIS.TabIndex = 33
        Me.pIIS.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(145, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Senha"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(148, 39)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(122, 20)
        Me.txtPassword.TabIndex = 36
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 13)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Domínio\Usuário"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(20, 39)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(122, 20)
        Me.txtUserName.TabIndex = 34
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(278, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Credenciais de caminho físico do IIS (Opcional)"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(7, 40)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(513, 242)
        Me.DataGridView1.TabIndex = 5
        '
        'lblApp
        '
        Me.lblApp.AutoSize = True
        Me.lblApp.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApp.Location = New System.Drawing.Point(187, 18)
        Me.lblApp.Name = "lblApp"
        Me.lblApp.Size = New System.Drawing.Size(24, 19)
        Me.lblApp.TabIndex = 2
        Me.lblApp.Text = "..."
        '
        'lblEtapa1
        '
        Me.lblEtapa1.Location = New System.Drawing.Point(12, 23)
        Me.lblEtapa1.Name = "lblEtapa1"
        Me.lblEtapa1.Size = New System.Drawing.Size(169, 13)
        Me.lblEtapa1.TabIndex = 1
        Me.lblEtapa1.Text = "Aguarde... Identificando sistemas."
        '
        'tabPageFinaliza
        '
        Me.tabPageFinaliza.Controls.Add(Me.GroupBox1)
        Me.tabPageFinaliza.Location = New System.Drawing.Point(4, 22)
        Me.tabPageFinaliza.Name = "tabPageFinaliza"
        Me.tabPageFinaliza.Padding = New System.Windows.Forms.Padding(15)
        Me.tabPageFinaliza.Size = New System.Drawing.Size(568, 369)
        Me.tabPageFinaliza.TabIndex = 4
        Me.tabPageFinaliza.Text = "Fim"
        Me.tabPageFinaliza.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAbrirSites)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(538, 339)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Etapas finalizadas"
        '
        'btnAbrirSites
        '
        Me.btnAbrirSites.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAbrirSites.Location = New System.Drawing.Point(6, 310)
        Me.btnAbrirSites.Name = "btnAbrirSites"
        Me.btnAbrirSites.Size = New System.Drawing.Size(122, 23)
        Me.btnAbrirSites.TabIndex = 7
        Me.btnAbrirSites.Text = "Abrir Sites"
        Me.btnAbrirSites.UseVisualStyleBackColor = True
        Me.btnAbrirSites.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(31, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(479, 70)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Aplicação instalada e atualizada com sucesso."
        '
        'tabconfig
        '
        Me.tabconfig.Controls.Add(Me.Panel10)
        Me.tabconfig.Controls.Add(Me.pgconfdb)
        Me.tabconfig.Location = New System.Drawing.Point(4, 22)
        Me.tabconfig.Name = "tabconfig"
        Me.tabconfig.Padding = New System.Windows.Forms.Padding(15)
        Me.tabconfig.Size = New System.Drawing.Size(568, 369)
        Me.tabconfig.TabIndex = 5
        Me.tabconfig.Text = "Etapa 4"
        Me.tabconfig.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.btnAntInst)
        Me.Panel10.Controls.Add(Me.btnINI)
        Me.Panel10.Controls.Add(Me.btnProxInst)
        Me.Panel10.Location = New System.Drawing.Point(5, 334)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(560, 31)
        Me.Panel10.TabIndex = 36
        '
        'btnAntInst
        '
        Me.btnAntInst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAntInst.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAntInst.Location = New System.Drawing.Point(381, 5)
        Me.btnAntInst.Name = "btnAntInst"
        Me.btnAntInst.Size = New System.Drawing.Size(75, 23)
        Me.btnAntInst.TabIndex = 7
        Me.btnAntInst.Text = "<< Voltar"
        Me.btnAntInst.UseVisualStyleBackColor = True
        '
        'btnINI
        '
        Me.btnINI.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnINI.Location = New System.Drawing.Point(20, 5)
        Me.btnINI.Name = "btnINI"
        Me.btnINI.Size = New System.Drawing.Size(122, 23)
        Me.btnINI.TabIndex = 5
        Me.btnINI.Text = "Carregar INI"
        Me.btnINI.UseVisualStyleBackColor = True
        '
        'btnProxInst
        '
        Me.btnProxInst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProxInst.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProxInst.Location = New System.Drawing.Point(462, 5)
        Me.btnProxInst.Name = "btnProxInst"
        Me.btnProxInst.Size = New System.Drawing.Size(75, 23)
        Me.btnProxInst.TabIndex = 6
        Me.btnProxInst.Text = "Próximo >>"
        Me.btnProxInst.UseVisualStyleBackColor = True
        '
        'pgconfdb
        '
        Me.pgconfdb.Controls.Add(Me.tbSGC)
        Me.pgconfdb.Controls.Add(Me.tbIntegra)
        Me.pgconfdb.Controls.Add(Me.tbReplica)
        Me.pgconfdb.Location = New System.Drawing.Point(5, 3)
        Me.pgconfdb.Name = "pgconfdb"
        Me.pgconfdb.SelectedIndex = 0
        Me.pgconfdb.Size = New System.Drawing.Size(560, 328)
        Me.pgconfdb.TabIndex = 5
        '
        'tbSGC
        '
        Me.tbSGC.Controls.Add(Me.GroupBox2)
        Me.tbSGC.Location = New System.Drawing.Point(4, 22)
        Me.tbSGC.Name = "tbSGC"
        Me.tbSGC.Padding = New System.Windows.Forms.Padding(3)
        Me.tbSGC.Size = New System.Drawing.Size(552, 302)
        Me.tbSGC.TabIndex = 0
        Me.tbSGC.Text = "SGC"
        Me.tbSGC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnBcoVazio)
        Me.GroupBox2.Controls.Add(Me.cbBanco)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.tTimeOut)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.txtSiteIIS)
        Me.GroupBox2.Controls.Add(Me.chkRemoto)
        Me.GroupBox2.Controls.Add(Me.btnFB32)
        Me.GroupBox2.Controls.Add(Me.txtPortaIIS)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.btnFB64)
        Me.GroupBox2.Controls.Add(Me.btnDLL)
        Me.GroupBox2.Controls.Add(Me.btnBD)
        Me.GroupBox2.Controls.Add(Me.txtDLL)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtFB)
        Me.GroupBox2.Controls.Add(Me.txtBase)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(546, 296)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Configuração da base de dados "
        '
        'btnBcoVazio
        '
        Me.btnBcoVazio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBcoVazio.Location = New System.Drawing.Point(3, 266)
        Me.btnBcoVazio.Name = "btnBcoVazio"
        Me.btnBcoVazio.Size = New System.Drawing.Size(122, 23)
        Me.btnBcoVazio.TabIndex = 75
        Me.btnBcoVazio.Text = "Banco vazio"
        Me.btnBcoVazio.UseVisualStyleBackColor = True
        '
        'cbBanco
        '
        Me.cbBanco.FormattingEnabled = True
        Me.cbBanco.Items.AddRange(New Object() {"Firebird"})
        Me.cbBanco.Location = New System.Drawing.Point(238, 128)
        Me.cbBanco.Name = "cbBanco"
        Me.cbBanco.Size = New System.Drawing.Size(121, 21)
        Me.cbBanco.TabIndex = 74
        Me.cbBanco.Text = "Firebird"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(235, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Banco"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(505, 86)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(26, 13)
        Me.Label40.TabIndex = 72
        Me.Label40.Text = "min."
        '
        'tTimeOut
        '
        Me.tTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTimeOut.ForeColor = System.Drawing.Color.Red
        Me.tTimeOut.Location = New System.Drawing.Point(469, 83)
        Me.tTimeOut.Name = "tTimeOut"
        Me.tTimeOut.Size = New System.Drawing.Size(34, 20)
        Me.tTimeOut.TabIndex = 71
        Me.tTimeOut.Text = "30"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(418, 86)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 13)
        Me.Label38.TabIndex = 70
        Me.Label38.Text = "Timeout"
        '
        'txtSiteIIS
        '
        Me.txtSiteIIS.BackColor = System.Drawing.SystemColors.Control
        Me.txtSiteIIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSiteIIS.ForeColor = System.Drawing.Color.Red
        Me.txtSiteIIS.Location = New System.Drawing.Point(73, 128)
        Me.txtSiteIIS.Name = "txtSiteIIS"
        Me.txtSiteIIS.ReadOnly = True
        Me.txtSiteIIS.Size = New System.Drawing.Size(159, 20)
        Me.txtSiteIIS.TabIndex = 65
        '
        'chkRemoto
        '
        Me.chkRemoto.AutoSize = True
        Me.chkRemoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoto.ForeColor = System.Drawing.Color.Red
        Me.chkRemoto.Location = New System.Drawing.Point(234, 4)
        Me.chkRemoto.Name = "chkRemoto"
        Me.chkRemoto.Size = New System.Drawing.Size(305, 17)
        Me.chkRemoto.TabIndex = 56
        Me.chkRemoto.Text = "A base de dados encontra-se em outro servidor ?"
        Me.chkRemoto.UseVisualStyleBackColor = True
        '
        'btnFB32
        '
        Me.btnFB32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFB32.Location = New System.Drawing.Point(291, 266)
        Me.btnFB32.Name = "btnFB32"
        Me.btnFB32.Size = New System.Drawing.Size(122, 23)
        Me.btnFB32.TabIndex = 52
        Me.btnFB32.Text = "Instalar firebird win32"
        Me.btnFB32.UseVisualStyleBackColor = True
        '
        'txtPortaIIS
        '
        Me.txtPortaIIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPortaIIS.ForeColor = System.Drawing.Color.Red
        Me.txtPortaIIS.Location = New System.Drawing.Point(7, 128)
        Me.txtPortaIIS.Name = "txtPortaIIS"
        Me.txtPortaIIS.ReadOnly = True
        Me.txtPortaIIS.Size = New System.Drawing.Size(63, 20)
        Me.txtPortaIIS.TabIndex = 55
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 110)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "Porta IIS"
        '
        'btnFB64
        '
        Me.btnFB64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFB64.Location = New System.Drawing.Point(416, 266)
        Me.btnFB64.Name = "btnFB64"
        Me.btnFB64.Size = New System.Drawing.Size(122, 23)
        Me.btnFB64.TabIndex = 53
        Me.btnFB64.Text = "Instalar firebird x64"
        Me.btnFB64.UseVisualStyleBackColor = True
        '
        'btnDLL
        '
        Me.btnDLL.Image = My.Resources.Resources.pasta
        Me.btnDLL.Location = New System.Drawing.Point(388, 80)
        Me.btnDLL.Name = "btnDLL"
        Me.btnDLL.Size = New System.Drawing.Size(25, 25)
        Me.btnDLL.TabIndex = 51
        Me.btnDLL.UseVisualStyleBackColor = True
        '
        'btnBD
        '
        Me.btnBD.Image = My.Resources.Resources.pasta
        Me.btnBD.Location = New System.Drawing.Point(505, 37)
        Me.btnBD.Name = "btnBD"
        Me.btnBD.Size = New System.Drawing.Size(25, 25)
        Me.btnBD.TabIndex = 48
        Me.btnBD.UseVisualStyleBackColor = True
        '
        'txtDLL
        '
        Me.txtDLL.Location = New System.Drawing.Point(7, 83)
        Me.txtDLL.Name = "txtDLL"
        Me.txtDLL.Size = New System.Drawing.Size(378, 20)
        Me.txtDLL.TabIndex = 44
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(275, 13)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "Caminho local da DLL de conexão do firebird (fbclient.dll)"
        '
        'txtFB
        '
        Me.txtFB.Location = New System.Drawing.Point(7, 39)
        Me.txtFB.Name = "txtFB"
        Me.txtFB.Size = New System.Drawing.Size(136, 20)
        Me.txtFB.TabIndex = 32
        '
        'txtBase
        '
        Me.txtBase.Location = New System.Drawing.Point(147, 39)
        Me.txtBase.Name = "txtBase"
        Me.txtBase.Size = New System.Drawing.Size(356, 20)
        Me.txtBase.TabIndex = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(135, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "IP servidor/porta do firebird"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(144, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Caminho da base de dados local"
        '
        'tbIntegra
        '
        Me.tbIntegra.Controls.Add(Me.pgPartes)
        Me.tbIntegra.Location = New System.Drawing.Point(4, 22)
        Me.tbIntegra.Name = "tbIntegra"
        Me.tbIntegra.Padding = New System.Windows.Forms.Padding(3)
        Me.tbIntegra.Size = New System.Drawing.Size(552, 302)
        Me.tbIntegra.TabIndex = 2
        Me.tbIntegra.Text = "Integrações"
        Me.tbIntegra.UseVisualStyleBackColor = True
        '
        'pgPartes
        '
        Me.pgPartes.Controls.Add(Me.tb1)
        Me.pgPartes.Location = New System.Drawing.Point(6, 6)
        Me.pgPartes.Name = "pgPartes"
        Me.pgPartes.SelectedIndex = 0
        Me.pgPartes.Size = New System.Drawing.Size(540, 290)
        Me.pgPartes.TabIndex = 88
        '
        'tb1
        '
        Me.tb1.Controls.Add(Me.btnSIP)
        Me.tb1.Controls.Add(Me.txtCamSIP)
        Me.tb1.Controls.Add(Me.Label16)
        Me.tb1.Controls.Add(Me.txtPortaSIP)
        Me.tb1.Controls.Add(Me.txtIPSIP)
        Me.tb1.Controls.Add(Me.Label26)
        Me.tb1.Controls.Add(Me.Label27)
        Me.tb1.Controls.Add(Me.btnSCPI)
        Me.tb1.Controls.Add(Me.txtCamSCPI)
        Me.tb1.Controls.Add(Me.Label15)
        Me.tb1.Controls.Add(Me.txtAnoSCPI)
        Me.tb1.Controls.Add(Me.Label14)
        Me.tb1.Controls.Add(Me.txtPortaSCPI)
        Me.tb1.Controls.Add(Me.txtIPSCPI)
        Me.tb1.Controls.Add(Me.Label4)
        Me.tb1.Controls.Add(Me.Label6)
        Me.tb1.Location = New System.Drawing.Point(4, 22)
        Me.tb1.Name = "tb1"
        Me.tb1.Padding = New System.Windows.Forms.Padding(3)
        Me.tb1.Size = New System.Drawing.Size(532, 264)
        Me.tb1.TabIndex = 0
        Me.tb1.Text = "Parte 1"
        Me.tb1.UseVisualStyleBackColor = True
        '
        'btnSIP
        '
        Me.btnSIP.Image = My.Resources.Resources.pasta
        Me.btnSIP.Location = New System.Drawing.Point(502, 63)
        Me.btnSIP.Name = "btnSIP"
        Me.btnSIP.Size = New System.Drawing.Size(25, 25)
        Me.btnSIP.TabIndex = 113
        Me.btnSIP.UseVisualStyleBackColor = True
        '
        'txtCamSIP
        '
        Me.txtCamSIP.Location = New System.Drawing.Point(149, 66)
        Me.txtCamSIP.Name = "txtCamSIP"
        Me.txtCamSIP.Size = New System.Drawing.Size(351, 20)
        Me.txtCamSIP.TabIndex = 112
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(146, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(288, 13)
        Me.Label16.TabIndex = 111
        Me.Label16.Text = "Caminho da base de dados local SIP (Folha de Pagamento)"
        '
        'txtPortaSIP
        '
        Me.txtPortaSIP.Location = New System.Drawing.Point(101, 66)
        Me.txtPortaSIP.Name = "txtPortaSIP"
        Me.txtPortaSIP.Size = New System.Drawing.Size(44, 20)
        Me.txtPortaSIP.TabIndex = 110
        '
        'txtIPSIP
        '
        Me.txtIPSIP.Location = New System.Drawing.Point(6, 66)
        Me.txtIPSIP.Name = "txtIPSIP"
        Me.txtIPSIP.Size = New System.Drawing.Size(92, 20)
        Me.txtIPSIP.TabIndex = 109
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 49)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 13)
        Me.Label26.TabIndex = 108
        Me.Label26.Text = "IP servidor"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(98, 49)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 13)
        Me.Label27.TabIndex = 107
        Me.Label27.Text = "Porta"
        '
        'btnSCPI
        '
        Me.btnSCPI.Image = My.Resources.Resources.pasta
        Me.btnSCPI.Location = New System.Drawing.Point(502, 20)
        Me.btnSCPI.Name = "btnSCPI"
        Me.btnSCPI.Size = New System.Drawing.Size(25, 25)
        Me.btnSCPI.TabIndex = 97
        Me.btnSCPI.UseVisualStyleBackColor = True
        '
        'txtCamSCPI
        '
        Me.txtCamSCPI.Location = New System.Drawing.Point(201, 23)
        Me.txtCamSCPI.Name = "txtCamSCPI"
        Me.txtCamSCPI.Size = New System.Drawing.Size(299, 20)
        Me.txtCamSCPI.TabIndex = 96
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(199, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(261, 13)
        Me.Label15.TabIndex = 95
        Me.Label15.Text = "Caminho da base de dados local SCPI (Contabilidade)"
        '
        'txtAnoSCPI
        '
        Me.txtAnoSCPI.Location = New System.Drawing.Point(149, 23)
        Me.txtAnoSCPI.Name = "txtAnoSCPI"
        Me.txtAnoSCPI.Size = New System.Drawing.Size(48, 20)
        Me.txtAnoSCPI.TabIndex = 94
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(146, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 93
        Me.Label14.Text = "Exercício"
        '
        'txtPortaSCPI
        '
        Me.txtPortaSCPI.Location = New System.Drawing.Point(101, 23)
        Me.txtPortaSCPI.Name = "txtPortaSCPI"
        Me.txtPortaSCPI.Size = New System.Drawing.Size(44, 20)
        Me.txtPortaSCPI.TabIndex = 92
        '
        'txtIPSCPI
        '
        Me.txtIPSCPI.Location = New System.Drawing.Point(6, 23)
        Me.txtIPSCPI.Name = "txtIPSCPI"
        Me.txtIPSCPI.Size = New System.Drawing.Size(92, 20)
        Me.txtIPSCPI.TabIndex = 91
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "IP servidor"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(98, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Porta"
        '
        'tbReplica
        '
        Me.tbReplica.Controls.Add(Me.Label42)
        Me.tbReplica.Controls.Add(Me.btnRepositorio)
        Me.tbReplica.Controls.Add(Me.txtRepositorio)
        Me.tbReplica.Controls.Add(Me.chkRepositorio)
        Me.tbReplica.Location = New System.Drawing.Point(4, 22)
        Me.tbReplica.Name = "tbReplica"
        Me.tbReplica.Padding = New System.Windows.Forms.Padding(3)
        Me.tbReplica.Size = New System.Drawing.Size(552, 302)
        Me.tbReplica.TabIndex = 4
        Me.tbReplica.Text = "Repositório"
        Me.tbReplica.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(300, 9)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(194, 13)
        Me.Label42.TabIndex = 87
        Me.Label42.Text = "Exemplo: \\SERVIDOR\Sydavia\sgc\zip\"
        Me.Label42.Visible = False
        '
        'btnRepositorio
        '
        Me.btnRepositorio.Image = My.Resources.Resources.pasta
        Me.btnRepositorio.Location = New System.Drawing.Point(504, 26)
        Me.btnRepositorio.Name = "btnRepositorio"
        Me.btnRepositorio.Size = New System.Drawing.Size(25, 25)
        Me.btnRepositorio.TabIndex = 86
        Me.btnRepositorio.UseVisualStyleBackColor = True
        '
        'txtRepositorio
        '
        Me.txtRepositorio.Location = New System.Drawing.Point(6, 29)
        Me.txtRepositorio.Name = "txtRepositorio"
        Me.txtRepositorio.Size = New System.Drawing.Size(496, 20)
        Me.txtRepositorio.TabIndex = 85
        '
        'chkRepositorio
        '
        Me.chkRepositorio.AutoSize = True
        Me.chkRepositorio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRepositorio.ForeColor = System.Drawing.Color.Red
        Me.chkRepositorio.Location = New System.Drawing.Point(6, 8)
        Me.chkRepositorio.Name = "chkRepositorio"
        Me.chkRepositorio.Size = New System.Drawing.Size(282, 17)
        Me.chkRepositorio.TabIndex = 83
        Me.chkRepositorio.Text = "Atualizar através de um servidor repositório ?"
        Me.chkRepositorio.UseVisualStyleBackColor = True
        '
        'tabTabDef
        '
        Me.tabTabDef.Controls.Add(Me.GroupBox3)
        Me.tabTabDef.Location = New System.Drawing.Point(4, 22)
        Me.tabTabDef.Name = "tabTabDef"
        Me.tabTabDef.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTabDef.Size = New System.Drawing.Size(568, 369)
        Me.tabTabDef.TabIndex = 7
        Me.tabTabDef.Text = "Atualização de script"
        Me.tabTabDef.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtERROR)
        Me.GroupBox3.Controls.Add(Me.lblMensTD)
        Me.GroupBox3.Controls.Add(Me.txtVBaixadaTD)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtVAtualTD)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.pbTabdef)
        Me.GroupBox3.Controls.Add(Me.Panel11)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(538, 339)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Atualização da base de dados"
        '
        'txtERROR
        '
        Me.txtERROR.Location = New System.Drawing.Point(15, 136)
        Me.txtERROR.Multiline = True
        Me.txtERROR.Name = "txtERROR"
        Me.txtERROR.ReadOnly = True
        Me.txtERROR.Size = New System.Drawing.Size(497, 153)
        Me.txtERROR.TabIndex = 67
        Me.txtERROR.Visible = False
        '
        'lblMensTD
        '
        Me.lblMensTD.AutoSize = True
        Me.lblMensTD.Location = New System.Drawing.Point(18, 91)
        Me.lblMensTD.Name = "lblMensTD"
        Me.lblMensTD.Size = New System.Drawing.Size(141, 13)
        Me.lblMensTD.TabIndex = 66
        Me.lblMensTD.Text = "Atualizando TABDEF script :"
        '
        'txtVBaixadaTD
        '
        Me.txtVBaixadaTD.Location = New System.Drawing.Point(131, 51)
        Me.txtVBaixadaTD.Name = "txtVBaixadaTD"
        Me.txtVBaixadaTD.ReadOnly = True
        Me.txtVBaixadaTD.Size = New System.Drawing.Size(79, 20)
        Me.txtVBaixadaTD.TabIndex = 65
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 54)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(114, 13)
        Me.Label23.TabIndex = 64
        Me.Label23.Text = "Versão TABDEF atual:"
        '
        'txtVAtualTD
        '
        Me.txtVAtualTD.Location = New System.Drawing.Point(131, 25)
        Me.txtVAtualTD.Name = "txtVAtualTD"
        Me.txtVAtualTD.ReadOnly = True
        Me.txtVAtualTD.Size = New System.Drawing.Size(79, 20)
        Me.txtVAtualTD.TabIndex = 63
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(111, 13)
        Me.Label24.TabIndex = 62
        Me.Label24.Text = "Versão TABDEF web:"
        '
        'pbTabdef
        '
        Me.pbTabdef.BackColor = System.Drawing.SystemColors.Control
        Me.pbTabdef.Location = New System.Drawing.Point(15, 109)
        Me.pbTabdef.Name = "pbTabdef"
        Me.pbTabdef.Size = New System.Drawing.Size(497, 23)
        Me.pbTabdef.TabIndex = 61
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.btnTabelas)
        Me.Panel11.Controls.Add(Me.btnExecTD)
        Me.Panel11.Controls.Add(Me.btnproxTD)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.Location = New System.Drawing.Point(3, 295)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(532, 41)
        Me.Panel11.TabIndex = 35
        '
        'btnTabelas
        '
        Me.btnTabelas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTabelas.Location = New System.Drawing.Point(148, 9)
        Me.btnTabelas.Name = "btnTabelas"
        Me.btnTabelas.Size = New System.Drawing.Size(122, 23)
        Me.btnTabelas.TabIndex = 7
        Me.btnTabelas.Text = "Tabelas"
        Me.btnTabelas.UseVisualStyleBackColor = True
        Me.btnTabelas.Visible = False
        '
        'btnExecTD
        '
        Me.btnExecTD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExecTD.Location = New System.Drawing.Point(20, 9)
        Me.btnExecTD.Name = "btnExecTD"
        Me.btnExecTD.Size = New System.Drawing.Size(122, 23)
        Me.btnExecTD.TabIndex = 5
        Me.btnExecTD.Text = "Executar"
        Me.btnExecTD.UseVisualStyleBackColor = True
        Me.btnExecTD.Visible = False
        '
        'btnproxTD
        '
        Me.btnproxTD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnproxTD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnproxTD.Location = New System.Drawing.Point(434, 9)
        Me.btnproxTD.Name = "btnproxTD"
        Me.btnproxTD.Size = New System.Drawing.Size(75, 23)
        Me.btnproxTD.TabIndex = 6
        Me.btnproxTD.Text = "Próximo >>"
        Me.btnproxTD.UseVisualStyleBackColor = True
        '
        'tTestaNet
        '
        Me.tTestaNet.Interval = 3000
        '
        'caminho
        '
        Me.caminho.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.caminho.SelectedPath = "C:\"
        '
        'arquivo
        '
        Me.arquivo.DefaultExt = "dll"
        Me.arquivo.Title = "Biblioteca de conexão do firebird"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 480)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Instalador/Atualizador SGC"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.picNET, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.tbPrin.ResumeLayout(False)
        Me.tabPageInicio.ResumeLayout(False)
        Me.tpInicio.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.tabPageEtapa2.ResumeLayout(False)
        Me.tpEtapa2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        Me.tabPageEtapa3.ResumeLayout(False)
        Me.tpEtapa3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        Me.tabPageEtapa1.ResumeLayout(False)
        Me.pnEtapa2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.pCamInst.ResumeLayout(False)
        Me.pCamInst.PerformLayout()
        Me.pIIS.ResumeLayout(False)
        Me.pIIS.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageFinaliza.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabconfig.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.pgconfdb.ResumeLayout(False)
        Me.tbSGC.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tbIntegra.ResumeLayout(False)
        Me.pgPartes.ResumeLayout(False)
        Me.tb1.ResumeLayout(False)
        Me.tb1.PerformLayout()
        Me.tbReplica.ResumeLayout(False)
        Me.tbReplica.PerformLayout()
        Me.tabTabDef.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tpInicio As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents MemoEdit1 As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelControl1 As System.Windows.Forms.Label
    Friend WithEvents tpEtapa2 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents GroupControl2 As System.Windows.Forms.GroupBox
    Friend WithEvents tpEtapa3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupControl3 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelControl4 As System.Windows.Forms.Label
    Friend WithEvents pnEtapa2 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupControl1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
