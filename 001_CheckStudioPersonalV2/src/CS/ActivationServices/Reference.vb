Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CS.ActivationServices
    
    ''' <summary>
    ''' SOAP client for an authentication check. Each call goes through the base class's Invoke or
    ''' InvokeAsync by operation name, and async replies come back through a cached callback that
    ''' wraps them in AttemptAuthenticationCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CSActivationManagerSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class CSActivationManager
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and then reused, so each later call passes the same
        ''' delegate instance.
        ''' </summary>
        Private AttemptAuthenticationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the caller, rather than the constructor's localhost rule, chose
        ''' UseDefaultCredentials; the Url setter turns default credentials off only while this is
        ''' False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowing Url property runs its setter before the credential
            ' decision below.
            Me.Url = My.MySettings.Default.Check_Studio_Personal_Edition_v2_0_CS_ActivationServices_CSActivationManager
            ' A URL with host localhost on port 8080 turns default credentials on and leaves the
            ' flag False, so a later switch to a remote URL turns them off again; any other URL
            ' marks the choice as explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing property, which sets the flag to True; the next
                ' line resets it so the choice counts as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a localhost endpoint to a non-local one drops
        ''' default credentials that were switched on automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the caller never set
                ' the credentials, and the new URL is not local; going from one local URL to
                ' another keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller set it.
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
        Public Event AttemptAuthenticationCompleted As AttemptAuthenticationCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AttemptAuthentication", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AttemptAuthentication(ByVal userName As String, ByVal password As String, ByVal productKey As String) As Boolean
            ' The three arguments are sent in this order as the operation's parameters; a SOAP
            ' fault surfaces here as an exception from Invoke.
            Dim results() As Object = Me.Invoke("AttemptAuthentication", New Object() {userName, password, productKey})
            ' The first reply value is the Boolean outcome, converted loosely because Option
            ' Strict is off.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AttemptAuthenticationAsync(ByVal userName As String, ByVal password As String, ByVal productKey As String)
            ' Forwards with Nothing as user state, so the completion event reports Nothing as
            ' UserState.
            Me.AttemptAuthenticationAsync(userName, password, productKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AttemptAuthenticationAsync(ByVal userName As String, ByVal password As String, ByVal productKey As String, ByVal userState As Object)
            If (Me.AttemptAuthenticationOperationCompleted Is Nothing) Then
                Me.AttemptAuthenticationOperationCompleted = AddressOf Me.OnAttemptAuthenticationOperationCompleted
            End If
            ' Returns at once; the base class later calls the callback with an
            ' InvokeCompletedEventArgs holding the reply, the error or the cancellation.
            Me.InvokeAsync("AttemptAuthentication", New Object() {userName, password, productKey}, Me.AttemptAuthenticationOperationCompleted, userState)
        End Sub
        
        Private Sub OnAttemptAuthenticationOperationCompleted(ByVal arg As Object)
            ' AttemptAuthenticationCompletedEvent is the event's hidden delegate field, which is
            ' Nothing while no handler is attached, so no args are built then.
            If (Not (Me.AttemptAuthenticationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reading Result on these args later rethrows any stored error.
                RaiseEvent AttemptAuthenticationCompleted(Me, New AttemptAuthenticationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this userState; its completion event then
            ' reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the host is localhost, in any letter case, and the port is 1024
        ''' or higher. Localhost on port 80 gives False, and so does another host on port 8080. Null
        ''' input gives False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not a valid absolute URI makes this constructor throw, and the
            ' exception leaves the constructor or Url setter that called it.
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
    Public Class AttemptAuthenticationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values; element 0 holds the Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws InvalidOperationException if the call was cancelled, or the stored error
                ' wrapped in a TargetInvocationException, so results are read only after a
                ' successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace

Namespace CS.ActivationServices
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AttemptAuthenticationCompletedEventHandler(ByVal sender As Object, ByVal e As AttemptAuthenticationCompletedEventArgs)
End Namespace
