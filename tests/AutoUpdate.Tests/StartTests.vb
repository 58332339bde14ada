''' <summary>The start, and Sair.</summary>
Public Class StartTests
    <Teste>
    Public Sub Start_WithoutTheSite_OffersInstall_WithIt_OffersUpdateAndConfiguration()
        Dim janela As frmPrincipal = Abrir()
        Confirma(janela.btnEtapa1.Text = "Iniciar instalação" AndAlso Not janela.btnConfDB.Visible, "install mode without the site")
        Confirma(janela.tbPrin.TabPages.Count = 1 AndAlso janela.tbPrin.TabPages(0) Is janela.tabPageInicio, "only the start page")
        ' Is compares references, so the window must assign the picNET.ErrorImage object itself,
        ' not an equal copy.
        Confirma(janela.picNET.Image Is janela.picNET.ErrorImage, "offline picture with nothing served")
        ' Disposed before the site is created, so the next Abrir builds a fresh window that reads
        ' the new IIS state.
        janela.Dispose()

        Dim iis As New myIIS_Server()
        iis.checkApplicationPool("Sydavia_SGC")
        iis.createDefaultSite("Sydavia_SGC", "8073", Pasta)
        iis.SalvaConfiguracoes()
        Arquivo(Path.Combine(Web, "www.google.com", "index.html"))
        janela = Abrir()
        Confirma(janela.btnEtapa1.Text = "Iniciar atualização" AndAlso janela.btnConfDB.Visible, "update mode with the site")
        Confirma(janela.picNET.Image Is janela.picNET.InitialImage, "online picture")
    End Sub

    <Teste>
    Public Sub Sair_ClosesTheWindow()
        Dim janela As frmPrincipal = Abrir()
        janela.btnSair.PerformClick()
        Confirma(janela.IsDisposed, "the window closed")
    End Sub
End Class
