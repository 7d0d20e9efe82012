'Writes two entries to the error log, then shows the log file.
Module Example
    Sub Main()
        gsErrorLogFile = IO.Path.Combine(IO.Path.GetTempPath(), "wiExample_ErrorLog.txt")
        IO.File.Delete(gsErrorLogFile)
        WriteToErrorLog("Example", "Main", "First entry")
        WriteToErrorLog("Example", "Main", "Second entry", 20)
        Console.Write(IO.File.ReadAllText(gsErrorLogFile))
    End Sub
End Module
