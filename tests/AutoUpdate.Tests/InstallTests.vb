Imports Microsoft.Web.Administration

''' <summary>Jobs 7 (install online) and 8 (install offline from a package).</summary>
Public Class InstallTests
    Private Function Pacotes(destino As String) As String()
        Return {Versoes(destino, "sgc.dll", "1.0.0.0", "sgc_aux.exe", "1.0.0.0"),
                Zip(Path.Combine(destino, "sgc.zip"), Dll(Path.Combine(Pasta, "novo", "sgc.dll"), "1.0.0.0")),
                Zip(Path.Combine(destino, "sgc_aux.zip"), Script(Path.Combine(Pasta, "novo", "sgc_aux.exe"), "aux_instalado"))}
    End Function

    ''' <summary>Etapa 1 of the install: folder and complement; the rest as the window offers it.</summary>
    Private Function Etapa1(complemento As String) As frmPrincipal
        Dim janela As frmPrincipal = Abrir()
        janela.btnEtapa1.PerformClick()
        Confirma(janela.pCamInst.Visible AndAlso janela.txtPortaInst.Text = "8073" AndAlso janela.txtSite.Text = "Sydavia_SGC", "the install fields")
        janela.txtCamInst.Text = Path.Combine(Pasta, "Sydavia")
        janela.txtSiteComp.Text = complemento
        Return janela
    End Function

    Private Sub Instalado(janela As frmPrincipal, site As String)
        Dim sgc As String = Path.Combine(Pasta, "Sydavia", "sgc")
        Dim gerente As New ServerManager()
        Confirma(gerente.Sites(site) IsNot Nothing AndAlso gerente.Sites(site).Applications("/sgc").VirtualDirectories("/").PhysicalPath = sgc, "site and application")
        Confirma(gerente.ApplicationPools(site) IsNot Nothing AndAlso gerente.Sites(site).Applications("/sgc").ApplicationPoolName = "pool_sydavia_sgc" & site.Substring(11), "pools named with the complement")
        Confirma(gerente.GetApplicationHostConfiguration().GetSection("system.webServer/security/isapiCgiRestriction").GetCollection().Any(Function(r) CStr(r("path")) = Path.Combine(sgc, "sgc.dll")), "ISAPI restriction")
        Confirma(File.Exists(Path.Combine(sgc, "sgc.dll")) AndAlso File.ReadAllText(Path.Combine(sgc, "web.config")).Contains("sgc.dll"), "files and web.config")
        Confirma(File.Exists(Path.Combine(sgc, "ZIP", "aux_instalado")), "sgc_aux installer run")
        Confirma(janela.tbPrin.TabPages.Contains(janela.tabconfig) AndAlso janela.txtSiteIIS.Text = site, "configuration page for " & site)
    End Sub

    <Teste>
    Public Sub InstallOnline_WithComplement_CreatesSitePoolsRestrictionsApplicationsAndFiles()
        Pacotes(Online())
        Dim janela As frmPrincipal = Etapa1("02")
        janela.btnProximoEtapa1.PerformClick()
        Confirma(Mensagens.Contains("Download concluído, clique em próximo."), "downloaded")
        janela.btnProximoEtapa2.PerformClick()
        Instalado(janela, "Sydavia_SGC_02")
    End Sub

    <Teste>
    Public Sub InstallOffline_APackageWithoutVersaoSgcIsRefused_AWholeOneIsInstalled()
        Dim partes As String() = Pacotes(Path.Combine(Pasta, "partes"))
        Dim invalido As String = Zip(Path.Combine(Pasta, "invalido.zip"), partes(1))
        Dim pacote As String = Zip(Path.Combine(Pasta, "pacote.zip"), partes)
        Dim janela As frmPrincipal = Etapa1("")
        Confirma(Mensagens(0).StartsWith("A instalação somente poderá ser feita pelo pacote"), "offline: only from a package")
        AoDialogo = Function(dialogo) invalido
        janela.btnPacote.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        Confirma(janela.lValidaPacote.Text = "Pacote inválido." AndAlso Mensagens.Contains("O arquivo de pacote de instalação informado não é válido."), "package without versao_sgc.zip refused")
        AoDialogo = Function(dialogo) pacote
        janela.btnPacote.PerformClick()
        janela.btnProximoEtapa1.PerformClick()
        Instalado(janela, "Sydavia_SGC")
    End Sub
End Class
