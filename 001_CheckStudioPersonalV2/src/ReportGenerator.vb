''' <summary>
''' Groups a private routine whose Try block is empty, so running it has no effect.
''' </summary>
Public Class ReportGenerator

#Region " AccountRegisterStandard "
    Private Sub AccountRegisterStandard_CreateXMLDS()
        Try
        Catch ex As Exception
        End Try
    End Sub
#End Region


End Class
