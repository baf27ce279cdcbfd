' Stand-in for the calendar program's CalBase assembly, which is not here: only what CalCFile uses.
Namespace CalBase

    '---the calendar item a result refers to; CalCFile only keeps it
    Public Class CItem
    End Class

    Public Module utils
        '---writes one line such as "Results.Item_Insertion: item 1 added" to the trace listeners
        Public Sub Log(strMessage As String, strClassName As String, strProcName As String)
            Trace.WriteLine(strClassName & "." & strProcName & ": " & strMessage)
        End Sub
    End Module

End Namespace
