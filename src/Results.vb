Imports System.Runtime.InteropServices

''' <summary>
''' class for synchronisation results collection
''' </summary>
<ProgId("Results_NET.Results")>
Public Class Results
    Implements CalConnector.IConnectorResults
    Private Const CLASS_NAME As String = "Results"

    '---object variable to hold the collection 
    '   use a regular collection here instead of extending collection class

    Private mCol As Microsoft.VisualBasic.Collection

    Public Sub New()
        '---creates a new collection
        CalBase.utils.Log("entering", CLASS_NAME, "Class_Initialize")
        mCol = New Microsoft.VisualBasic.Collection()
    End Sub

    '---creates a new object and adds it to the collection
    Private Function Add(lngResNr As Integer, ciaAction As CalConnector.ICalEnums.CItemActions, strDescription As String, objCItem As CalBase.CItem, Optional sKey As String = "") As CalConnector.IConnectorResult Implements CalConnector.IConnectorResults.Add
        '---create a new object
        Dim objNewMember As New Result
        '---set the properties passed into the method
        objNewMember.ResultNumber = lngResNr
        objNewMember.Action = ciaAction
        objNewMember.Description = strDescription
        objNewMember.ResultCItem = objCItem

        ' Len of Nothing is 0, so a null or empty key adds the result without a key; such results
        ' can only be reached by position or enumeration.
        If Len(sKey) > 0 Then
            ' Keys are compared without regard to case; a duplicate key throws here and nothing is
            ' logged.
            mCol.Add(objNewMember, sKey)
            ' Count after the add equals the new result's 1-based position.
            CalBase.utils.Log("item " & mCol.Count & " added using key " & sKey, CLASS_NAME, "Item_Insertion")
        Else
            mCol.Add(objNewMember)
            CalBase.utils.Log("item " & mCol.Count & " added", CLASS_NAME, "Item_Insertion")
        End If

        Add = objNewMember
        objNewMember = Nothing

    End Function

    ''' <summary>
    ''' Members are private, so callers reach them only through IConnectorResults.
    ''' </summary>
    Private ReadOnly Property Count() As Integer Implements CalConnector.IConnectorResults.Count
        Get
            '---retrieve the number of members in the collection
            Count = mCol.Count()

        End Get
    End Property

    '---allow to return an item from the collection given the key
    Private ReadOnly Property Item(vntIndexKey As String) As CalConnector.IConnectorResult Implements CalConnector.IConnectorResults.Item
        Get
            '---used when referencing an element in the collection
            Item = mCol.Item(vntIndexKey)
            CalBase.utils.Log("key " & vntIndexKey & " accessd", CLASS_NAME, "Item_Access")
        End Get
    End Property

    '---allow to return an item from the collection given the index
    Private ReadOnly Property Item(vntIndexKey As Integer) As CalConnector.IConnectorResult Implements CalConnector.IConnectorResults.Item
        Get
            '---used when referencing an element in the collection
            Item = mCol.Item(vntIndexKey)
            ' Positions start at 1, as in any VB Collection; the log line runs only when the
            ' lookup succeeds.
            CalBase.utils.Log("key " & vntIndexKey & " accessd", CLASS_NAME, "Item_Access")
        End Get
    End Property

    '---allow for enumerating the collection
    Private Function GetEnumerator() As System.Collections.IEnumerator Implements CalConnector.IConnectorResults.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    Private Sub Remove(vntIndexKey As String) Implements CalConnector.IConnectorResults.Remove
        '---removes an item from the collection
        mCol.Remove(vntIndexKey)
        CalBase.utils.Log("key " & vntIndexKey & " removed", CLASS_NAME, "Item_Deletion")
    End Sub

    ''' <summary>
    ''' Removing by position shifts every later result down by one, e.g. removing 2 of 5 makes the
    ''' former item 3 become item 2.
    ''' </summary>
    Private Sub Remove(vntIndexKey As Integer) Implements CalConnector.IConnectorResults.Remove
        '---removes an item from the collection
        mCol.Remove(vntIndexKey)
        CalBase.utils.Log("key " & vntIndexKey & " removed", CLASS_NAME, "Item_Deletion")
    End Sub

End Class
