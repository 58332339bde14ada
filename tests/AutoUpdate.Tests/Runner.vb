Imports System.Reflection
Imports System.Reflection.Emit

''' <summary>Marks a test: a Public Sub of a class in this assembly.</summary>
<AttributeUsage(AttributeTargets.Method)>
Public Class TesteAttribute
    Inherits Attribute
End Class

''' <summary>
''' Runs every test in a fresh state: its own working folder and IIS configuration, an empty served folder, the
''' program's folder as the build left it. MessageBoxes are answered No (Yes/No: no link test)
''' and their texts kept in Mensagens; a file or folder dialog is answered with
''' the path AoDialogo gives, as a user types it and clicks OK (Nothing: Cancel). Prints "N passed, N failed".
''' </summary>
Public Module Runner
    Public ReadOnly Programa As String = Application.StartupPath
    Public ReadOnly Raiz As String = Path.Combine(Path.GetTempPath(), "autoupdate-tests")
    Public ReadOnly Web As String = Path.Combine(Raiz, "web")
    Public Pasta As String
    Public Mensagens As New List(Of String)
    Public AoDialogo As Func(Of CommonDialog, String)
    Public AoEsperar As Action(Of Form)
    Public Const Banco As String = "/var/lib/firebird/3.0/data/sgc.fdb"
    Private WithEvents relogio As New Timer With {.Interval = 100}

    <STAThread>
    Public Function Main(args As String()) As Integer
        Process.Start("rm", "-rf """ & Raiz & """").WaitForExit() ' Directory.Delete, mapped by MONO_IOMAP, fails on the C:\Sydavia folder Mono leaves beside C:/Sydavia
        Directory.CreateDirectory(Web)
        Dim servidor As New StubServer(Web, 0)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & servidor.Porta & "/")
        For Each padrao As String In {"files", "ZIP", "deploy", "BancoVazio", "index.html", "versao_sgc.*", "sgc*", "Firebird_*", "runtime*", "*_instalado"}
            Apagar(Directory.GetFileSystemEntries(Programa, padrao))
        Next
        Dim original As String() = Directory.GetFileSystemEntries(Programa)
        relogio.Start()
        Dim passaram As Integer = 0, falharam As Integer = 0
        For Each tipo As Type In GetType(Runner).Assembly.GetTypes()
            For Each teste As MethodInfo In tipo.GetMethods().Where(Function(m) m.IsDefined(GetType(TesteAttribute)))
                If args.Length > 0 AndAlso Not teste.Name.Contains(args(0)) Then Continue For
                Pasta = Path.Combine(Raiz, tipo.Name & "." & teste.Name)
                Directory.CreateDirectory(Pasta)
                Environment.CurrentDirectory = Pasta
                Environment.SetEnvironmentVariable("IIS_APPLICATIONHOST_CONFIG", Path.Combine(Pasta, "iis", "applicationHost.config"))
                Mensagens.Clear()
                AoDialogo = Nothing
                AoEsperar = Nothing
                Try
                    teste.Invoke(Activator.CreateInstance(tipo), Nothing)
                    passaram += 1
                    Console.WriteLine("PASS " & tipo.Name & "." & teste.Name)
                Catch ex As TargetInvocationException
                    falharam += 1
                    Console.WriteLine("FAIL " & tipo.Name & "." & teste.Name & ": " & ex.InnerException.ToString())
                    Console.WriteLine("     messages: " & String.Join(" | ", Mensagens))
                End Try
                For Each aberto As Form In Application.OpenForms.Cast(Of Form).ToList()
                    aberto.Dispose()
                Next
                Apagar(Directory.GetFileSystemEntries(Programa).Except(original))
                Apagar(Directory.GetFileSystemEntries(Web))
            Next
        Next
        Console.WriteLine(passaram & " passed, " & falharam & " failed")
        Return If(falharam = 0, 0, 1)
    End Function

    ''' <summary>Deletes what a test (or a run cut short) left in the program's and the served folder.</summary>
    Private Sub Apagar(entradas As IEnumerable(Of String))
        For Each entrada As String In entradas
            If Directory.Exists(entrada) Then Directory.Delete(entrada, True) Else File.Delete(entrada)
        Next
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each aberto As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case aberto.GetType().Name
                Case "MessageBoxForm"
                    Mensagens.Add(CStr(aberto.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(aberto)))
                    aberto.DialogResult = DialogResult.No
                Case "frmEsperar"
                    If aberto.Visible AndAlso AoEsperar IsNot Nothing Then AoEsperar(aberto)
                Case "DialogForm"
                    Dim dialogo As Object = aberto.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(aberto)
                    Dim escolha As String = If(AoDialogo Is Nothing, Nothing, AoDialogo(dialogo))
                    If escolha Is Nothing Then
                        aberto.DialogResult = DialogResult.Cancel
                    ElseIf TypeOf dialogo Is FileDialog Then
                        Interno(dialogo, "fileNameComboBox").Text = escolha
                        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialogo, {Nothing, EventArgs.Empty})
                    Else
                        dialogo.SelectedPath = escolha
                        dialogo.GetType().GetMethod("OnClickOKButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialogo, {Nothing, EventArgs.Empty})
                    End If
            End Select
        Next
    End Sub

    ''' <summary>Lets the window work until the condition holds; fails after the seconds given.</summary>
    Public Sub Esperar(condicao As Func(Of Boolean), Optional segundos As Integer = 20)
        Dim limite As Date = Date.Now.AddSeconds(segundos)
        Do Until condicao()
            If Date.Now > limite Then Throw New TimeoutException("the window did not get there in " & segundos & " s")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Function Interno(objeto As Object, campo As String) As Object
        Return GetType(FileDialog).GetField(campo, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objeto)
    End Function

    ''' <summary>A click on a control that has no PerformClick.</summary>
    Public Sub Clicar(controle As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(controle, {EventArgs.Empty})
    End Sub

    Public Sub Confirma(condicao As Boolean, oque As String)
        If Not condicao Then Throw New Exception("expected: " & oque)
    End Sub

    ''' <summary>frmPrincipal, shown as the program shows it at its start.</summary>
    Public Function Abrir() As frmPrincipal
        Dim janela As New frmPrincipal()
        janela.Show()
        Application.DoEvents()
        Return janela
    End Function

    ''' <summary>Writes a file, with its folders; its text says what it is.</summary>
    Public Function Arquivo(caminho As String, Optional texto As String = "x") As String
        Directory.CreateDirectory(Path.GetDirectoryName(caminho))
        File.WriteAllText(caminho, texto)
        Return caminho
    End Function

    ''' <summary>A script that, when run, writes a file named marca beside itself.</summary>
    Public Function Script(caminho As String, marca As String) As String
        Arquivo(caminho, "#!/bin/sh" & vbLf & "touch ""$(dirname ""$0"")/" & marca & """" & vbLf)
        Process.Start("chmod", "+x """ & caminho & """").WaitForExit()
        Return caminho
    End Function

    ''' <summary>A DLL whose FileVersion is the one given.</summary>
    Public Function Dll(caminho As String, versao As String) As String
        Directory.CreateDirectory(Path.GetDirectoryName(caminho))
        Dim nome As New AssemblyName(Path.GetFileNameWithoutExtension(caminho))
        Dim montagem As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(nome, AssemblyBuilderAccess.Save, Path.GetDirectoryName(caminho))
        montagem.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {versao}))
        montagem.DefineDynamicModule(nome.Name, Path.GetFileName(caminho))
        montagem.DefineVersionInfoResource()
        montagem.Save(Path.GetFileName(caminho))
        Return caminho
    End Function

    ''' <summary>A zip of the files given (by 7z, which keeps a script runnable).</summary>
    Public Function Zip(caminho As String, ParamArray arquivos As String()) As String
        Directory.CreateDirectory(Path.GetDirectoryName(caminho))
        Dim p As Process = Process.Start(New ProcessStartInfo("7z", "a -tzip """ & caminho & """ " & String.Join(" ", arquivos.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return caminho
    End Function

    ''' <summary>versao_sgc.zip listing (file, version) pairs, as the download server holds it.</summary>
    Public Function Versoes(destino As String, ParamArray arquivoVersao As String()) As String
        Dim xml As String = "<?xml version=""1.0""?><DATAPACKET><ROWDATA>"
        For i As Integer = 0 To arquivoVersao.Length - 1 Step 2
            xml &= "<ROW ARQUIVO=""" & arquivoVersao(i) & """ DESCRICAO=""App " & arquivoVersao(i) & """ VERSAOSTR=""" & arquivoVersao(i + 1) & """/>"
        Next
        Return Zip(Path.Combine(destino, "versao_sgc.zip"), Arquivo(Path.Combine(Pasta, "xml", "versao_sgc.xml"), xml & "</ROWDATA></DATAPACKET>"))
    End Function

    ''' <summary>Runs SQL on the SGC database as the program connects to it, values as parameters.</summary>
    Public Sub Sql(comando As String, ParamArray valores As Object())
        Using conexao As New FirebirdSql.Data.FirebirdClient.FbConnection("DataSource=localhost;Port=3050;User=SYSDBA;Password=masterkey;Database=" & Banco)
            conexao.Open()
            Using cmd As New FirebirdSql.Data.FirebirdClient.FbCommand(comando, conexao)
                For i As Integer = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' An SGC installed in the program's folder, as an earlier install leaves it: the site (SiteIIS
    ''' plus the complement given) with the pool and application of each DLL given, each DLL at
    ''' version 1.0.0.0, files\config.ini naming the site and the SGC database, the entity in it.
    ''' </summary>
    Public Sub Instalado(complemento As String, ParamArray dlls As String())
        Dim iis As New myIIS_Server()
        iis.checkApplicationPool("Sydavia_SGC" & complemento)
        iis.createDefaultSite("Sydavia_SGC" & complemento, "8073", Programa)
        For Each nome As String In dlls
            iis.checkApplicationPool("pool_sydavia_" & Path.GetFileNameWithoutExtension(nome) & complemento)
            iis.checkApplication(Path.GetFileNameWithoutExtension(nome), Programa, "", "")
            Dll(Path.Combine(Programa, nome), "1.0.0.0")
        Next
        iis.SalvaConfiguracoes()
        Arquivo(Path.Combine(Programa, "files", "config.ini"), "[Conexao]" & vbLf & "SITEIIS=Sydavia_SGC" & complemento & vbLf & "DataBase=localhost/3050:" & Banco & vbLf)
        Sql("DELETE FROM CAD_EMPRESA")
        Sql("INSERT INTO CAD_EMPRESA (NOME_EMP, CNPJ_EMP) VALUES (@p0, @p1)", "Prefeitura Teste", "11.222.333/0001-44")
    End Sub

    ''' <summary>The download server strHTTP1 up, and the connection check's page served.</summary>
    Public Function Online() As String
        Arquivo(Path.Combine(Web, "www.google.com", "index.html"))
        Return Path.GetDirectoryName(Arquivo(Path.Combine(Web, "ftp.updates.example", "web", "sgc", "index.html")))
    End Function

    ''' <summary>The configuration page as btnConfDB opens it on an installed SGC.</summary>
    Public Function Configuracoes() As frmPrincipal
        Instalado("")
        Dim janela As frmPrincipal = Abrir()
        janela.btnConfDB.PerformClick()
        Confirma(janela.tbPrin.TabPages.Contains(janela.tabconfig) AndAlso janela.txtBase.Text = Banco AndAlso janela.txtFB.Text = "localhost/3050", "fields from files\config.ini")
        Return janela
    End Function
End Module
