''' <summary>
''' Exercises CalCFile.Results through the IConnectorResults interface: adding, counting, lookup by
''' key or position, enumeration and removal. xUnit builds a new instance for each test. Each
''' instance gets a fresh collection and a trace listener writing into its own StringWriter, so the
''' tests can check the exact trace messages, spelling included. Dispose unregisters that listener.
''' </summary>
Public Class ResultsTests
    Implements IDisposable

    Private ReadOnly log As New System.IO.StringWriter()
    Private ReadOnly listener As New TextWriterTraceListener(log)
    Private ReadOnly results As IConnectorResults

    Public Sub New()
        ' The listener is added before Results is constructed so that the "Class_Initialize:
        ' entering" line written during construction is captured.
        Trace.Listeners.Add(listener)
        results = New CalCFile.Results()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Trace.Listeners is shared by the whole process, so without this every later trace line
        ' would keep going into this instance's writer.
        Trace.Listeners.Remove(listener)
    End Sub

    ''' <summary>
    ''' Count + 1 makes the result number equal the 1-based position the appended result takes; the
    ''' default empty key adds it without a key.
    ''' </summary>
    Private Function AddResult(description As String, Optional key As String = "") As IConnectorResult
        Return results.Add(results.Count + 1, ICalEnums.CItemActions.ciaAdd, description, New CalBase.CItem(), key)
    End Function

    <Fact>
    Public Sub CreateLogsEntering()
        Assert.Equal(0, results.Count)
        Assert.Contains("Results.Class_Initialize: entering", log.ToString())
    End Sub

    <Fact>
    Public Sub AddReturnsTheResultAndCountsIt()
        Dim calendarItem As New CalBase.CItem()
        Dim added = results.Add(7, ICalEnums.CItemActions.ciaUpdate, "Meeting", calendarItem, "m")
        Assert.Equal(7, added.ResultNumber)
        Assert.Equal(ICalEnums.CItemActions.ciaUpdate, added.Action)
        Assert.Equal("Meeting", added.Description)
        Assert.Same(calendarItem, added.ResultCItem)
        Assert.Equal(1, results.Count)
        Assert.Contains("Results.Item_Insertion: item 1 added using key m", log.ToString())
    End Sub

    <Fact>
    Public Sub LooksUpByKeyInAnyCaseOrByPosition()
        Dim meeting = AddResult("Meeting")
        Dim lunch = AddResult("Lunch", "Lunch")
        Assert.Same(lunch, results.Item("LUNCH"))
        Assert.Same(meeting, results.Item(1))
        ' Lookups by position log the position as "key", and the message is matched exactly as
        ' written.
        Assert.Contains("Results.Item_Access: key 1 accessd", log.ToString())
        ' An unknown key throws ArgumentException instead of returning Nothing.
        Assert.Throws(Of ArgumentException)(Function() results.Item("Dinner"))
    End Sub

    <Fact>
    Public Sub EnumeratesInTheOrderAdded()
        Dim added = {AddResult("a", "a"), AddResult("b"), AddResult("c", "c")}
        Dim seen As New List(Of IConnectorResult)
        For Each result As IConnectorResult In results
            seen.Add(result)
        Next
        Assert.Equal(added, seen)
    End Sub

    <Fact>
    Public Sub RemovesByKeyOrPositionAndLaterResultsMoveDown()
        Dim first = AddResult("a")
        AddResult("b", "b")
        Dim last = AddResult("c")
        ' Keys match case-insensitively, and removing "b" from position 2 moves "c" from position
        ' 3 to 2.
        results.Remove("B")
        Assert.Same(last, results.Item(2))
        results.Remove(2)
        Assert.Equal(1, results.Count)
        Assert.Same(first, results.Item(1))
        Assert.Contains("Results.Item_Deletion: key 2 removed", log.ToString())
    End Sub

    <Fact>
    Public Sub DuplicateKeyInAnyCaseThrowsAndAddsNothing()
        AddResult("a", "a")
        ' "A" clashes with the existing "a", and the unchanged count shows that the failed add
        ' left nothing behind.
        Assert.Throws(Of ArgumentException)(Function() AddResult("b", "A"))
        Assert.Equal(1, results.Count)
    End Sub

    <Fact>
    Public Sub EmptyKeyAddsWithoutKey()
        AddResult("a")
        AddResult("b", "")
        Assert.Equal(2, results.Count)
        Assert.DoesNotContain("using key", log.ToString())
    End Sub

End Class
