Imports Microsoft.Web.Administration

''' <summary>Update online, update from a repository folder, and the updater's self-update.</summary>
Public Class UpdateTests
    ''' <summary>sgc.dll 1.1.0.0 and a new sgc_rel.dll to update; sgc_cad.dll already current.</summary>
    Private Sub Pacotes(destino As String)
        ' Name and version pairs: sgc.dll is to be updated and sgc_rel.dll is new, while
        ' sgc_cad.dll is equal, so it gets no zip and must not be fetched.
        Versoes(destino, "sgc.dll", "1.1.0.0", "sgc_rel.dll", "1.0.0.0", "sgc_cad.dll", "1.0.0.0")
        Zip(Path.Combine(destino, "sgc.zip"), Dll(Path.Combine(Pasta, "novo", "sgc.dll"), "1.1.0.0"))
        Zip(Path.Combine(destino, "sgc_rel.zip"), Dll(Path.Combine(Pasta, "novo", "sgc_rel.dll"), "1.0.0.0"))
    End Sub

    Private Sub Atualizado(janela As frmPrincipal)
        Confirma(FileVersionInfo.GetVersionInfo(Path.Combine(Programa, "sgc.dll")).FileVersion = "1.1.0.0", "sgc.dll replaced")
        Confirma(File.Exists(Path.Combine(Programa, "sgc_rel.dll")) AndAlso File.Exists(Path.Combine(Programa, "ZIP", "config.ini")), "new DLL copied, ZIP\config.ini written")
        Dim gerente As New ServerManager()
        Confirma(gerente.ApplicationPools("pool_sydavia_sgc_02").State = ObjectState.Started, "the site's own pool restarted")
        ' The names follow the "_02" suffix given to Instalado: pool_sydavia_sgc_rel_02, site
        ' Sydavia_SGC_02, application /sgc_rel.
        Confirma(gerente.ApplicationPools("pool_sydavia_sgc_rel_02") IsNot Nothing AndAlso gerente.Sites("Sydavia_SGC_02").Applications("/sgc_rel") IsNot Nothing, "pool and application for the new DLL")
        Confirma(janela.tbPrin.TabPages.Contains(janela.tabPageFinaliza), "final page")
    End Sub

    <Teste>
    Public Sub UpdateOnline_OfASiteWithComplement_DownloadsCopiesRestartsItsPoolsAndReports()
        Instalado("_02", "sgc.dll", "sgc_cad.dll")
        Dim iis As New myIIS_Server()
        ' Stopped beforehand, so the Started state checked in Atualizado shows that the update
        ' restarted it.
        iis.StopApplicationPool("pool_sydavia_sgc_02")
        Pacotes(Online())
        Dim configuracao As String = Path.Combine(Programa, "files", "config.ini")
        ' Pads config.ini to 1025 bytes: length L plus ";", 1023 − L dashes and a line feed, so L
        ' = 200 adds 1 + 823 + 1, and an L above 1023 makes the dash count negative, so New String
        ' throws.
        File.AppendAllText(configuracao, ";" & New String("-"c, 1023 - New FileInfo(configuracao).Length) & vbLf)
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        ' Three rows for sgc.dll, sgc_rel.dll and sgc_cad.dll, but only the first two are counted
        ' as needing the update.
        Confirma(janela.DataGridView1.Rows.Count = 3 AndAlso janela.lblApp.Text = "2 arquivos encontrados.", "three listed, two to update: " & janela.lblApp.Text)
        janela.btnProximoEtapa1.PerformClick()
        Confirma(File.Exists(Path.Combine(Programa, "ZIP", "sgc_rel.zip")) AndAlso Not File.Exists(Path.Combine(Programa, "ZIP", "sgc_cad.zip")), "only the marked zips downloaded")
        janela.btnProximoEtapa2.PerformClick()
        Atualizado(janela)
        ' Compared with the whole padded file, so the copy must carry every byte past the first
        ' 1024.
        Confirma(File.ReadAllText(Path.Combine(Programa, "ZIP", "config.ini")) = File.ReadAllText(configuracao), "files\config.ini copied whole to ZIP (1025 bytes)")
        ' The report is looked for in Salvar.log under Web by this identifier.
        Confirma(File.ReadAllText(Path.Combine(Web, "Salvar.log")).Contains("11.222.333/0001-44"), "the workstation reported")
    End Sub

    <Teste>
    Public Sub UpdateFromRepository_Offline_CopiesTheZipsFromTheFolder()
        Instalado("_02", "sgc.dll", "sgc_cad.dll")
        Dim repositorio As String = Path.Combine(Pasta, "SERVIDOR", "repo")
        ' Online() is never called in this test, so the zips can come only from this folder.
        Pacotes(repositorio)
        File.AppendAllText(Path.Combine(Programa, "files", "config.ini"), "[REPOSITORIO]" & vbLf & "Ativo=S" & vbLf & "Caminho=" & repositorio & vbLf)
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        ' "2 de 2" counts sgc.zip and sgc_rel.zip, the only zips Pacotes puts in the folder.
        Confirma(Mensagens.Contains("Download concluído, clique em próximo.") AndAlso janela.lblDownloadOK.Text = "Total copiados: 2 de 2", "copied from the repository: " & janela.lblDownloadOK.Text)
        janela.btnProximoEtapa2.PerformClick()
        Atualizado(janela)
    End Sub

    <Teste>
    Public Sub SelfUpdate_ANewerUpdater_IsFetchedAndStartedWhenTheProgramCloses()
        Instalado("", "sgc.dll")
        Dim servidor As String = Online()
        Versoes(servidor, "sgc.dll", "1.0.0.0", "sgc_atualizador.exe", "2.0.0.0")
        Zip(Path.Combine(servidor, "sgc_atualizador.zip"), Script(Path.Combine(Pasta, "novo", "sgc_atualizador.exe"), "atualizador_iniciado"))
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        Confirma(janela.IsDisposed AndAlso File.Exists(Path.Combine(Programa, "sgc_atualizador.exe")), "the updater copied and the program closed")
        ' The new updater is a script that leaves a marker in Programa\ZIP, and it starts only
        ' after the program closes, so this waits for the marker.
        Esperar(Function() File.Exists(Path.Combine(Programa, "ZIP", "atualizador_iniciado")))
    End Sub

    <Teste>
    Public Sub UpdateFromRepository_AMissingFolder_OpensTheRepositoryPage()
        Instalado("", "sgc.dll")
        ' Caminho names a folder that nothing in this test creates, so the path check must refuse
        ' it.
        File.AppendAllText(Path.Combine(Programa, "files", "config.ini"), "[REPOSITORIO]" & vbLf & "Ativo=S" & vbLf & "Caminho=" & Path.Combine(Pasta, "nenhum") & vbLf)
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        Confirma(Mensagens.Contains("O diretório do repositório informado não é válido.") AndAlso janela.tbPrin.TabPages.Contains(janela.tabconfig), "refused, configuration opened")
        ' The refusal must land on the tbReplica page with txtRepositorio painted red.
        Confirma(janela.pgconfdb.SelectedTab Is janela.tbReplica AndAlso janela.txtRepositorio.BackColor = Drawing.Color.Red, "on the repository page, the folder marked")
    End Sub

    <Teste>
    Public Sub UpdateOnline_AServiceComparedByItsDeployer_AndARuntime_AreDeployedAndRun()
        Instalado("", "sgc_svc.dll")
        Arquivo(Path.Combine(Programa, "sgc_svc.cfg"))
        Dll(Path.Combine(Programa, "sgc_svc_srv.exe"), "1.1.0.0")
        Dim servidor As String = Online()
        Versoes(servidor, "sgc_svc.dll", "1.1.0.0", "runtime_2.0.exe", "2.0")
        Zip(Path.Combine(servidor, "sgc_svc.zip"), Dll(Path.Combine(Pasta, "novo", "sgc_svc.dll"), "1.1.0.0"), Arquivo(Path.Combine(Pasta, "novo", "sgc_svc.cfg")), Dll(Path.Combine(Pasta, "novo", "sgc_svc_srv.exe"), "1.1.0.0"))
        Zip(Path.Combine(servidor, "runtime_2.0.zip"), Script(Path.Combine(Pasta, "novo", "runtime_2.0.exe"), "runtime_instalado"))
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        Confirma(janela.lblApp.Text = "1 arquivos encontrados.", "the service taken as current by its deployer's version: " & janela.lblApp.Text)

        ' Without its deployer the service can no longer be judged by it, so a fresh window must
        ' list it for update.
        File.Delete(Path.Combine(Programa, "sgc_svc_srv.exe"))
        janela.Dispose()
        janela = Abrir()
        janela.btnEtapa1.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        janela.btnProximoEtapa2.PerformClick()
        ' After the update the deployer must exist twice: as sgc_svc_srv.exe in Programa and as
        ' sgc_svc_srv.dep in deploy.
        Confirma(FileVersionInfo.GetVersionInfo(Path.Combine(Programa, "sgc_svc.dll")).FileVersion = "1.1.0.0" AndAlso File.Exists(Path.Combine(Programa, "deploy", "sgc_svc_srv.dep")) AndAlso File.Exists(Path.Combine(Programa, "sgc_svc_srv.exe")), "service copied, its deployer in deploy\ as .dep")
        ' The runtime installer's marker in ZIP shows it ran, and runtime_2.0.exe must stay in
        ' Programa afterwards.
        Confirma(File.Exists(Path.Combine(Programa, "ZIP", "runtime_instalado")) AndAlso File.Exists(Path.Combine(Programa, "runtime_2.0.exe")), "runtime installer run and kept")
    End Sub
End Class
