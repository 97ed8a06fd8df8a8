' Stand-in for the Resolution.Error error-report library, which can't be had.
' Each entry (time, where, message) is appended to ErrorLog.txt in the folder named by the
' appSetting ErrorFileLocation; no dialog is shown.
Namespace Resolution.Error

    Public Module ResolutionError

        Public Sub detailedError(ByVal message As String, ByVal where As String)
            WriteErrorOnly(message, where)
        End Sub

        ''' <summary>Appends one entry and returns the error file's full name.</summary>
        Public Function WriteErrorOnly(ByVal message As String, ByVal where As String) As String
            Dim folder As String = Path.GetFullPath(System.Configuration.ConfigurationManager.AppSettings("ErrorFileLocation") & ".")
            Directory.CreateDirectory(folder)
            Dim file As String = Path.Combine(folder, "ErrorLog.txt")
            System.IO.File.AppendAllText(file, Now.ToString("yyyy-MM-dd HH:mm:ss") & ControlChars.Tab & where & ControlChars.Tab & message & Environment.NewLine)
            Return file
        End Function

    End Module

End Namespace
