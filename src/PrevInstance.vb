''' <summary>
''' Tells whether another copy of the program is already running. The first copy takes a lock on a
''' file in the temp folder and keeps it until it exits. FileStream.Lock is seen by other processes
''' under Mono too, where a named Mutex is seen by its own process only.
''' </summary>
Module PrevInstance

    Private lockFile As IO.FileStream

    Public Function IsInstanceRunning() As Boolean
        Dim fs As New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "650MSRUtilityCE.lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        Try
            fs.Lock(0, 1)
        Catch ex As IO.IOException
            fs.Close()
            Return True
        End Try
        lockFile = fs
        Return False
    End Function

End Module
