Imports Microsoft.Web.Administration

''' <summary>Install online, and install offline from a package.</summary>
Public Class InstallTests
    ''' <summary>
    ''' Returns three zip paths in a fixed order: versao_sgc.zip, sgc.zip, sgc_aux.zip. The offline
    ''' test relies on index 1 being sgc.zip.
    ''' </summary>
    Private Function Pacotes(destino As String) As String()
        ' sgc_aux.exe is a shell script that leaves aux_instalado beside itself when run, so its
        ' execution can be seen afterwards.
        Return {Versoes(destino, "sgc.dll", "1.0.0.0", "sgc_aux.exe", "1.0.0.0"),
                Zip(Path.Combine(destino, "sgc.zip"), Dll(Path.Combine(Pasta, "novo", "sgc.dll"), "1.0.0.0")),
                Zip(Path.Combine(destino, "sgc_aux.zip"), Script(Path.Combine(Pasta, "novo", "sgc_aux.exe"), "aux_instalado"))}
    End Function

    ''' <summary>Etapa 1 of the install: the complement; the rest, folder C:\Sydavia included, as the window offers it.</summary>
    Private Function Etapa1(complemento As String) As frmPrincipal
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        Confirma(janela.pCamInst.Visible AndAlso janela.txtCamInst.Text = "C:\Sydavia" AndAlso janela.txtPortaInst.Text = "8073" AndAlso janela.txtSite.Text = "Sydavia_SGC", "the install fields")
        ' The complement is appended to the site name with an underscore: "02" gives
        ' Sydavia_SGC_02, and "" leaves Sydavia_SGC.
        janela.txtSiteComp.Text = complemento
        Return janela
    End Function

    Private Sub Instalado(janela As frmPrincipal, site As String, caminho As String)
        Dim sgc As String = Path.Combine(caminho, "sgc")
        ' ServerManager reads the applicationHost.config that Runner points at for this test, so
        ' it sees what the install saved.
        Dim gerente As New ServerManager()
        Confirma(gerente.Sites(site) IsNot Nothing AndAlso gerente.Sites(site).Applications("/sgc").VirtualDirectories("/").PhysicalPath = sgc, "site and application")
        ' Sydavia_SGC is 11 characters, so Substring(11) gives "_02" and pool_sydavia_sgc_02, or
        ' "" and pool_sydavia_sgc.
        Confirma(gerente.ApplicationPools(site) IsNot Nothing AndAlso gerente.Sites(site).Applications("/sgc").ApplicationPoolName = "pool_sydavia_sgc" & site.Substring(11), "pools named with the complement")
        Confirma(gerente.GetApplicationHostConfiguration().GetSection("system.webServer/security/isapiCgiRestriction").GetCollection().Any(Function(r) CStr(r("path")) = Path.Combine(sgc, "sgc.dll")), "ISAPI restriction")
        Dim instalado As String = sgc.Replace("\", "/") ' C:\Sydavia\sgc lands, through MONO_IOMAP, in C:/Sydavia/sgc under the working folder
        Confirma(File.Exists(Path.Combine(instalado, "sgc.dll")) AndAlso File.ReadAllText(Path.Combine(instalado, "web.config")).Contains("sgc.dll"), "files and web.config")
        Confirma(janela.tbPrin.TabPages.Contains(janela.tabconfig) AndAlso janela.txtSiteIIS.Text = site, "configuration page for " & site)
    End Sub

    <Teste>
    Public Sub InstallOnline_WithComplement_CreatesSitePoolsRestrictionsApplicationsAndFiles()
        ' Serves the connection check's page and the strHTTP1 folder, and Pacotes puts the three
        ' zips into that folder.
        Pacotes(Online())
        Dim janela As frmPrincipal = Etapa1("02")
        janela.btnProximoEtapa1.PerformClick()
        Confirma(Mensagens.Contains("Download concluído, clique em próximo."), "downloaded")
        janela.btnProximoEtapa2.PerformClick()
        Instalado(janela, "Sydavia_SGC_02", "C:\Sydavia")
    End Sub

    <Teste>
    Public Sub InstallOffline_APackageWithoutVersaoSgcIsRefused_AWholeOneIsInstalled()
        ' Built outside the served folder; with nothing served, the window finds itself offline.
        Dim partes As String() = Pacotes(Path.Combine(Pasta, "partes"))
        ' Holds only sgc.zip, with no versao_sgc.zip, which makes it an invalid package.
        Dim invalido As String = Zip(Path.Combine(Pasta, "invalido.zip"), partes(1))
        Dim pacote As String = Zip(Path.Combine(Pasta, "pacote.zip"), partes)
        Dim caminho As String = Path.Combine(Pasta, "Sydavia")
        Dim janela As frmPrincipal = Etapa1("")
        janela.txtCamInst.Text = caminho ' a Linux folder: Mono's File.Exists maps no C:\ path, so sgc_aux runs only here
        ' Mensagens(0) is the first box shown, raised by the failed connection check while Etapa1
        ' runs.
        Confirma(Mensagens(0).StartsWith("A instalação somente poderá ser feita pelo pacote"), "offline: only from a package")
        ' The file dialog that btnPacote opens is answered with this path, as if typed in and
        ' confirmed.
        AoDialogo = Function(dialogo) invalido
        janela.btnPacote.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        Confirma(janela.lValidaPacote.Text = "Pacote inválido." AndAlso Mensagens.Contains("O arquivo de pacote de instalação informado não é válido."), "package without versao_sgc.zip refused")
        AoDialogo = Function(dialogo) pacote
        janela.btnPacote.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        ' Offline, btnProximoEtapa1 alone carries the install through; there is no Etapa2 click.
        Instalado(janela, "Sydavia_SGC", caminho)
        ' The marker in sgc\ZIP proves sgc_aux.exe was run from that folder.
        Confirma(File.Exists(Path.Combine(caminho, "sgc", "ZIP", "aux_instalado")), "sgc_aux installer run")
    End Sub
End Class
