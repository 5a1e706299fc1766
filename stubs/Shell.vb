''' <summary>
''' Stand-in for Windows Script Host's shell object (WScript.Shell), which needs COM. CreateObject("WScript.Shell")
''' finds this class by its full name when its assembly sits beside the program.
''' </summary>
Public Class Shell
    ''' <summary>
    ''' Replaces each %NAME% with that variable of the process environment; unknown names stay as they are.
    ''' </summary>
    Public Function ExpandEnvironmentStrings(ByVal text As String) As String
        Return Environment.ExpandEnvironmentVariables(text)
    End Function
End Class
