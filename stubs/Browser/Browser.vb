''' <summary>
''' Stand-in for the desktop's web browser. The program opens pages and files with Process.Start,
''' which Mono hands to xdg-open; stubs/path/xdg-open runs this instead. It opens nothing and
''' reaches no network: it appends each address or file it is given, one line each, to the file
''' named by BROWSER_STANDIN_LOG (by default browser-standin.log in the home folder), where a user
''' or a test reads what would have been opened.
''' </summary>
Module Browser
    Function Main(ByVal args() As String) As Integer
        Dim log As String = Environment.GetEnvironmentVariable("BROWSER_STANDIN_LOG")
        If String.IsNullOrEmpty(log) Then
            log = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "browser-standin.log")
        End If
        For Each target As String In args
            IO.File.AppendAllText(log, target & vbLf)
            Console.WriteLine("browser stand-in: " & target)
        Next
        Return 0
    End Function
End Module
