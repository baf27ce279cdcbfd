' Stand-in for the calendar program's CalConnector assembly, which is not here: only what CalCFile uses.
Namespace CalConnector

    Public Interface ICalEnums
        '---what a synchronisation did with a calendar item
        Enum CItemActions
            ciaNone
            ciaAdd
            ciaUpdate
            ciaDelete
        End Enum
    End Interface

    Public Interface IConnectorResult
        Property ResultNumber As Integer
        Property Action As ICalEnums.CItemActions
        Property Description As String
        Property ResultCItem As CalBase.CItem
    End Interface

    Public Interface IConnectorResults
        Function Add(lngResNr As Integer, ciaAction As ICalEnums.CItemActions, strDescription As String, objCItem As CalBase.CItem, Optional sKey As String = "") As IConnectorResult
        ReadOnly Property Count As Integer
        ReadOnly Property Item(vntIndexKey As String) As IConnectorResult
        ReadOnly Property Item(vntIndexKey As Integer) As IConnectorResult
        Function GetEnumerator() As System.Collections.IEnumerator
        Sub Remove(vntIndexKey As String)
        Sub Remove(vntIndexKey As Integer)
    End Interface

End Namespace
