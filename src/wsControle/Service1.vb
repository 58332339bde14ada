' Acts as a client proxy for a remote SOAP web service. Each remote operation has a blocking
' method that calls Invoke and returns the first result, plus a pair of Async overloads that start
' InvokeAsync and report back through a matching Completed event. The constructor reads the
' endpoint from application settings. Url and UseDefaultCredentials hide the base properties, so
' default credentials switched on for a localhost endpoint are switched off again when the proxy
' is pointed elsewhere, unless the caller chose credentials explicitly. Besides the event
' handlers, the only state kept beyond the base class is the cached completion callbacks and the
' explicit-credentials flag.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsControle
    
    ''' <summary>
    ''' The binding name ties every SoapDocumentMethod below to the Service1Soap binding.
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them, and
    ''' DesignerCategory "code" makes the class open in code view instead of a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://www.sydavia.com.br/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field is created on the first Async call of its operation and
        ''' reused afterwards. A value of Nothing only means that operation has never been started
        ''' asynchronously.
        ''' </summary>
        Private versaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SalvarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AtualizaLinkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimeLineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimeLineModulosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimeLineGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimeLineModulosGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimeLineSistemasGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testaconexaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testaconexaoGOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's own localhost default is in force. It becomes True as
        ''' soon as anyone assigns UseDefaultCredentials, or when the constructor finds a non-local
        ''' URL. The Url setter reads it to decide whether it may undo that default.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter. The base URL is still Nothing
            ' here, so the setter's first check is False and it only stores the value.
            Me.Url = My.MySettings.Default.AutoUpdate_wsControle_Service1
            ' If the configured value is not an absolute URI, New Uri inside this check throws,
            ' and construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the flag to True, so the next
                ' line must come after this one. With the two lines swapped, the constructor's
                ' choice would be recorded as explicit, and a later move to a remote Url would
                ' keep sending default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the current base setting is treated as a deliberate
                ' choice, so later Url changes never touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows only hides the base member. Code holding this object as a SoapHttpClientProtocol
        ''' or WebClientProtocol sets the base Url directly and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The reset fires only when all three conditions hold. Example: the old URL is
                ' localhost on port 8080, the flag is False, and the new URL is a remote host;
                ' credentials are then switched off. Moving from localhost:8080 to localhost:9090
                ' changes nothing. Because AndAlso short-circuits, the new value is only parsed
                ' when the first two conditions hold, so in other cases a malformed value is
                ' stored unchecked.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing MyBase rather than Me keeps the flag False. Switching back to
                    ' localhost later does not turn credentials on again; only the constructor
                    ' does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any explicit assignment, True or False, marks the choice as the caller's, so the
                ' Url setter no longer overrides it.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event fires once per completed, failed or cancelled call of its matching Async
        ''' method. Handlers run on the synchronization context captured when that call was started,
        ''' for example the UI thread of a forms application.
        ''' </summary>
        Public Event versaoCompleted As versaoCompletedEventHandler
        
        Public Event SalvarCompleted As SalvarCompletedEventHandler
        
        Public Event AtualizaLinkCompleted As AtualizaLinkCompletedEventHandler
        
        Public Event TimeLineCompleted As TimeLineCompletedEventHandler
        
        Public Event TimeLineModulosCompleted As TimeLineModulosCompletedEventHandler
        
        Public Event TimeLineGCompleted As TimeLineGCompletedEventHandler
        
        Public Event TimeLineModulosGCompleted As TimeLineModulosGCompletedEventHandler
        
        Public Event TimeLineSistemasGCompleted As TimeLineSistemasGCompletedEventHandler
        
        Public Event testaconexaoCompleted As testaconexaoCompletedEventHandler
        
        Public Event testaconexaoGCompleted As testaconexaoGCompletedEventHandler
        
        ''' <summary>
        ''' Wrapped literal style sends the request body as one element named after the method, in
        ''' the request namespace, with each parameter as a child element named after the parameter.
        ''' Renaming a method or parameter therefore changes the message on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/versao", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function versao() As String
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' match the method name. New Object(-1) {} is a zero-length array, since its upper
            ' bound is -1. A SOAP fault or transport error surfaces as an exception thrown from
            ' Invoke.
            Dim results() As Object = Me.Invoke("versao", New Object(-1) {})
            ' Results holds the return value first, so index 0 is the service's answer, converted
            ' to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The overload without a state argument passes Nothing as userState. Such a call carries
        ''' no token that CancelAsync or a handler could use to tell it apart from others.
        ''' </summary>
        Public Overloads Sub versaoAsync()
            Me.versaoAsync(Nothing)
        End Sub
        
        Public Overloads Sub versaoAsync(ByVal userState As Object)
            ' The delegate is built once and cached, so repeated calls do not allocate a new
            ' callback.
            If (Me.versaoOperationCompleted Is Nothing) Then
                Me.versaoOperationCompleted = AddressOf Me.OnversaoOperationCompleted
            End If
            ' Returns at once; the outcome arrives later in OnversaoOperationCompleted as an
            ' InvokeCompletedEventArgs boxed as Object.
            Me.InvokeAsync("versao", New Object(-1) {}, Me.versaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnversaoOperationCompleted(ByVal arg As Object)
            ' versaoCompletedEvent is the hidden field Visual Basic creates for the event. When
            ' nobody has subscribed, the completion, including any error, is dropped silently.
            If (Not (Me.versaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler
                ' should check Error and Cancelled before reading the result.
                RaiseEvent versaoCompleted(Me, New versaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/Salvar", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Salvar(ByVal Dados As System.Data.DataTable)
            ' The service returns nothing here, so the array Invoke returns is ignored.
            Me.Invoke("Salvar", New Object() {Dados})
        End Sub
        
        Public Overloads Sub SalvarAsync(ByVal Dados As System.Data.DataTable)
            Me.SalvarAsync(Dados, Nothing)
        End Sub
        
        Public Overloads Sub SalvarAsync(ByVal Dados As System.Data.DataTable, ByVal userState As Object)
            If (Me.SalvarOperationCompleted Is Nothing) Then
                Me.SalvarOperationCompleted = AddressOf Me.OnSalvarOperationCompleted
            End If
            Me.InvokeAsync("Salvar", New Object() {Dados}, Me.SalvarOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalvarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Salvar has no result, so the plain AsyncCompletedEventArgs carries only error,
                ' cancellation and user state.
                RaiseEvent SalvarCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/AtualizaLink", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AtualizaLink(ByVal CNPJ As String, ByVal Sistema As String, ByVal LINK As String)
            ' Invoke pairs the array with this method's parameters by position, so the order CNPJ,
            ' Sistema, LINK must stay in step with the signature.
            Me.Invoke("AtualizaLink", New Object() {CNPJ, Sistema, LINK})
        End Sub
        
        Public Overloads Sub AtualizaLinkAsync(ByVal CNPJ As String, ByVal Sistema As String, ByVal LINK As String)
            Me.AtualizaLinkAsync(CNPJ, Sistema, LINK, Nothing)
        End Sub
        
        Public Overloads Sub AtualizaLinkAsync(ByVal CNPJ As String, ByVal Sistema As String, ByVal LINK As String, ByVal userState As Object)
            If (Me.AtualizaLinkOperationCompleted Is Nothing) Then
                Me.AtualizaLinkOperationCompleted = AddressOf Me.OnAtualizaLinkOperationCompleted
            End If
            ' Same argument order as the blocking call. The fourth argument is only the state
            ' echoed back in the event, not sent to the service.
            Me.InvokeAsync("AtualizaLink", New Object() {CNPJ, Sistema, LINK}, Me.AtualizaLinkOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizaLinkOperationCompleted(ByVal arg As Object)
            If (Not (Me.AtualizaLinkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with Salvar, only completion status is reported, because AtualizaLink returns
                ' no value.
                RaiseEvent AtualizaLinkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/TimeLine", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimeLine(ByVal Sigla As String) As String
            ' One string argument, Sigla, goes as the single child element; the returned string is
            ' taken from results(0).
            Dim results() As Object = Me.Invoke("TimeLine", New Object() {Sigla})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimeLineAsync(ByVal Sigla As String)
            Me.TimeLineAsync(Sigla, Nothing)
        End Sub
        
        Public Overloads Sub TimeLineAsync(ByVal Sigla As String, ByVal userState As Object)
            If (Me.TimeLineOperationCompleted Is Nothing) Then
                Me.TimeLineOperationCompleted = AddressOf Me.OnTimeLineOperationCompleted
            End If
            ' Sigla is captured in a fresh array per call, so concurrent calls do not share
            ' arguments.
            Me.InvokeAsync("TimeLine", New Object() {Sigla}, Me.TimeLineOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimeLineOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimeLineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args receive the whole Results array, so the string result
                ' travels to the handler through it.
                RaiseEvent TimeLineCompleted(Me, New TimeLineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/TimeLineModulos", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimeLineModulos(ByVal Sigla As String) As String
            ' Same shape as TimeLine; only the operation name and SOAP action differ.
            Dim results() As Object = Me.Invoke("TimeLineModulos", New Object() {Sigla})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimeLineModulosAsync(ByVal Sigla As String)
            Me.TimeLineModulosAsync(Sigla, Nothing)
        End Sub
        
        Public Overloads Sub TimeLineModulosAsync(ByVal Sigla As String, ByVal userState As Object)
            If (Me.TimeLineModulosOperationCompleted Is Nothing) Then
                Me.TimeLineModulosOperationCompleted = AddressOf Me.OnTimeLineModulosOperationCompleted
            End If
            Me.InvokeAsync("TimeLineModulos", New Object() {Sigla}, Me.TimeLineModulosOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimeLineModulosOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimeLineModulosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No subscriber means the TimeLineModulos result is discarded.
                RaiseEvent TimeLineModulosCompleted(Me, New TimeLineModulosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/TimeLineG", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimeLineG(ByVal Sigla As String) As String
            ' One Sigla argument in, one string out via results(0).
            Dim results() As Object = Me.Invoke("TimeLineG", New Object() {Sigla})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimeLineGAsync(ByVal Sigla As String)
            Me.TimeLineGAsync(Sigla, Nothing)
        End Sub
        
        Public Overloads Sub TimeLineGAsync(ByVal Sigla As String, ByVal userState As Object)
            If (Me.TimeLineGOperationCompleted Is Nothing) Then
                Me.TimeLineGOperationCompleted = AddressOf Me.OnTimeLineGOperationCompleted
            End If
            ' Uses its own cached callback field, so completions of different operations never
            ' cross events.
            Me.InvokeAsync("TimeLineG", New Object() {Sigla}, Me.TimeLineGOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimeLineGOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimeLineGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimeLineGCompleted(Me, New TimeLineGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/TimeLineModulosG", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimeLineModulosG(ByVal Sigla As String) As String
            ' Same single-argument pattern; Invoke resolves the operation by the TimeLineModulosG
            ' name.
            Dim results() As Object = Me.Invoke("TimeLineModulosG", New Object() {Sigla})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimeLineModulosGAsync(ByVal Sigla As String)
            Me.TimeLineModulosGAsync(Sigla, Nothing)
        End Sub
        
        Public Overloads Sub TimeLineModulosGAsync(ByVal Sigla As String, ByVal userState As Object)
            If (Me.TimeLineModulosGOperationCompleted Is Nothing) Then
                Me.TimeLineModulosGOperationCompleted = AddressOf Me.OnTimeLineModulosGOperationCompleted
            End If
            ' Returns immediately; TimeLineModulosGCompleted reports the outcome.
            Me.InvokeAsync("TimeLineModulosG", New Object() {Sigla}, Me.TimeLineModulosGOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimeLineModulosGOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimeLineModulosGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimeLineModulosGCompleted(Me, New TimeLineModulosGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/TimeLineSistemasG", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimeLineSistemasG(ByVal Sigla As String) As String
            ' Same single-argument pattern, operation TimeLineSistemasG.
            Dim results() As Object = Me.Invoke("TimeLineSistemasG", New Object() {Sigla})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimeLineSistemasGAsync(ByVal Sigla As String)
            Me.TimeLineSistemasGAsync(Sigla, Nothing)
        End Sub
        
        Public Overloads Sub TimeLineSistemasGAsync(ByVal Sigla As String, ByVal userState As Object)
            If (Me.TimeLineSistemasGOperationCompleted Is Nothing) Then
                Me.TimeLineSistemasGOperationCompleted = AddressOf Me.OnTimeLineSistemasGOperationCompleted
            End If
            ' The callback is cached in TimeLineSistemasGOperationCompleted on first use.
            Me.InvokeAsync("TimeLineSistemasG", New Object() {Sigla}, Me.TimeLineSistemasGOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimeLineSistemasGOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimeLineSistemasGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimeLineSistemasGCompleted(Me, New TimeLineSistemasGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/testaconexao", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testaconexao() As String
            ' Takes no arguments, hence the zero-length array; the string reply comes back in
            ' results(0).
            Dim results() As Object = Me.Invoke("testaconexao", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testaconexaoAsync()
            Me.testaconexaoAsync(Nothing)
        End Sub
        
        Public Overloads Sub testaconexaoAsync(ByVal userState As Object)
            If (Me.testaconexaoOperationCompleted Is Nothing) Then
                Me.testaconexaoOperationCompleted = AddressOf Me.OntestaconexaoOperationCompleted
            End If
            ' Empty argument array as in the blocking call; the outcome is reported through
            ' testaconexaoCompleted.
            Me.InvokeAsync("testaconexao", New Object(-1) {}, Me.testaconexaoOperationCompleted, userState)
        End Sub
        
        Private Sub OntestaconexaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.testaconexaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testaconexaoCompleted(Me, New testaconexaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.sydavia.com.br/testaconexaoG", RequestNamespace:="http://www.sydavia.com.br/", ResponseNamespace:="http://www.sydavia.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testaconexaoG() As String
            ' Parameterless like testaconexao, but invokes the separate testaconexaoG operation.
            Dim results() As Object = Me.Invoke("testaconexaoG", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testaconexaoGAsync()
            Me.testaconexaoGAsync(Nothing)
        End Sub
        
        Public Overloads Sub testaconexaoGAsync(ByVal userState As Object)
            If (Me.testaconexaoGOperationCompleted Is Nothing) Then
                Me.testaconexaoGOperationCompleted = AddressOf Me.OntestaconexaoGOperationCompleted
            End If
            ' Its own callback field keeps completions apart from testaconexao.
            Me.InvokeAsync("testaconexaoG", New Object(-1) {}, Me.testaconexaoGOperationCompleted, userState)
        End Sub
        
        Private Sub OntestaconexaoGOperationCompleted(ByVal arg As Object)
            If (Not (Me.testaconexaoGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testaconexaoGCompleted(Me, New testaconexaoGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base class, which cancels the pending call started with this same
        ''' userState object. Its handler then sees Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, and the
            ' exception propagates to the constructor or to the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
