Imports System.IO

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of rows marked "x" by the last identification run. It is reset to 0 at the start of
    ''' each run, and btnDownload_Click uses it as the "of N" total in its progress labels.
    ''' </summary>
    Public TotalDownload As Integer

    Friend WithEvents lblDownloadProcess As System.Windows.Forms.Label
    Friend WithEvents lblEtapa2 As System.Windows.Forms.Label
    Friend WithEvents lAtualizando As System.Windows.Forms.Label
    Friend WithEvents lblEtapa1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblDownloadOK As System.Windows.Forms.Label
    Friend WithEvents pIIS As System.Windows.Forms.Panel
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Builds tabcompara, which holds one row per entry in versao_sgc.xml. Each row pairs the
    ''' locally installed version with the published version and carries "x" in column X when the
    ''' two differ. In OFFLINE mode it only creates the ZIP folder and leaves tabcompara empty, and
    ''' the rows are then filled later from a package.
    ''' </summary>
    Private Sub btnIdentificarApp_Click(sender As Object, e As EventArgs) Handles btnIdentificarApp.Click
        Dim LinhaInicial As Integer = 0

        Dim PastaLocal As String
        Dim PastaLocalZIP As String

        Dim VersaoDownload As String
        Dim VersaoAtual As String
        Dim Atualizacao As Drawing.Bitmap
        Dim DescApp As String
        Dim ArquivoDLL As String
        Dim TemAtu As String
        Dim ContTemAtu As Integer = 0

        Dim strHTTP As String

        ' The primary server is used unless it fails the connectivity check, in which case the
        ' secondary one replaces it for this run.
        strHTTP = strHTTP1

        PastaLocal = Application.StartupPath
        PastaLocalZIP = System.IO.Path.Combine(Application.StartupPath, "ZIP")

        Dim DirInfo As DirectoryInfo
        DirInfo = New DirectoryInfo(PastaLocalZIP)

        If DirInfo.Exists = False Then
            DirInfo.Create()
        End If

        ' Both counters are reset so that a repeated click does not keep the totals or the updater
        ' flag from an earlier run.
        TotalDownload = 0
        TemAtualizacaoAtualizador = False

        ' A new table replaces any earlier one. The later steps read columns by name ("DLL", "X"),
        ' while the grid setup below reads them by position, so the order of these Add calls
        ' matters.
        tabcompara = New DataTable("COMPARA")
        tabcompara.Columns.Add("Status", GetType(Drawing.Bitmap))
        tabcompara.Columns.Add("Aplicativo", GetType(String))
        tabcompara.Columns.Add("Versao_Atual", GetType(String))
        tabcompara.Columns.Add("Versao_Web", GetType(String))
        tabcompara.Columns.Add("DLL", GetType(String))
        tabcompara.Columns.Add("X", GetType(String))
        ' Sorting X descending puts the rows marked "x" ahead of the rows with an empty X, so the
        ' pending updates are listed first in the bound grid.
        tabcompara.DefaultView.Sort = "X DESC"

        If TipoInstalacao = "ONLINE" Then

            lblEtapa1.Text = "Download..."
            lblApp.Text = "Arquivo de versão"

            ' With a local repository, versao_sgc.zip is copied into the ZIP folder and unpacked
            ' there. The resulting versao_sgc.xml is then copied up to the startup folder, where
            ' the grid step below looks for it.
            If chkRepositorio.Checked Then

                'Está trabalhando com um repositório local
                Dim dirRepositorio As DirectoryInfo

                dirRepositorio = New DirectoryInfo(txtRepositorio.Text.Trim)

                ' An invalid repository folder opens the configuration tab with the field
                ' highlighted, and identification stops without building any rows.
                If dirRepositorio.Exists = False Then
                    MessageBox.Show("O diretório do repositório informado não é válido.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    btnConfDB_Click(sender, e)
                    pgconfdb.SelectedTab = tbReplica
                    txtRepositorio.ForeColor = Drawing.Color.White
                    txtRepositorio.BackColor = Drawing.Color.Red
                    txtRepositorio.Focus()
                    Exit Sub
                End If

                If File.Exists(System.IO.Path.Combine(dirRepositorio.FullName, "versao_sgc.zip")) Then
                    CopyFileWithProgress(Path.Combine(dirRepositorio.FullName, "versao_sgc.zip"), Path.Combine(PastaLocalZIP, "versao_sgc.zip"))
                End If
                UnZip(Path.Combine(PastaLocalZIP, "versao_sgc.zip"), PastaLocalZIP, False)
                If File.Exists(System.IO.Path.Combine(PastaLocalZIP, "versao_sgc.xml")) Then
                    CopyFileWithProgress(Path.Combine(PastaLocalZIP, "versao_sgc.xml"), System.IO.Path.Combine(Application.StartupPath, "versao_sgc.xml"))
                End If
            Else
                ' If neither server answers, identification stops before anything is downloaded
                ' and tabcompara stays empty.
                If Not CheckForInternetConnection(strHTTP1) Then
                    strHTTP = strHTTP2
                    If Not CheckForInternetConnection(strHTTP2) Then
                        MessageBox.Show("Todos os servidores de download estão fora do ar no momento, tente atualizar mais tarde.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

                ' The arguments are an empty user name and password, a progress dialog, a 1000 ms
                ' connection timeout and overwrite enabled, so an earlier copy of the file is
                ' replaced.
                My.Computer.Network.DownloadFile(System.IO.Path.Combine(strHTTP, "versao_sgc.zip"), Path.Combine(Application.StartupPath, "versao_sgc.zip"),
                                                         "", "", True, 1000, True)

                ' Unpacking into the startup folder puts versao_sgc.xml where the check below
                ' expects it. The archive is then also copied into the ZIP folder.
                UnZip(Path.Combine(Application.StartupPath, "versao_sgc.zip"), Application.StartupPath, False)

                If File.Exists(Path.Combine(Application.StartupPath, "versao_sgc.zip")) Then
                    CopyFileWithProgress(Path.Combine(PastaLocal, "versao_sgc.zip"), Path.Combine(PastaLocalZIP, "versao_sgc.zip"))
                End If
            End If

            'Grid
            If File.Exists(System.IO.Path.Combine(Application.StartupPath, "versao_sgc.xml")) Then

                lblEtapa1.Text = "Verificando versão..."
                ' CarregaXML rebuilds dados with one table per ARQUIVO attribute. Each table name
                ' is a file name, which is why it is used as ArquivoDLL below.
                CarregaXML(System.IO.Path.Combine(Application.StartupPath, "versao_sgc.xml"))

                For LinhaInicial = 0 To dados.Tables.Count - 1
                    ' The name is lower-cased so that the ".dll", "runtime" and "sgc_atualizador"
                    ' tests below, which are all written in lower case, match names written in any
                    ' case.
                    ArquivoDLL = dados.Tables(LinhaInicial).TableName.ToLower()
                    DescApp = LerXML(dados.Tables(LinhaInicial).TableName, "DESCRICAO")

                    VersaoDownload = LerXML(dados.Tables(LinhaInicial).TableName, "VERSAOSTR")

                    'Recupera a versão da DLL
                    If Acao = "A" Then
                        VersaoAtual = VersaoLocal(System.IO.Path.Combine(PastaLocal, ArquivoDLL))

                        ' For a DLL with a matching .cfg beside it, the version comes from the
                        ' companion service executable when that exists. For example, "abc.dll"
                        ' with "abc.cfg" present makes this read the version of "abc_srv.exe".
                        If ArquivoDLL.Contains(".dll") Then
                            If File.Exists(Path.Combine(PastaLocal, ArquivoDLL.Replace(".dll", ".cfg"))) Then

                                Dim ArquivoEXE As String = ""
                                If ArquivoDLL.Contains(".dll") Then
                                    ArquivoEXE = ArquivoDLL.Replace(".dll", "_srv.exe")
                                End If

                                If File.Exists(System.IO.Path.Combine(Application.StartupPath, ArquivoEXE)) Then
                                    VersaoAtual = VersaoLocal(System.IO.Path.Combine(Application.StartupPath, ArquivoEXE)).Trim
                                End If

                            End If
                        End If

                        ' For runtime entries the version is read from the file name, starting at
                        ' the ninth character. For example, an existing "runtime_4.0.zip" gives
                        ' "4.0".
                        If ArquivoDLL.Contains("runtime") Then
                            VersaoAtual = VersaoRuntime(System.IO.Path.Combine(PastaLocal, ArquivoDLL))
                        End If
                    Else
                        VersaoAtual = "0.0.0.0"
                    End If

                    TemAtu = ""

                    If VersaoDownload.Trim <> VersaoAtual.Trim Then

                        Atualizacao = My.Resources.download
                        ContTemAtu = ContTemAtu + 1
                        TemAtu = "x"

                        ' Once one entry for the updater itself is marked, the flag stays set for
                        ' the rest of the loop.
                        If TemAtualizacaoAtualizador = False Then
                            TemAtualizacaoAtualizador = ArquivoDLL.Contains("sgc_atualizador")
                        End If

                    Else
                        Atualizacao = My.Resources.ok
                    End If

                    lblApp.Text = DescApp
                    ' The values are given in the column order defined above. TemAtu is "x" only
                    ' for entries whose versions differ.
                    tabcompara.Rows.Add(Atualizacao, DescApp, VersaoAtual, VersaoDownload, ArquivoDLL, TemAtu)
                Next

                lblEtapa1.Text = "Verificação finalizada"
                lblApp.Text = ""

            End If

            If Acao = "A" Then

                DataGridView1.DataSource = tabcompara
                ' The indexes follow the Add order of tabcompara. Columns 4 (DLL) and 5 (X) are
                ' hidden from the user but are still read by name in later steps.
                DataGridView1.Columns(0).HeaderText = "   "

                DataGridView1.Columns(0).Width = 30
                DataGridView1.Columns(1).HeaderText = "Aplicativo"
                DataGridView1.Columns(1).Width = 220
                DataGridView1.Columns(2).HeaderText = "Versão atual"
                DataGridView1.Columns(2).Width = 100
                DataGridView1.Columns(3).HeaderText = "Versão web"
                DataGridView1.Columns(3).Width = 100

                DataGridView1.Columns(4).Visible = False
                DataGridView1.Columns(5).Visible = False

                ' A newer updater must replace the running one first. It is downloaded and
                ' unpacked in the ZIP folder, then copied next to the application before the form
                ' closes, and the user has to run it again to continue.
                If TemAtualizacaoAtualizador = True Then

                    MessageBox.Show("Foi detectado uma nova versão do atualizador, o mesmo será baixado e em seguida o sistema será finalizado para então ser atualizado, em seguida execute novamente o atualizador e proceda com as demais atualizações.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    If Not CheckForInternetConnection(strHTTP1) Then
                        strHTTP = strHTTP2
                        If Not CheckForInternetConnection(strHTTP2) Then
                            MessageBox.Show("Todos os servidores de download estão fora do ar no momento, tente atualizar mais tarde.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If

                    ' The base address is joined here by plain concatenation, so strHTTP must
                    ' already end with its separator for this address to form.
                    My.Computer.Network.DownloadFile(strHTTP & "sgc_atualizador.zip", Path.Combine(PastaLocalZIP, "sgc_atualizador.zip"),
                                                             "", "", True, 1000, True)
                    UnZip(Path.Combine(PastaLocalZIP, "sgc_atualizador.zip"), PastaLocalZIP, False)
                    CopyFileWithProgress(Path.Combine(PastaLocalZIP, "sgc_atualizador.exe"), Path.Combine(PastaLocal, "sgc_atualizador.exe"))

                    Me.Close()

                End If

            End If

            ' The count becomes TotalDownload for the download step, and step 1 can only move
            ' forward when at least one entry is marked.
            If ContTemAtu > 0 Then
                TotalDownload = ContTemAtu
                lblApp.Text = ContTemAtu.ToString & " arquivos encontrados."
                lblApp.ForeColor = Drawing.Color.Black
                lblEtapa1.Text = "Clique em próximo"

                btnProximoEtapa1.Enabled = True
                btnVoltarEtapa1.Enabled = True

            Else

                lblApp.Text = "Nenhuma atualização foi encontrada."
                lblApp.ForeColor = Drawing.Color.Red

                ' With nothing to download, the wizard goes straight to the TABDEF page when
                ' scripts are pending. The synchronization check that follows can reuse that same
                ' page.
                If VerAtualizacaoTD() Then
                    If tbPrin.TabPages.Contains(tabPageEtapa1) = True Then
                        tbPrin.TabPages.Remove(tabPageEtapa1)
                    End If

                    tbPrin.TabPages.Add(tabTabDef)
                    btnExecTD_Click(sender, e)
                End If

                If VerSincronizacao() Then
                    If tbPrin.TabPages.Contains(tabPageEtapa1) = True Then
                        tbPrin.TabPages.Remove(tabPageEtapa1)
                    End If
                    If tbPrin.TabPages.Contains(tabTabDef) = False Then
                        tbPrin.TabPages.Add(tabTabDef)
                    End If
                    btnTabelas_Click(sender, e)
                End If

                Exit Sub

            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts the wizard. It sets the connectivity picture and decides how a run with no server
    ''' reachable continues: an update goes on only with a local repository, and an install switches
    ''' to OFFLINE. It then swaps the start page for step 1 and runs identification.
    ''' </summary>
    Private Sub btnEtapa1_Click(sender As Object, e As EventArgs) Handles btnEtapa1.Click

        If Not CheckForInternetConnection(strHTTP1) Then
            If Not CheckForInternetConnection(strHTTP2) Then
                picNET.Image = picNET.ErrorImage

                If Acao = "A" Then
                    If chkRepositorio.Checked Then
                        picNET.Image = picNET.InitialImage
                    Else
                        MessageBox.Show("Nenhuma conexão com a internet foi detectada, processo encerrado.", " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    ' An install without a connection turns off the repository and sets OFFLINE
                    ' mode, so a package file becomes mandatory in btnProximoEtapa1_Click.
                    MessageBox.Show("A instalação somente poderá ser feita pelo pacote de instalação, pois nenhuma conexão com a internet foi detectada.", " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    chkRepositorio.Checked = False
                    TipoInstalacao = "OFFLINE"
                End If

            Else
                picNET.Image = picNET.InitialImage
            End If
        Else
            picNET.Image = picNET.InitialImage
        End If

        tbPrin.TabPages.Remove(tabPageInicio)
        tbPrin.TabPages.Add(tabPageEtapa1)

        btnProximoEtapa1.Enabled = False
        btnVoltarEtapa1.Enabled = True

        ' An update shows the comparison grid. An install shows the IIS and install-path panels
        ' instead, which btnProximoEtapa1_Click later uses to decide which checks to run.
        DataGridView1.Visible = (Acao = "A")
        lblApp.Visible = (Acao = "A")
        lblEtapa1.Visible = (Acao = "A")

        pIIS.Visible = (Acao = "I")
        pCamInst.Visible = (Acao = "I")

        If Acao = "I" Then
            ' Install fields are prefilled with a fixed default folder and with the port and site
            ' values held by the form.
            txtCamInst.Text = "C:\Sydavia"
            txtPortaInst.Text = PortaIIS
            txtSite.Text = SiteIIS
            txtSiteComp.Text = ""
        End If

        ' Identification always runs after the page switch, in both modes. In OFFLINE mode it
        ' leaves only an empty comparison table.
        btnIdentificarApp_Click(sender, e)


    End Sub

    ''' <summary>
    ''' Fetches one archive per row marked "x" in tabcompara, either from the repository folder or
    ''' from the reachable server. The archive name comes from the DLL column: it is lower-cased and
    ''' ".dll" or ".exe" becomes ".zip". For example, "sgc_atualizador.exe" becomes
    ''' "sgc_atualizador.zip".
    ''' </summary>
    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click

        Dim LinhasApp As Integer = 0
        Dim ProgressoDL As Integer = 0
        Dim ArquivoZIP As String
        Dim PastaDestinoZIP As String
        Dim PastaDestinoInstalacao As String
        Dim Repositorio As String
        Dim strHTTP As String

        PastaDestinoZIP = System.IO.Path.Combine(Application.StartupPath, "ZIP")
        Repositorio = txtRepositorio.Text.Trim


        strHTTP = strHTTP1

        ' On install, the archives go to the ZIP folder under the chosen install path, not to the
        ' one beside the application.
        If Acao = "I" Then

            PastaDestinoInstalacao = System.IO.Path.Combine(txtCamInst.Text.Trim, "sgc")
            PastaDestinoZIP = System.IO.Path.Combine(PastaDestinoInstalacao, "ZIP")

            Dim DirInfo As DirectoryInfo
            DirInfo = New DirectoryInfo(PastaDestinoInstalacao)

            If DirInfo.Exists = False Then
                DirInfo.Create()
            End If

        End If

        If chkRepositorio.Checked Then

            btnDownload.Enabled = False
            btnProximoEtapa2.Enabled = False
            btnVoltarEtapa2.Enabled = False

            lblEtapa2.Text = "Aguarde... copiando arquivos do repositório."
            lblDownloadOK.Text = "Total baixados: 0 de " & TotalDownload.ToString

            For LinhasApp = 0 To tabcompara.Rows.Count - 1

                ' Replace acts on every occurrence in the name, not only on the extension.
                ArquivoZIP = tabcompara.Rows(LinhasApp)("DLL").ToString.ToLower.Replace(".dll", ".zip")
                ArquivoZIP = ArquivoZIP.Replace(".exe", ".zip")

                If tabcompara.Rows(LinhasApp)("X").ToString = "x" Then
                    lblDownloadProcess.Text = "copiando: " & ArquivoZIP
                    CopyFileWithProgress(Path.Combine(Repositorio, ArquivoZIP), Path.Combine(PastaDestinoZIP, ArquivoZIP))

                    ProgressoDL = ProgressoDL + 1
                    lblDownloadOK.Text = "Total copiados: " & ProgressoDL.ToString & " de " & TotalDownload.ToString
                End If
            Next

            btnDownload.Enabled = True
            btnProximoEtapa2.Enabled = True
            btnVoltarEtapa2.Enabled = True

            MessageBox.Show("Download concluído, clique em próximo.")
            Exit Sub

        Else

            If Not CheckForInternetConnection(strHTTP1) Then
                strHTTP = strHTTP2
                If Not CheckForInternetConnection(strHTTP2) Then
                    MessageBox.Show("Todos os servidores de download estão fora do ar no momento, tente atualizar mais tarde.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If


            ' On failure, Next stays disabled while Download and Back are re-enabled, so the step
            ' must be repeated. Files already downloaded stay on disk and are overwritten on the
            ' next attempt.
            Try

                btnDownload.Enabled = False
                btnProximoEtapa2.Enabled = False
                btnVoltarEtapa2.Enabled = False

                lblEtapa2.Text = "Aguarde... realizando download dos arquivos."
                lblDownloadOK.Text = "Total baixados: 0 de " & TotalDownload.ToString

                For LinhasApp = 0 To tabcompara.Rows.Count - 1

                    ArquivoZIP = tabcompara.Rows(LinhasApp)("DLL").ToString.ToLower.Replace(".dll", ".zip")
                    ArquivoZIP = ArquivoZIP.Replace(".exe", ".zip")

                    If tabcompara.Rows(LinhasApp)("X").ToString = "x" Then
                        lblDownloadProcess.Text = "baixando: " & ArquivoZIP
                        ' The same DownloadFile settings as in identification apply: no
                        ' credentials, a progress dialog, a 1000 ms connection timeout and
                        ' overwrite.
                        My.Computer.Network.DownloadFile(strHTTP & ArquivoZIP, Path.Combine(PastaDestinoZIP, ArquivoZIP),
                                                         "", "", True, 1000, True)

                        ProgressoDL = ProgressoDL + 1
                        lblDownloadOK.Text = "Total baixados: " & ProgressoDL.ToString & " de " & TotalDownload.ToString
                    End If

                Next

                btnDownload.Enabled = True
                btnProximoEtapa2.Enabled = True
                btnVoltarEtapa2.Enabled = True

                MessageBox.Show("Download concluído, clique em próximo.")

            Catch ex As Exception
                btnDownload.Enabled = True
                btnProximoEtapa2.Enabled = False
                btnVoltarEtapa2.Enabled = True
                MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sets up IIS for an install. It creates the site if it is missing, then handles each ".dll"
    ''' row of tabcompara, and finally starts everything and writes web.config into the sgc folder.
    ''' Rows whose DLL name lacks ".dll" are skipped in both loops.
    ''' </summary>
    Private Sub Instalarsgc()

        Dim linha As Integer = 0
        Dim ArquivoDLL As String
        Dim DiretorioServidor As String
        Dim PortaServidor As String
        Dim PastaSGC As String

        'aqui começa instalação local

        DiretorioServidor = txtCamInst.Text.Trim

        PastaSGC = System.IO.Path.Combine(txtCamInst.Text.Trim, "sgc")
        PortaServidor = txtPortaInst.Text.Trim

        ' The site name gets the optional suffix, for example "loja" with complement "02" gives
        ' "loja_02". The same "_" suffix is appended to every pool name below.
        Dim MapNomeSite As String = txtSite.Text
        If txtSiteComp.Text.Trim <> "" Then
            MapNomeSite = MapNomeSite & "_" & txtSiteComp.Text.Trim
        End If

        ' After a new site is saved, the IIS helper is replaced with a fresh instance and the site
        ' is checked again before the later calls use it.
        If myIIS.checkDefaultSite(MapNomeSite) = False Then
            'Decisão se cria um APP POOL para cada uma
            myIIS.checkApplicationPool(MapNomeSite)
            ' The site points at the install root folder, while the applications and ISAPI paths
            ' below point at its sgc subfolder.
            myIIS.createDefaultSite(MapNomeSite, PortaServidor, DiretorioServidor)

            myIIS.SalvaConfiguracoes()

            myIIS = Nothing
            myIIS = New myIIS_Server

            myIIS.checkDefaultSite(MapNomeSite)
        End If

        myIIS.checkISAPIModule()

        '*** CRIA APP POOL E RESTRICOES ***
        For linha = 0 To tabcompara.Rows.Count - 1

            ArquivoDLL = tabcompara.Rows(linha)("DLL").ToString

            If ArquivoDLL.Contains(".dll") Then
                lAtualizando.Text = "Criando POOL: " + RetornaPoolPadrao(ArquivoDLL) + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, "")
                Update()
                myIIS.checkApplicationPool(RetornaPoolPadrao(ArquivoDLL) + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, ""))
                myIIS.StopApplicationPool(RetornaPoolPadrao(ArquivoDLL) + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, ""))
                myIIS.checkISAPIRestriction(ArquivoDLL + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, ""), System.IO.Path.Combine(PastaSGC, ArquivoDLL))
                ' The application name is the DLL name without its extension. Unlike the pool
                ' names, it gets no suffix.
                myIIS.checkApplication(Path.GetFileNameWithoutExtension(ArquivoDLL), PastaSGC, txtUserName.Text.Trim, txtPassword.Text.Trim)
            End If

        Next

        '*** ATIVA APP POOL ***
        For linha = 0 To tabcompara.Rows.Count - 1

            ArquivoDLL = tabcompara.Rows(linha)("DLL").ToString

            If ArquivoDLL.Contains(".dll") Then
                lAtualizando.Text = "Ativando POOL: " + RetornaPoolPadrao(ArquivoDLL) + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, "")
                Update()
                myIIS.StartApplicationPool(RetornaPoolPadrao(ArquivoDLL) + IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, ""))
            End If

        Next

        ' The site is started only after every pool has been started, and the configuration is
        ' then saved once more.
        myIIS.StartSite(MapNomeSite)

        myIIS.SalvaConfiguracoes()

        CriaWebConfig(PastaSGC, "sgc.dll")

    End Sub

    ''' <summary>
    ''' Returns True when the file no longer exists after the call, including when it never existed.
    ''' Any exception from File.Delete, such as a locked file or a denied access, is turned into
    ''' False instead of being thrown.
    ''' </summary>
    Friend Shared Function ApagarArquivo(Arquivo As String) As Boolean
        Try
            IO.File.Delete(Arquivo)
            Return Not IO.File.Exists(Arquivo)
        Catch
            Return False
        End Try
    End Function

End Class
