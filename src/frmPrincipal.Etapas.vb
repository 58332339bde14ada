' Runs a step-by-step install or update wizard on one form, moving between stages by removing one
' tab page of tbPrin and adding the next. Load picks install ("I") or update ("A") from whether
' the IIS site exists. Stage 1 checks the install folder, site and optional package. It then
' either opens the download stage, or unpacks the package and jumps to stage 3. From stage 3,
' installs go to configuration, while updates may run TABDEF scripts and a table sync before the
' final page. Version data comes from an XML file parsed into the shared dados DataSet, one
' DataTable per file with CAMPO/CONTEUDO rows, which LerXML queries and CarregaComparaInstalacao
' turns into rows of tabcompara.
Imports System.IO
Imports Microsoft.Win32
Imports System.Management
Imports System.Xml
Imports System.Diagnostics.FileVersionInfo
Imports System.Security
Imports System.Security.Cryptography
Imports FirebirdSql.Data.FirebirdClient


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbPrin As System.Windows.Forms.TabControl
    Friend WithEvents tabPageInicio As System.Windows.Forms.TabPage
    Friend WithEvents tabPageEtapa2 As System.Windows.Forms.TabPage
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents tabPageEtapa3 As System.Windows.Forms.TabPage
    Friend WithEvents tabPageEtapa1 As System.Windows.Forms.TabPage
    Friend WithEvents lblApp As System.Windows.Forms.Label
    Friend WithEvents btnIdentificarApp As System.Windows.Forms.Button
    Friend WithEvents btnEtapa1 As System.Windows.Forms.Button
    Friend WithEvents btnVoltarEtapa2 As System.Windows.Forms.Button
    Friend WithEvents btnProximoEtapa2 As System.Windows.Forms.Button
    Friend WithEvents btnVoltarEtapa3 As System.Windows.Forms.Button
    Friend WithEvents btnAtualizar As System.Windows.Forms.Button
    Friend WithEvents btnProximoEtapa3 As System.Windows.Forms.Button
    Friend WithEvents btnVoltarEtapa1 As System.Windows.Forms.Button
    Friend WithEvents btnProximoEtapa1 As System.Windows.Forms.Button
    Friend WithEvents lblApp2 As System.Windows.Forms.Label
    Friend WithEvents tabPageFinaliza As System.Windows.Forms.TabPage
    Friend WithEvents tabconfig As System.Windows.Forms.TabPage
    Friend WithEvents lblVersao As System.Windows.Forms.Label
    Friend WithEvents picNET As System.Windows.Forms.PictureBox
    Friend WithEvents arquivo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pCamInst As System.Windows.Forms.Panel
    Friend WithEvents txtAnoSCPI As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPortaSCPI As System.Windows.Forms.TextBox
    Friend WithEvents txtIPSCPI As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSIP As System.Windows.Forms.Button
    Friend WithEvents txtCamSIP As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPortaSIP As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtIPSIP As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Table being built while CarregaXML reads the file; each ARQUIVO attribute replaces it, and
    ''' the finished one is added to dados.
    ''' </summary>
    Public tabela As DataTable
    ''' <summary>
    ''' Version comparison rows, six values each, filled by CarregaComparaInstalacao and cleared
    ''' before every fill.
    ''' </summary>
    Public tabcompara As DataTable
    ''' <summary>
    ''' Created on Load and dropped on closing; Load uses it to test whether the site named in
    ''' txtSiteIIS exists in IIS.
    ''' </summary>
    Public myIIS As myIIS_Server

    ''' <summary>
    ''' "I" for a new installation, "A" for an update; set on Load and read in
    ''' btnProximoEtapa3_Click to choose the page after stage 3.
    ''' </summary>
    Public Acao As String

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        myIIS = Nothing
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        myIIS = New myIIS_Server()

        Me.Text = ".: Sydavia AutoUpdate :. " & Application.StartupPath

        CarregaINI()
        ' The check reads txtSiteIIS as it stands after CarregaINI, so that call must come first.
        ' A missing site means install mode and forces TipoInstalacao to ONLINE; btnConfDB is
        ' shown only in update mode.
        If Not myIIS.checkDefaultSite(txtSiteIIS.Text) Then
            btnEtapa1.Text = "Iniciar instalação"
            Acao = "I"
            TipoInstalacao = "ONLINE"
            btnConfDB.Visible = False
        Else
            btnEtapa1.Text = "Iniciar atualização"
            Acao = "A"
            btnConfDB.Visible = True
        End If
        ' Every stage page starts out removed, and each step handler adds exactly the page it
        ' moves to.
        tbPrin.TabPages.Remove(tabPageEtapa1)
        tbPrin.TabPages.Remove(tabPageEtapa2)
        tbPrin.TabPages.Remove(tabPageEtapa3)
        tbPrin.TabPages.Remove(tabPageFinaliza)
        tbPrin.TabPages.Remove(tabconfig)
        tbPrin.TabPages.Remove(tabTabDef)

        lblVersao.Text = Application.ProductVersion

        ' Only the status icon depends on the connection check; no stage is blocked here when it
        ' fails.
        If CheckForInternetConnection("") = False Then
            picNET.Image = picNET.ErrorImage
        Else
            picNET.Image = picNET.InitialImage
        End If

    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Goes back from stage 1 to the start page and re-enables the identify button so the flow can
    ''' restart.
    ''' </summary>
    Private Sub btnVoltarEtapa1_Click(sender As System.Object, e As System.EventArgs) Handles btnVoltarEtapa1.Click
        tbPrin.TabPages.Remove(tabPageEtapa1)
        tbPrin.TabPages.Add(tabPageInicio)

        btnVoltarEtapa1.Enabled = False
        btnIdentificarApp.Enabled = True
    End Sub

    Private Sub CarregaComparaInstalacao(versaoXML As String)
        Dim I As Integer = 0
        Dim nomeTabela As String
        Dim Descricao As String
        Dim Versao As String

        tabcompara.Clear()

        CarregaXML(versaoXML)

        For I = 0 To dados.Tables.Count - 1
            nomeTabela = dados.Tables(I).TableName
            Descricao = LerXML(dados.Tables(I).TableName, "DESCRICAO")
            Versao = LerXML(dados.Tables(I).TableName, "VERSAOSTR")
            tabcompara.Rows.Add(My.Resources.download, Descricao, "0.0.0.0", Versao, nomeTabela, "x")
        Next
    End Sub

    ''' <summary>
    ''' Validates stage 1 and chooses what follows: with a package it unpacks it and goes straight
    ''' to stage 3; otherwise it opens stage 2 and starts the download.
    ''' </summary>
    Private Sub btnProximoEtapa1_Click(sender As System.Object, e As System.EventArgs) Handles btnProximoEtapa1.Click
        Dim dirInstalacao As DirectoryInfo
        Dim dirSGC As DirectoryInfo
        Dim dirZIP As DirectoryInfo
        Dim dirFiles As DirectoryInfo

        btnCamInst.Image = My.Resources.pasta
        btnPacote.Image = My.Resources.pasta

        ' The checks and folder creation run only while the install path panel is shown; otherwise
        ' control falls straight through to stage 2.
        If (pCamInst.Visible = True) Then

            If txtCamInst.Text.Trim() = "" Then
                MessageBox.Show("A pasta de instalação deve ser informada.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCamInst.Focus()
                Exit Sub
            Else
                ' The folders (install root, sgc, sgc\ZIP, sgc\files) are created before port,
                ' site and package are checked, so they remain even when a later check stops the
                ' step.
                dirInstalacao = New DirectoryInfo(txtCamInst.Text.Trim())
                If dirInstalacao.Exists = False Then
                    dirInstalacao.Create()
                End If

                dirSGC = New DirectoryInfo(System.IO.Path.Combine(txtCamInst.Text.Trim(), "sgc"))
                If dirSGC.Exists = False Then
                    dirSGC.Create()
                End If

                ' Example: site "portal" with complement "web" gives "portal_web"; an empty
                ' complement leaves just "portal".
                txtSiteIIS.Text = txtSite.Text.Trim() + IIf(Not txtSiteComp.Text.Trim() = "", "_" & txtSiteComp.Text.Trim(), "")

                dirZIP = New DirectoryInfo(System.IO.Path.Combine(dirSGC.FullName, "ZIP"))
                If dirZIP.Exists = False Then
                    dirZIP.Create()
                End If

                dirFiles = New DirectoryInfo(System.IO.Path.Combine(dirSGC.FullName, "files"))
                If dirFiles.Exists = False Then
                    dirFiles.Create()
                End If

                btnCamInst.Image = My.Resources.pasta_ok

                If txtPortaInst.Text.Trim() = "" Then
                    MessageBox.Show("A porta HTTP deve ser informada.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtPortaInst.Focus()
                    Exit Sub
                End If

                If txtSite.Text.Trim = "" Then
                    MessageBox.Show("O nome do Site deve ser informado.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtSite.Focus()
                    Exit Sub
                End If

                ' Offline mode requires a package; online mode accepts one but does not need it.
                If TipoInstalacao = "OFFLINE" Then
                    If txtPacote.Text.Trim() = "" Then
                        MessageBox.Show("O arquivo de pacote de instalação deve ser informado.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtPacote.Focus()
                        Exit Sub
                    End If
                End If

                ' A package given in either mode takes the place of the download stage.
                If Not (txtPacote.Text.Trim() = "") Then
                    If Not File.Exists(txtPacote.Text.Trim()) Then
                        MessageBox.Show("O arquivo de pacote de instalação informado não existe.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        txtPacote.Focus()
                        Exit Sub
                    Else
                        btnProximoEtapa1.Enabled = False
                        btnVoltarEtapa1.Enabled = False
                        lValidaPacote.Visible = True
                        lValidaPacote.Text = "Aguarde validando pacote...."
                        Me.Update()
                        ' What an earlier package or download left in ZIP must not pass for this package's.
                        ApagarArquivo(System.IO.Path.Combine(dirZIP.FullName, "sgc.zip"))
                        ApagarArquivo(System.IO.Path.Combine(dirZIP.FullName, "versao_sgc.zip"))
                        ' The outer package is extracted into ZIP, and both inner archives must
                        ' appear there for it to count as valid.
                        UnZip(txtPacote.Text, dirZIP.FullName, False)
                        ' On failure Next stays disabled and only Back is re-enabled, so the user
                        ' has to go back before trying another package.
                        If Not File.Exists(System.IO.Path.Combine(dirZIP.FullName, "sgc.zip")) Then
                            MessageBox.Show("O arquivo de pacote de instalação informado não é válido.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            txtPacote.Focus()
                            lValidaPacote.Text = "Pacote inválido."
                            btnVoltarEtapa1.Enabled = True
                            btnPacote.Image = My.Resources.pasta_erro
                            Exit Sub
                        End If
                        If Not File.Exists(System.IO.Path.Combine(dirZIP.FullName, "versao_sgc.zip")) Then
                            MessageBox.Show("O arquivo de pacote de instalação informado não é válido.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            txtPacote.Focus()
                            lValidaPacote.Text = "Pacote inválido."
                            btnVoltarEtapa1.Enabled = True
                            btnPacote.Image = My.Resources.pasta_erro
                            Exit Sub
                        End If

                        btnPacote.Image = My.Resources.pasta_ok
                        lValidaPacote.Visible = False
                        btnProximoEtapa1.Enabled = True
                        btnVoltarEtapa1.Enabled = True

                        ' With a valid package, stage 2 (download) is skipped.
                        tbPrin.TabPages.Remove(tabPageEtapa1)
                        tbPrin.TabPages.Add(tabPageEtapa3)
                        btnProximoEtapa3.Enabled = False
                        btnVoltarEtapa3.Enabled = False
                        ' btnAtualizar_Click is still called directly below, since Enabled only
                        ' blocks user clicks, not calls from code.
                        btnAtualizar.Enabled = False

                        ' The inner versao_sgc.zip must yield versao_sgc.xml in the same folder,
                        ' because the next call reads it from there.
                        UnZip(System.IO.Path.Combine(dirZIP.FullName, "versao_sgc.zip"), dirZIP.FullName, False)
                        'monta tabela de versoes (compara) apartir do arquivo versao_sgc.xml e manda listar no grid
                        CarregaComparaInstalacao(System.IO.Path.Combine(dirZIP.FullName, "versao_sgc.xml"))

                        btnAtualizar_Click(sender, e)
                        Exit Sub

                    End If
                End If

            End If
        End If

        ' Reached when the path panel is hidden or no package was given: stage 2 opens with both
        ' navigation buttons disabled and the download starts at once.
        tbPrin.TabPages.Remove(tabPageEtapa1)
        tbPrin.TabPages.Add(tabPageEtapa2)

        btnProximoEtapa2.Enabled = False
        btnVoltarEtapa2.Enabled = False

        btnDownload.Enabled = True
        lblApp2.Text = lblApp.Text

        btnDownload_Click(sender, e)
    End Sub

    Private Sub btnVoltarEtapa2_Click(sender As System.Object, e As System.EventArgs) Handles btnVoltarEtapa2.Click
        tbPrin.TabPages.Remove(tabPageEtapa2)
        tbPrin.TabPages.Add(tabPageEtapa1)
    End Sub


    ''' <summary>
    ''' Moves to stage 3 and starts the update immediately, enabling btnAtualizar first.
    ''' </summary>
    Private Sub btnProximoEtapa2_Click(sender As System.Object, e As System.EventArgs) Handles btnProximoEtapa2.Click
        tbPrin.TabPages.Remove(tabPageEtapa2)
        tbPrin.TabPages.Add(tabPageEtapa3)

        btnProximoEtapa3.Enabled = False
        btnVoltarEtapa3.Enabled = False

        btnAtualizar.Enabled = True
        btnAtualizar_Click(sender, e)
    End Sub

    Private Sub btnProximoEtapa3_Click(sender As System.Object, e As System.EventArgs) Handles btnProximoEtapa3.Click
        btnBD.Image = My.Resources.pasta
        btnDLL.Image = My.Resources.pasta

        ' The files folder under the program's own startup path is created here, separate from
        ' sgc\files under the install path.
        Dim filesAtu As DirectoryInfo = New DirectoryInfo(System.IO.Path.Combine(Application.StartupPath, "files"))
        If filesAtu.Exists = False Then
            filesAtu.Create()
        End If

        ' btnINI_Click runs before stage 3 is left and before any later page is chosen.
        btnINI_Click(sender, e)

        tbPrin.TabPages.Remove(tabPageEtapa3)

        ' Installs go to the configuration page; updates load entity data and then decide between
        ' TABDEF scripts, table sync and the final page.
        If Acao = "I" Then
            tbPrin.TabPages.Add(tabconfig)
        Else
            CarregaDadosEntidade()
            If VerAtualizacaoTD() Then
                tbPrin.TabPages.Add(tabTabDef)
                ' When every script passes, btnExecTD_Click swaps tabTabDef for tabPageFinaliza,
                ' so the sync check below may have to swap them back.
                btnExecTD_Click(sender, e)
            Else
                tbPrin.TabPages.Add(tabPageFinaliza)
            End If

            ' A pending sync shows tabTabDef instead of the final page and starts
            ' btnTabelas_Click; without one, the final page is made sure to be present.
            If VerSincronizacao() Then
                If tbPrin.TabPages.Contains(tabPageFinaliza) Then
                    tbPrin.TabPages.Remove(tabPageFinaliza)
                End If

                If Not tbPrin.TabPages.Contains(tabTabDef) Then
                    tbPrin.TabPages.Add(tabTabDef)
                End If

                btnTabelas_Click(sender, e)
            Else
                If Not tbPrin.TabPages.Contains(tabPageFinaliza) Then
                    tbPrin.TabPages.Add(tabPageFinaliza)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the TABDEF scripts in row order, one progress step each, and stops at the first error
    ''' that is not ignored.
    ''' </summary>
    Private Sub btnExecTD_Click(sender As Object, e As EventArgs) Handles btnExecTD.Click
        Dim ds As New DataSet
        Dim row As DataRow

        Dim nroSCRIPT As String = ""
        Dim descricao As String = ""

        If ds.Tables(0).Rows.Count > 0 Then
            pbTabdef.Value = 0
            pbTabdef.Maximum = ds.Tables(0).Rows.Count
            pbTabdef.ForeColor = Color.Green

            For lTD = 0 To (ds.Tables(0).Rows.Count - 1)
                row = ds.Tables(0).Rows(lTD)

                nroSCRIPT = row("NROSCRIPT").ToString.Trim()
                descricao = row("DESCRICAO").ToString.Trim()

                lblMensTD.Text = "Atualizando TABDEF script : " & nroSCRIPT & descricao
                lblMensTD.Update()

                ' ExecSQL returns error text, and an empty string counts as success.
                txtERROR.Text = ExecSQL(row("SCRIPT").ToString.Trim())

                If Not txtERROR.Text.Trim = "" Then
                    ' Errors accepted by IgnorarTAGS count as success: the version is still
                    ' recorded and the loop goes on.
                    If Not IgnorarTAGS(txtERROR.Text) Then
                        ' A table lock ("IS IN USE" in the error) gets a guidance message placed
                        ' in front of the raw error text.
                        If txtERROR.Text.Contains("IS IN USE") Then
                            txtERROR.Text = "Existem Tabelas que estão sendo utilizadas por outros usuários." &
                                    "Verifique se outros usuários estão utilizando o sistema e solicite para que o fechem." &
                                    "'Em seguida clique no botão [VOLTAR] e logo após clique em [PRÓXIMO] para que a atualização seja novamente executada." &
                                    "Caso o mesmo problema for apresentado e for constado que todos os usuários não estão mais conetactados, recomenda-se reiniciar o firebird e em seguida refaça a instrução anterior." &
                                    "Se o problema persistir entre em contado com o seu representante." &
                                    "Erro: " & txtERROR.Text
                        End If

                        txtERROR.Visible = True
                        lblMensTD.Text = "ERRO script [" & nroSCRIPT & "]: " & descricao

                        pbTabdef.ForeColor = Color.Red
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        ' After a failure tabTabDef stays open with the error shown, the bar red
                        ' and btnExecTD visible so the run can be started again.
                        btnExecTD.Visible = True
                        Exit Sub
                    End If

                End If

                ' Records the script number after each script that passed or whose error was
                ' ignored, before the next one runs.
                AtualizaVersao(nroSCRIPT)

                pbTabdef.Value = pbTabdef.Value + 1
                Me.Update()


            Next

        End If

        ' Reached only when no script stopped the run; the TABDEF page gives way to the final
        ' page.
        If tbPrin.TabPages.Contains(tabTabDef) Then
            tbPrin.TabPages.Remove(tabTabDef)
        End If

        If Not tbPrin.TabPages.Contains(tabPageFinaliza) Then
            tbPrin.TabPages.Add(tabPageFinaliza)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills dados from a ROWDATA-style XML file: from the ROWDATA node on, each element's
    ''' attributes other than RowState become CAMPO/CONTEUDO rows of the current table.
    ''' </summary>
    Private Sub CarregaXML(ArquivoXML As String)
        Using xml As New XmlTextReader(ArquivoXML)
            ' Keeps the reader from resolving external resources such as DTDs or entities.
            xml.XmlResolver = Nothing

            Dim primeiro As Boolean = False
            Dim segundo As Boolean = False

            ' Clears dados of all tables and schema, so after a call it holds only this file's
            ' data.
            dados.Reset()

            While (xml.Read())
                ' Everything before the first node named ROWDATA is skipped; once seen, the flag
                ' stays set for the rest of the file.
                If Not primeiro Then
                    primeiro = xml.Name = "ROWDATA"
                End If

                If primeiro Then
                    Select Case xml.NodeType
                        Case XmlNodeType.Element
                            If xml.HasAttributes Then
                                While xml.MoveToNextAttribute()
                                    If Not xml.Name = "RowState" Then
                                        ' An ARQUIVO attribute opens a new table named by its
                                        ' value, and only then is the previous table added to
                                        ' dados (segundo marks that one exists). Attributes go to
                                        ' the table opened most recently, so ARQUIVO must come
                                        ' before the other attributes of its element. Example:
                                        ' ARQUIVO="a.dll" DESCRICAO="Core" VERSAOSTR="1.0" gives
                                        ' table "a.dll" with rows (DESCRICAO, Core) and
                                        ' (VERSAOSTR, 1.0).
                                        If xml.Name = "ARQUIVO" Then
                                            If segundo Then
                                                dados.Tables.Add(tabela)
                                            End If
                                            tabela = New DataTable(xml.Value)

                                            tabela.Columns.Add("CAMPO", GetType(String))
                                            tabela.Columns.Add("CONTEUDO", GetType(String))

                                            If Not segundo Then
                                                segundo = True
                                            End If
                                        Else

                                            tabela.Rows.Add(xml.Name, xml.Value)

                                        End If
                                    End If
                                End While
                            End If
                    End Select

                End If
            End While
            xml.Close()
        End Using

        ' The last table is added only here, after the reader has finished.
        dados.Tables.Add(tabela)

    End Sub

    ''' <summary>
    ''' Returns CONTEUDO (column 1) of the first row in table ArqDLL whose CAMPO equals the given
    ''' name. The table and the field must both exist, or the call throws.
    ''' </summary>
    Public Function LerXML(ArqDLL As String, CAMPO As String) As String


        Return dados.Tables(ArqDLL).Select("CAMPO = '" & CAMPO & "'")(0).Item(1)


    End Function

    Private Function VersaoLocal(Arquivo As String) As String
        If File.Exists(Arquivo) Then
            Try
                Return GetVersionInfo(Arquivo).FileVersion
            Catch
                Return "0.0.0.0"
            End Try
        Else
            Return "0.0.0.0"
        End If

    End Function

    Private Function VersaoRuntime(Arquivo As String) As String
        If File.Exists(Arquivo) Then
            Dim NomeArq As String
            NomeArq = Path.GetFileNameWithoutExtension(Arquivo)
            Return NomeArq.Substring(8, NomeArq.Length - 8)
        Else
            Return "0.0.0.0"
        End If
    End Function

End Class
