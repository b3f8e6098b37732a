<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh data file: under Mono the program keeps it in the working folder.
''' </summary>
Friend Module TestStore
    Friend Sub Fresh()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cstest-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        SerializationManager.CreateSQLIfNecessary()
        Reload()
    End Sub

    Friend Sub Reload()
        DBManager.CanRefreshDB = True
        DBManager.RefreshDB()
    End Sub
End Module

''' <summary>
''' Closes the message boxes the program's own routines show while they run.
''' </summary>
Friend Class DialogCloser
    Implements IDisposable
    Private WithEvents _timer As New Timer With {.Interval = 100}
    Private ReadOnly _before As New List(Of Form)

    Friend Sub New()
        _before.AddRange(Application.OpenForms.Cast(Of Form))
        _timer.Start()
    End Sub

    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not _before.Contains(f) Then f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
    End Sub
End Class
