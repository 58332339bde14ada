Imports Microsoft.Web.Administration

''' <summary>
''' The IIS of this machine, through Microsoft.Web.Administration. checkDefaultSite and
''' checkApplicationPool select the site and the pool that the calls after them work on; the
''' configuration is written only by SalvaConfiguracoes, while pools and sites start and stop at once.
''' </summary>
Public Class myIIS_Server
    Private ReadOnly sm As New ServerManager()
    Private site As Site
    Private pool As ApplicationPool

    Public Function checkDefaultSite(nomeSite As String) As Boolean
        site = sm.Sites(nomeSite)
        Return site IsNot Nothing
    End Function

    ''' <summary>Adds an http site on *:porta at the folder, run by the selected pool.</summary>
    Public Sub createDefaultSite(nomeSite As String, porta As String, pasta As String)
        site = sm.Sites.Add(nomeSite, "http", "*:" & porta & ":", pasta)
        site.Applications("/").ApplicationPoolName = pool.Name
    End Sub

    Public Sub checkApplicationPool(nomePool As String)
        pool = sm.ApplicationPools(nomePool)
        If pool Is Nothing Then pool = sm.ApplicationPools.Add(nomePool)
    End Sub

    Public Sub StopApplicationPool(nomePool As String)
        Try
            sm.ApplicationPools(nomePool).Stop()
        Catch
            ' A pool that IIS does not run yet has nothing to stop.
        End Try
    End Sub

    ''' <summary>Says whether the pool runs now.</summary>
    Public Function StartApplicationPool(nomePool As String) As Boolean
        Try
            Return sm.ApplicationPools(nomePool).Start() = ObjectState.Started
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Lets the selected site run ISAPI DLLs.</summary>
    Public Sub checkISAPIModule()
        sm.GetApplicationHostConfiguration().GetSection("system.webServer/handlers", site.Name)("accessPolicy") = "Read, Script, Execute"
    End Sub

    Public Sub checkISAPIRestriction(descricao As String, caminho As String)
        Dim restricoes As ConfigurationElementCollection = RestricoesISAPI()
        For Each restricao As ConfigurationElement In restricoes
            If CStr(restricao("path")) = caminho Then Exit Sub
        Next
        Dim nova As ConfigurationElement = restricoes.CreateElement("add")
        nova("path") = caminho
        nova("allowed") = True
        nova("description") = descricao
        restricoes.Add(nova)
    End Sub

    Public Sub RemoveISAPIRestriction(descricao As String)
        Dim restricoes As ConfigurationElementCollection = RestricoesISAPI()
        For Each restricao As ConfigurationElement In restricoes
            If CStr(restricao("description")) = descricao Then restricoes.Remove(restricao)
        Next
    End Sub

    Private Function RestricoesISAPI() As ConfigurationElementCollection
        Return sm.GetApplicationHostConfiguration().GetSection("system.webServer/security/isapiCgiRestriction").GetCollection()
    End Function

    ''' <summary>
    ''' Makes sure the selected site has the application /nome at the folder, run by the selected
    ''' pool; the virtual directory gets the user and password when they are given.
    ''' </summary>
    Public Sub checkApplication(nome As String, pasta As String, usuario As String, senha As String)
        Dim app As Application = site.Applications("/" & nome)
        If app Is Nothing Then app = site.Applications.Add("/" & nome, pasta)
        app.ApplicationPoolName = pool.Name
        Dim diretorio As VirtualDirectory = app.VirtualDirectories("/")
        diretorio.PhysicalPath = pasta
        If usuario <> "" Then
            diretorio.UserName = usuario
            diretorio.Password = senha
        End If
    End Sub

    Public Sub checkNewApp(nome As String, pasta As String)
        checkApplication(nome, pasta, "", "")
    End Sub

    Public Sub RemoveApp(nome As String)
        Dim app As Application = site.Applications("/" & nome)
        If app IsNot Nothing Then site.Applications.Remove(app)
    End Sub

    Public Sub RemovePool(nomePool As String)
        Dim poolRemovido As ApplicationPool = sm.ApplicationPools(nomePool)
        If poolRemovido IsNot Nothing Then sm.ApplicationPools.Remove(poolRemovido)
    End Sub

    Public Sub StartSite(nomeSite As String)
        sm.Sites(nomeSite).Start()
    End Sub

    Public Sub SalvaConfiguracoes()
        sm.CommitChanges()
    End Sub
End Class
