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
