Imports Microsoft.Crm.Sdk
Imports Microsoft.Crm.SdkTypeProxy

Partial Public Class MSDynamicsCRM

    ''' <summary>
    ''' Id of the record an Update writes, read from the retrieve that comes before the
    ''' UpdateRequest, so the UpdateResponse can answer it.
    ''' </summary>
    Dim UpdatingID As String

    ''' <summary>
    ''' Every asynchronous answer from the CrmService arrives here. A step that sends the next
    ''' request of a chain answers "ASYNC" and raises nothing; every other result is raised
    ''' under the request id it was sent with, "" for a failure.
    ''' </summary>
    Private Sub crm_ExecuteCompleted(ByVal sender As Object, ByVal e As ExecuteCompletedEventArgs) Handles crm.ExecuteCompleted
        Dim result As String = ""
        Dim reqid As String = e.UserState
        Try
            If Not e.Error Is Nothing Then
                LastError = COMCRM.CRMError.UnknownError
                LastException = e.Error
            ElseIf TypeOf e.Result Is WhoAmIResponse Then
                userid = DirectCast(e.Result, WhoAmIResponse).UserId
                result = "CONNECTED"
            ElseIf TypeOf e.Result Is CreateResponse Then
                result = HandleCreate(DirectCast(e.Result, CreateResponse))
            ElseIf TypeOf e.Result Is RetrieveResponse Then
                Dim rr As RetrieveResponse = DirectCast(e.Result, RetrieveResponse)
                If LastRetrieved = RetrievedFor.Update AndAlso Not rr.BusinessEntity Is Nothing Then
                    Dim de As DynamicEntity = DirectCast(rr.BusinessEntity, DynamicEntity)
                    UpdatingID = TypeToString(de.Item(de.Name & "id"))
                End If
                result = HandleRetrieve(rr)
            ElseIf TypeOf e.Result Is RetrieveMultipleResponse Then
                result = HandleRetrieveMultiple(DirectCast(e.Result, RetrieveMultipleResponse))
            ElseIf TypeOf e.Result Is SetStateLeadResponse Then
                result = HandleConvertLead(reqid)
            ElseIf TypeOf e.Result Is InitializeFromResponse Then
                result = HandleInitConvertLead(DirectCast(e.Result, InitializeFromResponse), reqid)
            ElseIf TypeOf e.Result Is UpdateResponse Then
                result = UpdatingID
            End If
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            result = ""
        End Try
        If result <> "ASYNC" Then RaiseResponse(result, reqid)
    End Sub

End Class
