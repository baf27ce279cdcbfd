''' <summary>
''' class for one synchronisation result
''' </summary>
Public Class Result
    Implements CalConnector.IConnectorResult

    ''' <summary>
    ''' Each property is a plain auto-implemented value with no checks, so a result holds whatever
    ''' number, action, description and item it is given.
    ''' </summary>
    Public Property ResultNumber As Integer Implements CalConnector.IConnectorResult.ResultNumber
    Public Property Action As CalConnector.ICalEnums.CItemActions Implements CalConnector.IConnectorResult.Action
    Public Property Description As String Implements CalConnector.IConnectorResult.Description
    Public Property ResultCItem As CalBase.CItem Implements CalConnector.IConnectorResult.ResultCItem
End Class
