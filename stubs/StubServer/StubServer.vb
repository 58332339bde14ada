' STAND-IN for the servers AutoUpdate calls, which can't be reached here: the download servers
' (strHTTP1, strHTTP2), the addresses of strFirebird32/64 and strBancoVazio, the connection check's
' fallback page, and the control web service (wsControle.Service1.Salvar).
' AutoUpdate reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT/).
' GET http://HOST/PATH answers the file FOLDER/HOST/PATH (for a folder, its index.html; for what is
' missing, 404). A POST with SOAPAction http://www.sydavia.com.br/Salvar is the control web service:
' the request it carries (the WS table) is appended to FOLDER/Salvar.log and answered with the empty
' Salvar response. Nothing else is served.
' Run: mono StubServer.exe FOLDER PORT
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class StubServer
    Private Const SalvarResposta As String = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><SalvarResponse xmlns=""http://www.sydavia.com.br/"" /></soap:Body></soap:Envelope>"

    Public ReadOnly Pasta As String
    Private ReadOnly ouvinte As TcpListener

    Public Sub New(pasta As String, porta As Integer)
        Me.Pasta = pasta
        ouvinte = New TcpListener(IPAddress.Loopback, porta)
        ouvinte.Start()
        Dim escuta As New Thread(AddressOf Escutar) With {.IsBackground = True}
        escuta.Start()
    End Sub

    Public ReadOnly Property Porta As Integer
        Get
            Return CType(ouvinte.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Shared Sub Main(args As String())
        Dim servidor As New StubServer(args(0), CInt(args(1)))
        Console.WriteLine("StubServer serving " & args(0) & " on 127.0.0.1:" & servidor.Porta)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Escutar()
        Do
            Dim cliente As TcpClient = ouvinte.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Atender(cliente))
        Loop
    End Sub

    Private Sub Atender(cliente As TcpClient)
        Using cliente
            Dim fluxo As NetworkStream = cliente.GetStream()
            Dim linhas As String() = LerCabecalho(fluxo).Split({vbCrLf}, StringSplitOptions.None)
            Dim pedido As String() = linhas(0).Split(" "c)
            Dim cabecalhos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each linha As String In linhas.Skip(1)
                If linha.Contains(":") Then cabecalhos(linha.Substring(0, linha.IndexOf(":"))) = linha.Substring(linha.IndexOf(":") + 1).Trim()
            Next
            Dim endereco As New Uri(pedido(1))

            If pedido(0) = "POST" AndAlso cabecalhos.ContainsKey("SOAPAction") AndAlso cabecalhos("SOAPAction").Trim(""""c) = "http://www.sydavia.com.br/Salvar" Then
                If cabecalhos.ContainsKey("Expect") Then Escrever(fluxo, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                Dim corpo(CInt(cabecalhos("Content-Length")) - 1) As Byte
                Dim lidos As Integer = 0
                While lidos < corpo.Length
                    lidos += fluxo.Read(corpo, lidos, corpo.Length - lidos)
                End While
                SyncLock Me
                    File.AppendAllText(Path.Combine(Pasta, "Salvar.log"), Encoding.UTF8.GetString(corpo) & vbLf)
                End SyncLock
                Responder(fluxo, "200 OK", "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(SalvarResposta))
                Exit Sub
            End If

            Dim arquivo As String = Path.Combine(Pasta, endereco.Host, Uri.UnescapeDataString(endereco.AbsolutePath).TrimStart("/"c))
            If Directory.Exists(arquivo) Then arquivo = Path.Combine(arquivo, "index.html")
            If pedido(0) = "GET" AndAlso File.Exists(arquivo) Then
                Responder(fluxo, "200 OK", "application/octet-stream", File.ReadAllBytes(arquivo))
            Else
                Responder(fluxo, "404 Not Found", "text/plain", Encoding.ASCII.GetBytes("not found"))
            End If
        End Using
    End Sub

    Private Shared Function LerCabecalho(fluxo As Stream) As String
        Dim texto As New StringBuilder()
        Do Until texto.Length >= 4 AndAlso texto.ToString(texto.Length - 4, 4) = vbCrLf & vbCrLf
            Dim b As Integer = fluxo.ReadByte()
            If b < 0 Then Exit Do
            texto.Append(ChrW(b))
        Loop
        Return texto.ToString().Trim()
    End Function

    Private Shared Sub Responder(fluxo As Stream, estado As String, tipo As String, conteudo As Byte())
        Escrever(fluxo, "HTTP/1.1 " & estado & vbCrLf & "Content-Type: " & tipo & vbCrLf & "Content-Length: " & conteudo.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        fluxo.Write(conteudo, 0, conteudo.Length)
    End Sub

    Private Shared Sub Escrever(fluxo As Stream, texto As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(texto)
        fluxo.Write(bytes, 0, bytes.Length)
    End Sub
End Class
