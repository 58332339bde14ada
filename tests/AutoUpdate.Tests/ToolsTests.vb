Imports Microsoft.Web.Administration

''' <summary>The connection retry, the Firebird installers, the empty database, the pickers and Voltar,
''' and the wait.</summary>
Public Class ToolsTests
    <Teste>
    Public Sub ConnectionRetry_TriesEvery3Seconds_UntilTheConnectionIsBack()
        Dim janela As frmPrincipal = Abrir()
        ' A PictureBox has no PerformClick, so the click on picNET goes through Clicar, and it
        ' should start the retry timer.
        Clicar(janela.picNET)
        Confirma(janela.tTestaNet.Enabled AndAlso janela.lNet.Visible AndAlso janela.tTestaNet.Interval = 3000, "retrying every 3 s")
        ' The connection is brought back only after lNet reads "2", so the timer is seen ticking
        ' while still offline.
        Esperar(Function() janela.lNet.Text = "2", 10)
        Online()
        ' Success must switch the timer off, and only then are the message, the hidden label and
        ' the online picture checked.
        Esperar(Function() Not janela.tTestaNet.Enabled, 10)
        Confirma(Mensagens.Last() = "Conexão com a internet foi reestabelecida, proceda com a atualização." AndAlso Not janela.lNet.Visible AndAlso janela.picNET.Image Is janela.picNET.InitialImage, "told the connection is back")
    End Sub

    <Teste>
    Public Sub FirebirdInstallers_RunTheLocalOne_OrDownloadUnzipAndRunIt()
        Dim janela As frmPrincipal = Configuracoes()
        ' The win32 installer exists only inside the served zip, so its marker can reach Programa
        ' only by downloading, unzipping and running it.
        Zip(Path.Combine(Online(), "Firebird_2.5_win32.zip"), Script(Path.Combine(Pasta, "fb", "Firebird_2.5_win32.exe"), "fb32_instalado"))
        ' The x64 installer already sits in Programa, so its button has a local copy to run with
        ' nothing served.
        Script(Path.Combine(Programa, "Firebird_2.5_x64.exe"), "fb64_instalado")
        janela.btnFB32.PerformClick()
        janela.btnFB64.PerformClick()
        Confirma(File.Exists(Path.Combine(Programa, "fb32_instalado")), "win32 installer downloaded and run")
        Confirma(File.Exists(Path.Combine(Programa, "fb64_instalado")), "local x64 installer run")
    End Sub

    <Teste>
    Public Sub EmptyDatabase_IsDownloadedIntoBancoVazio()
        Dim janela As frmPrincipal = Configuracoes()
        ' SGC.FDB is made under Pasta\bv and zipped, so the only way into Programa\BancoVazio is
        ' through the download.
        Zip(Path.Combine(Online(), "BancoVazio.zip"), Arquivo(Path.Combine(Pasta, "bv", "SGC.FDB")))
        janela.btnBcoVazio.PerformClick()
        Confirma(File.Exists(Path.Combine(Programa, "BancoVazio", "SGC.FDB")), "BancoVazio\SGC.FDB")
    End Sub

    <Teste>
    Public Sub Pickers_FillTheirFields_Voltar_GoesBack()
        Dim base As String = Arquivo(Path.Combine(Pasta, "outro.fdb"))
        ' File dialogs answer with the outro.fdb path and every other dialog with Pasta, so each
        ' picker's field is checked against a different value.
        AoDialogo = Function(dialogo) If(TypeOf dialogo Is FileDialog, base, Pasta)
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        janela.btnCamInst.PerformClick()
        Confirma(janela.txtCamInst.Text = Pasta, "install folder picked")
        janela.btnVoltarEtapa1.PerformClick()
        Confirma(janela.tbPrin.TabPages.Contains(janela.tabPageInicio) AndAlso Not janela.tbPrin.TabPages.Contains(janela.tabPageEtapa1), "back to the start")
        janela.Dispose()

        janela = Configuracoes()
        janela.btnBD.PerformClick()
        janela.pgconfdb.SelectedTab = janela.tbIntegra
        janela.btnSCPI.PerformClick()
        Confirma(janela.txtBase.Text = base AndAlso janela.txtCamSCPI.Text = Pasta, "database file and SCPI folder picked")
    End Sub

    <Teste>
    Public Sub Wait_ForALockedFile_AndForAPoolThatWontStart()
        Instalado("", "sgc.dll")
        Dim servidor As String = Online()
        Versoes(servidor, "sgc.dll", "1.1.0.0")
        Zip(Path.Combine(servidor, "sgc.zip"), Dll(Path.Combine(Pasta, "novo", "sgc.dll"), "1.1.0.0"))
        Dim preso As String = Path.Combine(Programa, "sgc.dll")
        ' sgc.dll is replaced by a folder of the same name holding a file, so writing the new DLL
        ' to that path fails until the folder is gone.
        File.Delete(preso)
        Arquivo(Path.Combine(preso, "em uso"))
        Dim esperou As Boolean = False
        ' Runs during the wait: deleting the blocking folder lets the next write succeed, and
        ' esperou proves the wait happened.
        AoEsperar = Sub(espera)
                        esperou = True
                        If Directory.Exists(preso) Then Directory.Delete(preso, True)
                    End Sub
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        janela.btnProximoEtapa2.PerformClick()
        Confirma(esperou AndAlso FileVersionInfo.GetVersionInfo(preso).FileVersion = "1.1.0.0", "waited for the file, then replaced it")

        Dim iis As New myIIS_Server()
        Dim vezes As Integer = 0
        AoEsperar = Sub(espera)
                        vezes += 1
                        ' pool_novo appears only on the fifth call, and past 200 calls the form is
                        ' closed so the test cannot hang, which the upper bound then fails.
                        If vezes = 5 Then iis.checkApplicationPool("pool_novo")
                        If vezes > 200 Then espera.Close()
                    End Sub
        Dim esperaPool As New frmEsperar With {.Acao = "POOL", .Pool = "pool_novo", .myIISx = iis}
        esperaPool.ShowDialog()
        Confirma(vezes >= 5 AndAlso vezes <= 200, "waited until the pool could start")
    End Sub
End Class
