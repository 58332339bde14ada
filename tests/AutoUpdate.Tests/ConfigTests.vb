Imports FirebirdSql.Data.FirebirdClient

''' <summary>The configuration's checks, and files\config.ini written and read back.</summary>
Public Class ConfigTests
    ''' <summary>SYSDBA's password as btnProxInst sends it, for the length of the call given.</summary>
    Private Sub ComSenhaDoConfigurador(acao As Action)
        ' Switches SYSDBA to the password btnProxInst connects with, so its connection checks can
        ' succeed.
        Senha("masterkey", "<SENHA_SYSDBA>")
        Try
            acao()
        Finally
            ' Runs in Finally so masterkey returns even when the action throws, because NovoBanco,
            ' Runner's Sql and every later test connect with masterkey.
            Senha("<SENHA_SYSDBA>", "masterkey")
        End Try
    End Sub

    Private Sub Senha(atual As String, nova As String)
        ' WaitForExit makes the password change complete before the next connection is tried.
        Process.Start("gsec", "-user SYSDBA -password """ & atual & """ -modify SYSDBA -pw """ & nova & """").WaitForExit()
        ' A connection pooled under the old password could otherwise be reused, so the next check
        ' would not test the new one.
        FbConnection.ClearAllPools()
    End Sub

    Private Function NovoBanco(caminho As String) As String
        ' The folder is made first so the new database file has somewhere to go.
        Directory.CreateDirectory(Path.GetDirectoryName(caminho))
        FbConnection.CreateDatabase("DataSource=localhost;Port=3050;User=SYSDBA;Password=masterkey;Pooling=false;Database=" & caminho)
        Return caminho
    End Function

    <Teste>
    Public Sub Configuration_WithScpiAndSip_ConnectsToEach_AndRewritesConfigIni()
        Dim janela As frmPrincipal = Configuracoes()
        ' Laid out so that folder scpi with year 19 leads to this file, ARQ19/SCPI19.FDB, while
        ' SIP is given as the full path to its file.
        NovoBanco(Path.Combine(Pasta, "scpi", "ARQ19", "SCPI19.FDB"))
        Dim sip As String = NovoBanco(Path.Combine(Pasta, "sip", "SIP.FDB"))
        janela.txtCamSCPI.Text = Path.Combine(Pasta, "scpi")
        janela.txtAnoSCPI.Text = "19"
        janela.txtCamSIP.Text = sip
        For Each campo As TextBox In {janela.txtIPSCPI, janela.txtIPSIP}
            campo.Text = "localhost"
        Next
        janela.txtPortaSCPI.Text = "3050"
        janela.txtPortaSIP.Text = "3050"
        ' 3 is the lowest value the 3-to-59 range accepts, checked from the other side in the next
        ' test.
        janela.tTimeOut.Text = "3"
        ComSenhaDoConfigurador(Sub() janela.btnProxInst.PerformClick())
        ' Runner answers every MessageBox No, so the offered link test is declined; the question
        ' only proves the save got that far.
        Confirma(Mensagens.Contains("Deseja testar os links ?"), "saved, and asked to open the site: " & String.Join(" | ", Mensagens))

        Dim ini As New IniFile()
        ' False drops whatever the IniFile held, so only the written file is checked.
        ini.Load(Path.Combine(Programa, "files", "config.ini"), False)
        ' DataBase is kept as server/port:path, here localhost/3050 joined to Banco.
        Confirma(ini.GetKeyValue("Conexao", "DataBase") = "localhost/3050:" & Banco AndAlso ini.GetKeyValue("Conexao", "TIMEOUT") = "3", "database and timeout saved")
        Confirma(ini.GetKeyValue("ConSCPI", "Ano") = "19" AndAlso ini.GetKeyValue("ConSIP", "Caminho_Base_Dados") = sip AndAlso ini.GetKeyValue("REPOSITORIO", "Ativo") = "N", "SCPI, SIP and repository saved")
        ' The field is cleared first so that its value after btnConfDB can only have come from
        ' files\config.ini.
        janela.txtCamSIP.Text = ""
        janela.btnConfDB.PerformClick()
        Confirma(janela.txtCamSIP.Text = sip AndAlso janela.txtAnoSCPI.Text = "19" AndAlso janela.tTimeOut.Text = "3", "read back by CarregaINI")
    End Sub

    <Teste>
    Public Sub Configuration_Refuses_NoDatabasePath_AServerWithoutPort_ATimeoutPast59_ARepositoryOffTheNetwork()
        Dim janela As frmPrincipal = Configuracoes()
        ' Kept to prove at the end that none of the refused attempts wrote the file.
        Dim antes As String = File.ReadAllText(Path.Combine(Programa, "files", "config.ini"))
        janela.txtBase.Text = ""
        janela.btnProxInst.PerformClick()
        ' Last() is used because Mensagens holds every box shown in this test, in order.
        Confirma(Mensagens.Last() = "O caminho da base de dados deve ser informado.", "empty database path refused")
        janela.txtBase.Text = Banco
        janela.txtFB.Text = "localhost"
        janela.btnProxInst.PerformClick()
        Confirma(Mensagens.Last() = "A porta do firebird deve ser informada, porta padrão (localhost/3050).", "a server without its port refused")
        janela.txtFB.Text = "localhost/3050"
        ' 60 is one past the upper bound of 59.
        janela.tTimeOut.Text = "60"
        janela.btnProxInst.PerformClick()
        Confirma(Mensagens.Last() = "Informe um intervalo de tempo em 3 a 59 minutos.", "timeout of 60 refused")
        janela.tTimeOut.Text = "30"
        janela.chkRepositorio.Checked = True
        janela.txtRepositorio.Text = Pasta
        ' Only this attempt passes every earlier check and connects, so it needs the password
        ' switch; Pasta is a local temp folder, so the repository check refuses it.
        ComSenhaDoConfigurador(Sub() janela.btnProxInst.PerformClick())
        ' The refusal also brings tbReplica forward, the page where the repository is set.
        Confirma(Mensagens.Last() = "O diretório do repositório deve ser um diretório de rede." AndAlso janela.pgconfdb.SelectedTab Is janela.tbReplica, "local repository folder refused, on its page")
        Confirma(File.ReadAllText(Path.Combine(Programa, "files", "config.ini")) = antes, "files\config.ini left as it was")
    End Sub
End Class
