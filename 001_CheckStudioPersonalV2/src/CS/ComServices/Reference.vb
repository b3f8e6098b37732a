Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CS.ComServices
    
    ''' <summary>
    ''' SOAP client for an update check that sends an item number and a current version and gets a
    ''' string back. Each call goes through the base class's Invoke or InvokeAsync by operation
    ''' name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpdateCheckerSoap", [Namespace]:="http://localhost/checkstudiov2/secure/")>  _
    Public Class UpdateChecker
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Set on the first CheckForUpdatesAsync call and reused afterwards, so every later async
        ''' call hands over the same delegate.
        ''' </summary>
        Private CheckForUpdatesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller, not the constructor's localhost rule, has decided on default
        ''' credentials; while it stays False, the Url setter may switch them off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter, which leaves credentials alone here because
            ' the flag is still False and the decision has not been made yet.
            Me.Url = My.MySettings.Default.Check_Studio_Personal_Edition_v2_0_localhost_UpdateChecker
            ' A localhost endpoint on a port of 1024 or higher gets default credentials
            ' automatically, with the flag left False; any other endpoint counts as an explicit
            ' choice.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowing setter sets the flag to True, so the next line must clear it
                ' again.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadowed so that leaving a local endpoint for a non-local one drops default credentials
        ''' that were only enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' For example, going from localhost on port 8080 to a remote host turns them off
                ' unless the caller set them; going from one local URL to another keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Bypasses the shadowing property so the flag is not marked explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment marks the credential choice as the caller's.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CheckForUpdatesCompleted As CheckForUpdatesCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/checkstudiov2/secure/CheckForUpdates", RequestNamespace:="http://localhost/checkstudiov2/secure/", ResponseNamespace:="http://localhost/checkstudiov2/secure/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckForUpdates(ByVal ItemNumber As String, ByVal CurrentVersion As String) As String
            ' ItemNumber and CurrentVersion are sent in this order; a SOAP fault arrives as an
            ' exception thrown by Invoke.
            Dim results() As Object = Me.Invoke("CheckForUpdates", New Object() {ItemNumber, CurrentVersion})
            ' The first reply value is the result string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckForUpdatesAsync(ByVal ItemNumber As String, ByVal CurrentVersion As String)
            ' No user state, so handlers receive Nothing as UserState.
            Me.CheckForUpdatesAsync(ItemNumber, CurrentVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckForUpdatesAsync(ByVal ItemNumber As String, ByVal CurrentVersion As String, ByVal userState As Object)
            If (Me.CheckForUpdatesOperationCompleted Is Nothing) Then
                Me.CheckForUpdatesOperationCompleted = AddressOf Me.OnCheckForUpdatesOperationCompleted
            End If
            ' Does not wait for the reply; completion, error or cancellation comes back through
            ' the cached callback.
            Me.InvokeAsync("CheckForUpdates", New Object() {ItemNumber, CurrentVersion}, Me.CheckForUpdatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckForUpdatesOperationCompleted(ByVal arg As Object)
            ' CheckForUpdatesCompletedEvent is the event's hidden delegate field; while no handler
            ' is attached it is Nothing and nothing is raised.
            If (Not (Me.CheckForUpdatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation travel inside the args and surface only when Result is
                ' read.
                RaiseEvent CheckForUpdatesCompleted(Me, New CheckForUpdatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this userState, which then completes as
            ' Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Null input returns False first. Otherwise the result is True only for host localhost,
        ''' compared without case, on port 1024 or above; for example, localhost on port 80 gives
        ''' False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' An invalid or relative URL string makes the Uri constructor throw, and the exception
            ' reaches the constructor or Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckForUpdatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values, with the string result in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException after a cancellation, or a
                ' TargetInvocationException wrapping the call's error, before element 0 is
                ' touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace

Namespace CS.ComServices
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub CheckForUpdatesCompletedEventHandler(ByVal sender As Object, ByVal e As CheckForUpdatesCompletedEventArgs)
End Namespace
