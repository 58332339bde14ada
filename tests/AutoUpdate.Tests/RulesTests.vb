Imports Microsoft.Web.Administration

''' <summary>The rules that myIIS_Server and IniFile carry for the wizard, and ExecSQL's handling of a script.</summary>
Public Class RulesTests
    <Teste>
    Public Sub IIS_WhatIsSaved_IsFoundByTheNextRun_WhatIsRemoved_IsGone()
        ' Changes stay in this instance until SalvaConfiguracoes writes them.
        Dim iis As New myIIS_Server()
        Confirma(Not iis.checkDefaultSite("Loja"), "no site at first")
        iis.checkApplicationPool("pool_loja")
        iis.createDefaultSite("Loja", "8080", "/srv/loja")
        iis.checkISAPIModule()
        iis.checkISAPIRestriction("sgc.dll", "/srv/loja/sgc/sgc.dll")
        ' Called twice with the same DLL; the count checked later is 1, so a repeat adds no second
        ' entry.
        iis.checkISAPIRestriction("sgc.dll", "/srv/loja/sgc/sgc.dll")
        iis.checkApplication("sgc", "/srv/loja/sgc", "DOM\user", "senha")
        ' A fresh instance reads only the saved configuration, and nothing has been saved yet.
        Confirma(Not New myIIS_Server().checkDefaultSite("Loja"), "nothing written before SalvaConfiguracoes")
        iis.SalvaConfiguracoes()

        Dim gerente As New ServerManager()
        Dim site As Site = gerente.Sites("Loja")
        Confirma(site IsNot Nothing AndAlso New myIIS_Server().checkDefaultSite("Loja"), "the site kept")
        ' The root application takes the pool made just before by checkApplicationPool.
        Confirma(site.Applications("/").ApplicationPoolName = "pool_loja", "the site runs on the selected pool")
        Dim app As Application = site.Applications("/sgc")
        Confirma(app.ApplicationPoolName = "pool_loja" AndAlso app.VirtualDirectories("/").PhysicalPath = "/srv/loja/sgc", "the application at its folder, on the pool")
        Confirma(app.VirtualDirectories("/").UserName = "DOM\user" AndAlso app.VirtualDirectories("/").Password = "senha", "the folder's credentials")
        Dim restricoes As ConfigurationElementCollection = gerente.GetApplicationHostConfiguration().GetSection("system.webServer/security/isapiCgiRestriction").GetCollection()
        Confirma(restricoes.Count = 1 AndAlso CStr(restricoes(0)("allowed")) = "true" AndAlso CStr(restricoes(0)("description")) = "sgc.dll", "one allowed restriction")
        ' The handlers section is read at the location Loja, so it is the site's own setting that
        ' must allow Execute.
        Confirma(CStr(gerente.GetApplicationHostConfiguration().GetSection("system.webServer/handlers", "Loja")("accessPolicy")).Contains("Execute"), "the site may run ISAPI DLLs")

        iis = New myIIS_Server()
        ' On a fresh instance this finds the saved site before the pool and removal calls act on
        ' it.
        iis.checkDefaultSite("Loja")
        iis.StopApplicationPool("pool_loja")
        ' Read through a new ServerManager without any SalvaConfiguracoes call, so stopping takes
        ' effect at once.
        Confirma(New ServerManager().ApplicationPools("pool_loja").State = ObjectState.Stopped, "a pool stops at once")
        Confirma(iis.StartApplicationPool("pool_loja"), "a pool starts")
        iis.RemoveApp("sgc")
        iis.RemovePool("pool_loja")
        iis.RemoveISAPIRestriction("sgc.dll")
        ' Removals, like creations, reach the file only through this save.
        iis.SalvaConfiguracoes()
        gerente = New ServerManager()
        Confirma(gerente.Sites("Loja").Applications("/sgc") Is Nothing AndAlso gerente.ApplicationPools("pool_loja") Is Nothing, "application and pool removed")
        Confirma(gerente.GetApplicationHostConfiguration().GetSection("system.webServer/security/isapiCgiRestriction").GetCollection().Count = 0, "restriction removed")
    End Sub

    <Teste>
    Public Sub Ini_ReadsBackWhatItSaved_MissingKeysAreEmpty_LoadWithoutMergeDropsTheOld()
        Dim ini As New IniFile()
        ini.SetKeyValue("Conexao", "DataBase", "localhost/3050:C:\Dados\sgc.FDB")
        ' A UNC path with a trailing backslash checks that backslashes survive Save and Load
        ' whole.
        ini.SetKeyValue("REPOSITORIO", "Caminho", "\\SERVIDOR\repo\")
        ini.SetKeyValue("Conexao", "TIMEOUT", "30")
        Dim arquivo As String = Path.Combine(Pasta, "config.ini")
        ini.Save(arquivo)

        Dim lido As New IniFile()
        ' Set before Load to show what Load does with data already held.
        lido.SetKeyValue("Antiga", "Chave", "1")
        lido.Load(arquivo, False)
        Confirma(lido.GetKeyValue("Conexao", "DataBase") = "localhost/3050:C:\Dados\sgc.FDB" AndAlso lido.GetKeyValue("REPOSITORIO", "Caminho") = "\\SERVIDOR\repo\", "values read back whole")
        ' Both a missing key in an existing section and a wholly missing section read as "", not
        ' Nothing.
        Confirma(lido.GetKeyValue("Conexao", "Remoto") = "" AndAlso lido.GetKeyValue("ConSIP", "Servidor") = "", "missing key and section give """"")
        Confirma(lido.GetKeyValue("Antiga", "Chave") = "", "without merge, what was held before is dropped")
        lido.SetKeyValue("Antiga", "Chave", "1")
        ' True merges: the key held before stays, and the file's keys are added.
        lido.Load(arquivo, True)
        Confirma(lido.GetKeyValue("Antiga", "Chave") = "1" AndAlso lido.GetKeyValue("Conexao", "TIMEOUT") = "30", "with merge, both")
    End Sub

    <Teste>
    Public Sub ExecSQL_ASetTermScript_RunsWithItsLiteralsAsWritten()
        Dim janela As frmPrincipal = Configuracoes()
        ' Empties the table so the scalar below reads only the row the script inserts.
        Sql("DELETE FROM CAD_EMPRESA")
        ' set term ^ makes ^ the terminator so the block's inner semicolons do not split it; 'a^b'
        ' puts that terminator inside a literal, which must not split the statement either; the
        ' last line restores ;. An empty return means success.
        Dim erro As String = janela.ExecSQL("set term ^ ;" & vbLf & "EXECUTE BLOCK AS BEGIN INSERT INTO CAD_EMPRESA (NOME_EMP, CNPJ_EMP) VALUES ('Prefeitura de Teste', 'a^b'); END^" & vbLf & "set term ; ^")
        Using conexao As New FirebirdSql.Data.FirebirdClient.FbConnection("DataSource=localhost;Port=3050;User=SYSDBA;Password=masterkey;Database=" & Banco)
            conexao.Open()
            Dim gravado As Object = New FirebirdSql.Data.FirebirdClient.FbCommand("SELECT NOME_EMP || CNPJ_EMP FROM CAD_EMPRESA", conexao).ExecuteScalar()
            ' Both columns joined: 'Prefeitura de Teste' followed by 'a^b' gives Prefeitura de
            ' Testea^b.
            Confirma(erro = "" AndAlso CStr(gravado) = "Prefeitura de Testea^b", "the script ran, its literals as written: " & erro & CStr(gravado))
        End Using
    End Sub
End Class
