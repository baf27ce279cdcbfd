''' <summary>
''' Does the calendar program's part: one result per argument, its text as description and key.
''' </summary>
Module Program
    Sub Main(args As String())
        If args.Length = 0 Then
            Console.WriteLine("usage: dotnet run --project example -- Meeting """" Lunch")
            Return
        End If
        Trace.Listeners.Add(New ConsoleTraceListener())
        Dim results As IConnectorResults = New CalCFile.Results()
        For i = 0 To args.Length - 1
            ' Result numbers start at 1 to match the positions Item(Integer) uses. Each argument
            ' is also its own key, so repeating an argument in any letter case makes Add throw
            ' ArgumentException.
            results.Add(i + 1, ICalEnums.CItemActions.ciaAdd, args(i), New CalBase.CItem(), args(i))
        Next
        Console.WriteLine("Count: " & results.Count)
        For Each result As IConnectorResult In results
            Console.WriteLine(result.ResultNumber & " " & result.Action.ToString() & " " & result.Description)
        Next
        Console.WriteLine("Key " & args(0) & ": result " & results.Item(args(0)).ResultNumber)
        Console.WriteLine("Position " & results.Count & ": " & results.Item(results.Count).Description)
        ' Removing by key moves later results down one position, so position 1 then refers to what
        ' was the second result.
        results.Remove(args(0))
        Console.WriteLine("Count after removing key " & args(0) & ": " & results.Count)
        results.Remove(1)
        Console.WriteLine("Count after removing position 1: " & results.Count)
    End Sub
End Module
