' Stand-in for Microsoft.VisualBasic's MsgBox, compiled into 001_DataClassDB only where the real one
' can't show a window (not on Windows, where it throws PlatformNotSupportedException). It holds only
' the form the code calls: the message goes to standard error and the answer is Ok.
Module MsgBoxStandIn

    Public Function MsgBox(ByVal Prompt As Object) As MsgBoxResult
        Console.Error.WriteLine(Prompt)
        Return MsgBoxResult.Ok
    End Function

End Module
