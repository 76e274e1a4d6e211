''' <summary>
''' Abstract base for a CRM back end. Every operation takes a CRMParams bag and, except Login,
''' returns a string, while asynchronous results reach callers through the AsyncResponse event. The
''' constructor calls the overridden Init, so a subclass's setup runs before that subclass's own
''' field initializers and constructor body.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public MustInherit Class CRM
    Public LastException As Exception
    Public LastError As COMCRM.CRMError
    Public Event AsyncResponse(ByVal resp As String, ByVal RequestID As String)
    Public Sub New()
        Init()
    End Sub
    ''' <summary>
    ''' Only the declaring class can raise an event, so subclasses report asynchronous results
    ''' through this method.
    ''' </summary>
    Protected Sub RaiseResponse(ByVal resp As String, ByVal RequestID As String)
        RaiseEvent AsyncResponse(resp, RequestID)
    End Sub

    Public MustOverride Sub Init()

    Public MustOverride Function Login(ByVal LoginParams As CRMParams) As Boolean
    Public MustOverride Function Create(ByVal CreateParams As CRMParams) As String
    Public MustOverride Function Update(ByVal UpdateParams As CRMParams) As String
    Public MustOverride Function ConvertLead(ByVal ConvertParams As CRMParams) As String
    Public MustOverride Function AssignChat(ByVal ChatParams As CRMParams) As String
    Public MustOverride Function Retrieve(ByVal RetParams As CRMParams) As String
    Public MustOverride Function Find(ByVal FindParams As CRMParams) As String
    Public MustOverride Function Search(ByVal SearchParams As CRMParams) As String
    Public MustOverride Function AssignWebVisit(ByVal ChatParams As CRMParams) As String
    Public MustOverride Function ListEntities() As String
    Public MustOverride Function DescribeEntity(ByVal DescribeParams As CRMParams) As String


    Protected Function BoolToY(ByVal tf As Boolean) As String
        If tf Then
            Return "Y"
        Else
            Return "N"
        End If
    End Function

End Class
