Imports System.IO
Imports Microsoft.Win32
Imports System.Management
Imports System.Net
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count shown in lNet while tTestaNet retries the connection; it cycles 1 to 9.
    ''' </summary>
    Public Tentativas As Integer
    ''' <summary>
    ''' Shared by every method here that reads or writes an ini file; each use assigns a new
    ''' IniFile.
    ''' </summary>
    Public INI As IniFile

    Friend WithEvents tTestaNet As System.Windows.Forms.Timer
    Friend WithEvents lNet As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents caminho As FolderBrowserDialog

    ''' <summary>
    ''' Runs the update in two passes over tabcompara. The first pass unzips every marked package
    ''' and stops its existing pool. The second copies files into InstDir, runs installers, deploys
    ''' services and creates or restarts IIS pools. The tabs shown next depend on Acao.
    ''' </summary>
    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        Dim i As Integer = 0
        Dim Arquivo As String
        Dim NomeZip As String
        Dim Runtime As String = ""
        Dim CaminhoZIP As String = System.IO.Path.Combine(Application.StartupPath, "ZIP")
        Dim InstDir As String = Application.StartupPath
        Dim eRuntime As Boolean = False
        Dim eAtualizar As Boolean = False
        Dim ePoolESITE As Boolean = False
        Dim FezBackApath As Boolean = False 'certifica de que o apath só será enviado 1x pro backup()
        Dim ComplSite As String = txtSiteIIS.Text.Trim
        Dim ComplPOOL As String = ""

        ' ComplPOOL is whatever the typed site name adds after SiteIIS, taken by length only. With
        ' SiteIIS "sgc" and "sgc_2" typed it is "_2", and it is appended to every pool name below.
        If ComplSite <> SiteIIS Then
            ComplPOOL = ComplSite.Substring(SiteIIS.Length)
        End If
        'Parte 3
        If Acao = "I" Then
            ' For a fresh install (Acao "I") files go under the chosen folder's sgc subfolder, and
            ' packages are read from its ZIP subfolder instead of the program's own.
            InstDir = System.IO.Path.Combine(txtCamInst.Text.Trim, "sgc")
            CaminhoZIP = System.IO.Path.Combine(InstDir, "ZIP")
            Dim diD As New DirectoryInfo(InstDir)
            If diD.Exists = False Then
                diD.Create()
            End If
        End If
        ' Reset here and set below; FormClosed reads it to decide whether to launch
        ' sgc_atualizador.exe.
        TemAtualizacaoAtualizador = False
        For i = 0 To tabcompara.Rows.Count - 1
            'a coluna DLL pode ter nomes com extensao .dll ou .exe
            Arquivo = tabcompara.Rows(i)("DLL").ToString
            ' Both Replace calls act anywhere in the name, so "fin.dll" and "fin.exe" both give
            ' "fin.zip". A name with neither keeps its extension and is not unzipped.
            NomeZip = Arquivo.Replace(".dll", ".zip")
            NomeZip = NomeZip.Replace(".exe", ".zip")
            ' A row is marked only when column X holds exactly lowercase "x"; unmarked rows are
            ' skipped in both passes.
            eAtualizar = tabcompara.Rows(i)("X").ToString = "x"
            ePoolESITE = NomeZip.Contains("sgc_aux") And eAtualizar
            eRuntime = NomeZip.Contains("runtime") And eAtualizar
            If eRuntime Then
                Runtime = Arquivo
            End If
            If eAtualizar Then
                lAtualizando.Text = "Atualizando: " & NomeZip
                ' Forces a repaint so the status label shows while this long loop blocks the UI
                ' thread.
                Me.Update()
                If TemAtualizacaoAtualizador = False Then
                    ' Latches once true: later rows can't clear it.
                    TemAtualizacaoAtualizador = NomeZip.Contains("sgc_atualizador")
                End If
                If System.IO.Path.GetExtension(NomeZip).ToUpper() = ".ZIP" Then
                    ' Extracted flat (7z "e") into the ZIP folder itself, so the second pass finds
                    ' each file directly under CaminhoZIP.
                    UnZip(Path.Combine(CaminhoZIP, NomeZip), CaminhoZIP)
                End If

                ' Only a pool that already exists is stopped. A first install has none, and the
                ' second pass may create it.
                If VerificarPools(Arquivo, ComplPOOL) Then
                    myIIS.StopApplicationPool(RetornaPoolPadrao(Arquivo) & ComplPOOL)
                End If
            End If
        Next

        'cria o config.ini apontando para o diretorio do sgc, por padrão. caso tenha um config.ini na pasta files usa ele
        INI = New IniFile
        ' ZIP's config.ini ends as the copy of files\config.ini when that exists, otherwise as a
        ' generated file holding only [Conexao] Diretorio=InstDir.
        INI.SetKeyValue("Conexao", "Diretorio", InstDir)
        INI.Save(System.IO.Path.Combine(CaminhoZIP, "config.ini"))
        INI = Nothing
        Dim PastaINI As String = System.IO.Path.Combine(InstDir, "files")
        If File.Exists(System.IO.Path.Combine(PastaINI, "config.ini")) Then
            CopyFileWithProgress(System.IO.Path.Combine(PastaINI, "config.ini"), System.IO.Path.Combine(CaminhoZIP, "config.ini"))
        Else
            INI = New IniFile
            INI.SetKeyValue("Conexao", "Diretorio", InstDir)
            INI.Save(System.IO.Path.Combine(CaminhoZIP, "config.ini"))
            INI = Nothing
        End If

        ' Second pass: Runtime is set from this same row, so in the runtime branch it equals
        ' Arquivo.
        For i = 0 To tabcompara.Rows.Count - 1
            Arquivo = tabcompara.Rows(i)("DLL").ToString
            NomeZip = Arquivo.Replace(".dll", ".zip")
            NomeZip = NomeZip.Replace(".exe", ".zip")
            eAtualizar = tabcompara.Rows(i)("X").ToString = "x"
            ePoolESITE = NomeZip.Contains("sgc_aux") And eAtualizar
            eRuntime = NomeZip.Contains("runtime") And eAtualizar
            If eRuntime Then
                Runtime = Arquivo
            End If
            lAtualizando.Text = "Copiando: " & NomeZip
            Me.Update()
            Dim criarPOOL As Boolean = False

            If eAtualizar Then
                If eRuntime Then
                    ' Installers run visibly and are waited for before being copied into InstDir,
                    ' so the next row starts only after setup ends.
                    Call ExecFile(System.IO.Path.Combine(CaminhoZIP, Runtime), "", True)
                    Call CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, Runtime), System.IO.Path.Combine(InstDir, Runtime))
                ElseIf ePoolESITE Then
                    Call ExecFile(System.IO.Path.Combine(CaminhoZIP, "sgc_aux.exe"), "", True)
                    Call CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, "sgc_aux.exe"), System.IO.Path.Combine(InstDir, "sgc_aux.exe"))
                Else
                    ' True when this file isn't installed yet; with Acao "A" that triggers
                    ' creating its IIS app and pool below.
                    criarPOOL = Not File.Exists(Path.Combine(InstDir, Arquivo))
                    ' Once the wait dialog has been needed, later files skip the delete step and
                    ' are overwritten in place, since CopyFileWithProgress opens the destination
                    ' with FileMode.Create. While deletions succeed, every file is deleted first.
                    If FezBackApath = False Then
                        If Not ApagarArquivo(System.IO.Path.Combine(InstDir, Arquivo)) Then
                            ' The default frmEsperar instance retries frmPrincipal.ApagarArquivo
                            ' on this path each second and closes only when it returns True, so
                            ' ShowDialog blocks until then.
                            frmEsperar.Aplicacao = System.IO.Path.Combine(InstDir, Arquivo)
                            frmEsperar.Acao = "COPIA"
                            frmEsperar.ShowDialog()
                            FezBackApath = True
                        End If
                    End If
                    Call CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, Arquivo), Path.Combine(InstDir, Arquivo))

                    'se tem o cfg é serviço, ai deve ser copiado manualmente o deployer
                    If System.IO.File.Exists(System.IO.Path.Combine(CaminhoZIP, Arquivo.Replace(".dll", ".cfg"))) _
                            And Arquivo.Contains(".dll") Then
                        Dim ArqDeployer As String = Arquivo.Replace(".dll", "_srv.exe")
                        Dim NomeDEP As String = ArqDeployer.Replace(".exe", ".dep")
                        Dim NomeCFG As String = Arquivo.Replace(".dll", ".cfg")
                        Dim NomeEXE As String = ArqDeployer.Replace(".exe", "")

                        If System.IO.File.Exists(System.IO.Path.Combine(CaminhoZIP, ArqDeployer)) Then
                            'copia pra subpasta /deploy e tem que renomear .deployer para o .dep
                            For Each objProcess As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName(NomeEXE)
                                ' Running copies of the deployer, matched by NomeEXE without .exe
                                ' as GetProcessesByName needs, are killed before their file is
                                ' replaced.
                                objProcess.Kill()
                            Next
                            Dim di As New DirectoryInfo(System.IO.Path.Combine(InstDir, "deploy"))
                            If di.Exists = False Then
                                di.Create()
                            Else
                                ' The old .dep is deleted first because RenameFile throws when a
                                ' file with the new name exists.
                                For Each ArquivoDep As String In Directory.GetFiles(System.IO.Path.Combine(InstDir, "deploy"), NomeDEP, SearchOption.TopDirectoryOnly)
                                    System.IO.File.Delete(ArquivoDep)
                                Next
                            End If
                            CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, ArqDeployer), System.IO.Path.Combine(di.FullName, ArqDeployer))
                            My.Computer.FileSystem.RenameFile(System.IO.Path.Combine(di.FullName, ArqDeployer), NomeDEP)
                            ' Copied only when absent, so an installed .cfg and deployer, and any
                            ' edits to them, are kept across updates; only the .dep in deploy is
                            ' always refreshed.
                            If Not System.IO.File.Exists(System.IO.Path.Combine(InstDir, NomeCFG)) Then
                                CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, NomeCFG), System.IO.Path.Combine(InstDir, NomeCFG))
                            End If
                            If Not System.IO.File.Exists(System.IO.Path.Combine(InstDir, ArqDeployer)) Then
                                CopyFileWithProgress(System.IO.Path.Combine(CaminhoZIP, ArqDeployer), System.IO.Path.Combine(InstDir, ArqDeployer))
                            End If
                        End If
                    End If

                    ' For a new app under Acao "A", any leftover app, pool and ISAPI restriction
                    ' under these names are removed and saved first. They are then recreated with
                    ' the pool stopped, and the VerificarPools block below finds the pool and
                    ' starts it.
                    If Acao = "A" Then
                        If criarPOOL Then
                            lAtualizando.Text = "Criando POOL: " & RetornaPoolPadrao(Arquivo) & ComplPOOL
                            Me.Update()

                            myIIS.checkDefaultSite(txtSiteIIS.Text)
                            myIIS.RemoveApp(System.IO.Path.GetFileNameWithoutExtension(Arquivo))
                            myIIS.RemovePool(RetornaPoolPadrao(Arquivo) & ComplPOOL)
                            myIIS.RemoveISAPIRestriction(Arquivo & ComplPOOL)

                            myIIS.SalvaConfiguracoes()
                            myIIS.checkDefaultSite(txtSiteIIS.Text)
                            myIIS.checkApplicationPool(RetornaPoolPadrao(Arquivo) & ComplPOOL)
                            myIIS.StopApplicationPool(RetornaPoolPadrao(Arquivo) & ComplPOOL)
                            myIIS.checkISAPIRestriction(Arquivo & ComplPOOL, System.IO.Path.Combine(InstDir, Arquivo))
                            myIIS.checkNewApp(System.IO.Path.GetFileNameWithoutExtension(Arquivo), InstDir)

                            myIIS.SalvaConfiguracoes()
                        End If
                    End If
                    If VerificarPools(Arquivo, ComplPOOL) Then

                        ' If the pool won't start, the frmEsperar dialog retries
                        ' StartApplicationPool every second and blocks here until it succeeds.
                        If Not myIIS.StartApplicationPool(RetornaPoolPadrao(Arquivo) & ComplPOOL) Then
                            frmEsperar.Pool = RetornaPoolPadrao(Arquivo) & ComplPOOL
                            frmEsperar.Acao = "POOL"
                            frmEsperar.myIISx = myIIS
                            frmEsperar.ShowDialog()
                        End If

                    End If
                End If
            End If
        Next

        ' Install ends on the config tab and exits early, so ConsolidaDados and the TD and sync
        ' tabs are reached only by updates.
        If Acao = "I" Then
            Instalarsgc()
        End If
        tbPrin.TabPages.Remove(tabPageEtapa3)

        If Acao = "I" Then
            tbPrin.TabPages.Add(tabconfig)
            btnAtualizar.Enabled = False
            btnProximoEtapa3.Enabled = True
            btnVoltarEtapa3.Enabled = True
            btnINI_Click(sender, e)
            txtPortaIIS.Text = txtPortaInst.Text          'sempre igual ao IIS
            ' txtSite "sgc" with txtSiteComp "2" gives "sgc_2"; a blank complement gives just
            ' "sgc".
            txtSiteIIS.Text = (txtSite.Text.Trim & IIf(txtSiteComp.Text.Trim <> "", "_" & txtSiteComp.Text.Trim, ""))
            Exit Sub
        Else
            ' Any failure while reporting this workstation is swallowed, so the wizard still moves
            ' on to the next tab.
            Try
                ConsolidaDados()
            Catch ex As Exception

            End Try
        End If

        If VerAtualizacaoTD() Then
            tbPrin.TabPages.Add(tabTabDef)
            btnExecTD_Click(sender, e)
        Else
            tbPrin.TabPages.Add(tabPageFinaliza)
        End If

        ' The Contains checks keep each tab from being added twice, whichever branch ran above.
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
    End Sub

    Private Sub btnVoltarEtapa3_Click(sender As Object, e As EventArgs) Handles btnVoltarEtapa3.Click
        tbPrin.TabPages.Remove(tabPageEtapa3)
        tbPrin.TabPages.Add(tabPageEtapa2)
    End Sub

    ''' <summary>
    ''' Runs 7z.exe from the program folder hidden and waits for it. "x" keeps folder paths inside
    ''' the archive and "e" extracts every file flat into Diretorio. -o names the output folder and
    ''' -y answers yes to prompts such as overwrites.
    ''' </summary>
    Private Sub UnZip(ByVal Arquivo As String, ByVal Diretorio As String, Optional FullPath As Boolean = False)
        'UNZIPa o arquivo no diretório do sgc 
        Dim ProgramaExtrator As String = System.IO.Path.Combine(Application.StartupPath, "7z.exe")
        Try
            Dim proc_infoD As New ProcessStartInfo()
            proc_infoD.WindowStyle = ProcessWindowStyle.Hidden
            proc_infoD.FileName = ProgramaExtrator
            If FullPath Then
                proc_infoD.Arguments = "x " + ControlChars.Quote + Arquivo + ControlChars.Quote + " -o" + ControlChars.Quote + Diretorio + ControlChars.Quote + " -y"
            Else
                proc_infoD.Arguments = "e " + ControlChars.Quote + Arquivo + ControlChars.Quote + " -o" + ControlChars.Quote + Diretorio + ControlChars.Quote + " -y"
            End If
            Dim proc = Process.Start(proc_infoD)
            proc.WaitForExit()
            proc.Dispose()
        Catch ex As Exception
            ' Failures are shown, not thrown, so the caller goes on as if the archive had been
            ' extracted.
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Does nothing when the file is missing. With Espera the caller blocks until the process
    ''' exits; otherwise it returns at once.
    ''' </summary>
    Private Sub ExecFile(ByVal Arquivo As String, ByVal Args As String, ByVal Espera As Boolean)
        If System.IO.File.Exists(Arquivo) = True Then
            Try
                Dim proc_infoD As New ProcessStartInfo()
                proc_infoD.WindowStyle = ProcessWindowStyle.Normal
                proc_infoD.FileName = Arquivo
                proc_infoD.Arguments = Args
                Dim proc = Process.Start(proc_infoD)
                If Espera Then
                    proc.WaitForExit()
                End If
                proc.Dispose()
            Catch ex As Exception
                MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Public Function CheckForInternetConnection(Link As String) As Boolean
        Dim retorno As Boolean = False
        Dim Internet As Boolean = False
        Dim Nome As String = Path.Combine(Application.StartupPath, "index.html")

        If Link = "" Then   'pra www.google.com
            Try
                retorno = My.Computer.Network.Ping("www.google.com")
            Catch
                retorno = False
            End Try
        End If
        If Not retorno And Link = "" Then   'segunda tentativa e link caso o google seja bloqueado (pode ser IP ou DNS)
            Try
                retorno = My.Computer.Network.Ping("www.vendor.example")
            Catch
                retorno = False
            End Try
        End If
        If Not retorno And Link = "" Then   'terceira tentativa e link caso o google seja bloqueado (pode ser IP ou DNS)
            Try
                retorno = My.Computer.Network.Ping("www.vendor-info.example")
            Catch
                retorno = False
            End Try
        End If
        If Not retorno And Link = "" Then   'verifica  se tem internet, mas não pode fazer download sem antes funcionar a quarente
            Try
                ' From here Link is no longer empty, so the next block retries this address and
                ' the final download step uses it.
                Link = "http://www.google.com"
                Using client = New WebClient
                    Using stream = client.OpenRead(Link) 'http://www.google.com/ ou use www.wikipedia.org
                        retorno = True
                    End Using
                End Using
            Catch
                retorno = False
            End Try
        End If
        If Not retorno Then                               'ultima tentativa seja com ou sem o link (podendo ser o index.html ou não) 
            Try
                Using client = New WebClient
                    Using stream = client.OpenRead(Link) 'http://www.google.com/ ou use www.wikipedia.org
                        retorno = True
                    End Using
                End Using
            Catch
                retorno = False
            End Try
        End If

        If retorno Then                                   'certifica que tenha internet e que tenha um arquivo para o "DownloadFile" funcionar
            ' Still empty only when a ping answered.
            If Link = "" Then Link = "http://www.google.com"   'o ping respondeu antes da quarta tentativa
            Try
                ' No credentials, progress UI shown, 1000 ms connection timeout, overwrite the
                ' existing file; the result is True only if this download works.
                My.Computer.Network.DownloadFile(Path.Combine(Link, "index.html"), Nome, "", "", True, 1000, True)
                Internet = True
            Catch
                Internet = False
            End Try
            retorno = Internet
        End If

        Return retorno
    End Function

    Private Sub picNET_Click(sender As Object, e As EventArgs) Handles picNET.Click
        ' Starts periodic retries only on failure; tTestaNet stops itself once a check succeeds.
        If Not CheckForInternetConnection("") Then
            MsgBox("Serão feitas tentativas de conexão com a internet a cada 3 segundos até que a conexão seja novamente reestabelecida.")
            lNet.Visible = True
            tTestaNet.Enabled = True
            Tentativas = 1
        End If
    End Sub

    Private Sub tTestaNet_Tick(sender As Object, e As EventArgs) Handles tTestaNet.Tick
        If Not CheckForInternetConnection("") Then
            picNET.Image = picNET.ErrorImage
            lNet.Text = Tentativas.ToString()
            Tentativas = Tentativas + 1
            ' After attempt 9 is shown, Tentativas becomes 10 and is reset, so lNet reads 1 to 9
            ' and then starts over.
            If Tentativas > 9 Then
                Tentativas = 1  'volta para mais uma tentativa da sequência de 9 tentativas
            End If
        Else
            lNet.Visible = False
            picNET.Image = picNET.InitialImage
            tTestaNet.Enabled = False
            MsgBox("Conexão com a internet foi reestabelecida, proceda com a atualização.")
        End If
    End Sub

    Private Sub CopyFileWithProgress(Origem As String, Destino As String)
        Try
            ' The destination is created or truncated (FileMode.Create), so an existing file is
            ' overwritten.
            Using streamOrigem As FileStream = New FileStream(Origem, FileMode.Open, FileAccess.Read), streamDestino As FileStream = New FileStream(Destino, FileMode.Create, FileAccess.ReadWrite)
                Dim fLen As Long = streamOrigem.Length
                Dim bytes(1024) As Byte
                Dim ByteR As Integer
                pb.Visible = True
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0
                ' Copies in 1024-byte reads; for a 4096-byte file the bar goes 25, 50, 75, 100. An
                ' empty file skips the loop, so the division never sees a zero length.
                While streamOrigem.Position < fLen
                    ByteR = streamOrigem.Read(bytes, 0, 1024)
                    streamDestino.Write(bytes, 0, ByteR)
                    pb.Value = Math.Min(100, CInt((streamOrigem.Position / fLen) * 100))
                End While
                streamDestino.Flush()
                streamDestino.Close()
                streamOrigem.Close()
            End Using
            pb.Visible = False
        Catch ex As Exception
            ' Errors are shown, not thrown, and the bar is hidden, so callers continue with the
            ' next file.
            pb.Visible = False
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function RetornaPoolPadrao(ByVal ArquivoDLL As String) As String
        ' "fin.dll" gives "pool_sydavia_fin"; callers append ComplPOOL.
        Return "pool_sydavia_" & Path.GetFileNameWithoutExtension(ArquivoDLL)
    End Function

    Private Function VerificarPools(ByVal ArquivoDLL As String, ComplPOOL As String) As Boolean
        Dim retorno As Boolean = False
        ' Opens a fresh ServerManager on each call and scans every pool for an exact name match;
        ' only existence is checked, not state.
        Dim sm As New Microsoft.Web.Administration.ServerManager()
        For Each objPool As Microsoft.Web.Administration.ApplicationPool In sm.ApplicationPools
            retorno = objPool.Name = RetornaPoolPadrao(ArquivoDLL) & ComplPOOL
            If retorno Then
                Exit For
            End If
        Next
        sm.Dispose()
        Return retorno
    End Function

    ''' <summary>
    ''' Replaces any web.config in caminho with one listing arquivo as the sole default document;
    ''' arquivo is written as given between single quotes.
    ''' </summary>
    Private Sub CriaWebConfig(caminho As String, arquivo As String)
        Dim arquivoCaminho As String
        arquivoCaminho = IO.Path.Combine(caminho, "web.config")
        If File.Exists(arquivoCaminho) Then
            File.Delete(arquivoCaminho)
        End If

        File.Create(arquivoCaminho).Dispose()

        Dim WebConfig As New StreamWriter(arquivoCaminho, True)
        WebConfig.WriteLine("<?xml version='1.0' encoding='UTF-8'?>")
        WebConfig.WriteLine("<configuration>")
        WebConfig.WriteLine("    <system.webServer>")
        WebConfig.WriteLine("        <defaultDocument>")
        WebConfig.WriteLine("            <files>")
        WebConfig.WriteLine("                <add value='" + arquivo + "' />")
        WebConfig.WriteLine("            </files>")
        WebConfig.WriteLine("        </defaultDocument>")
        WebConfig.WriteLine("    </system.webServer>")
        WebConfig.WriteLine("</configuration>")
        WebConfig.Close()
    End Sub

End Class
