Imports System.Collections.Concurrent

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One COMCRM as a COM caller makes and holds it: calls that answer "ASYNC" are waited for on the Response
''' event, as the form's MessRetr receives them.
''' </summary>
Public Class Session
    Public ReadOnly Crm As COMCRM = CreateObject("LANRATIX.COMCRM")
    Private ReadOnly answers As New BlockingCollection(Of String)

    Public Sub New()
        AddHandler Crm.Response, Sub(resp As String, id As String) answers.Add(resp)
    End Sub

    ''' <summary>The Response that follows a call which answered "ASYNC".</summary>
    Public Function Answer(ByVal started As String) As String
        Assert.True(started = "ASYNC", "call answered '" & started & "': " & Crm.LastError)
        Dim resp As String = Nothing
        Assert.True(answers.TryTake(resp, 30000), "no Response event")
        Return resp
    End Function

    ''' <summary>"Key:Value" lines, one per pair, as the form builds them.</summary>
    Public Shared Function Params(ByVal ParamArray lines() As String) As String
        Return String.Join(vbCrLf, lines)
    End Function

    ''' <summary>The lines of an answer, whichever line end it uses.</summary>
    Public Shared Function Lines(ByVal answer As String) As String()
        Return answer.Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>A value no other test uses, since the stores outlive each test.</summary>
    Public Shared Function Unique(ByVal prefix As String) As String
        Return prefix & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function
End Class
