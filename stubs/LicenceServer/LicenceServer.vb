' Stand-in for the activation web service (CS.ActivationServices.CSActivationManager): a small local
' HTTP program that answers every activation request with a refusal. It unlocks nothing.
Module LicenceServer
    Private Const Refusal As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & _
        "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">" & _
        "<soap:Body><AttemptAuthenticationResponse xmlns=""http://tempuri.org/"">" & _
        "<AttemptAuthenticationResult>false</AttemptAuthenticationResult>" & _
        "</AttemptAuthenticationResponse></soap:Body></soap:Envelope>"

    Sub Main(ByVal args() As String)
        Dim prefix As String = "http://localhost:8731/"
        If args.Length > 0 Then prefix = args(0)
        Dim listener As New System.Net.HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Refusing every activation at " & prefix)
        Do
            Dim context As System.Net.HttpListenerContext = listener.GetContext()
            Dim body() As Byte = System.Text.Encoding.UTF8.GetBytes(Refusal)
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = body.Length
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
