Imports System.Windows.Forms

''' <summary>
''' The window SalesForceTest, under a display (Xvfb): its boxes build the "Key:Value" lines that
''' COMCRM takes, and each answer comes up in a message box, captioned "Error" for a failure.
''' </summary>
Public Class WindowTests
    Private ReadOnly form As New SalesForceTest

    Private Function Box(ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Clicks a button, on its tab as a person would.</summary>
    Private Sub Click(ByVal button As String)
        If TypeOf Box(button).Parent Is TabPage Then DirectCast(Box("tbTest"), TabControl).SelectedTab = Box(button).Parent
        DirectCast(Box(button), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' The caption of the next message box, which is then closed. A box may be modal on this
    ''' thread, so another thread looks for it while this one keeps pumping.
    ''' </summary>
    Private Function MessageCaption() As String
        Dim caption As String = "no message box"
        Dim watcher As New Threading.Thread(
            Sub()
                For i As Integer = 1 To 300
                    Threading.Thread.Sleep(100)
                    Try
                        For Each shown As Form In Application.OpenForms
                            If shown IsNot form AndAlso shown.Visible Then
                                caption = shown.Text
                                shown.BeginInvoke(New MethodInvoker(AddressOf shown.Close))
                                While shown.Visible
                                    Threading.Thread.Sleep(20)
                                End While
                                Exit Sub
                            End If
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                Next
            End Sub)
        watcher.Start()
        While watcher.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Application.DoEvents()
        Return caption
    End Function

    <Fact> Public Sub Window_LogsInThenCreatesAndFindsALead()
        form.Show()
        Box("cboCRM").Text = "Dynamics"
        Box("txtURL").Text = "http://127.0.0.1"
        Box("txtOrg").Text = "TEST"
        Box("txtUser").Text = ""
        Click("cmdLogin")
        Assert.NotEqual("Error", MessageCaption())
        Assert.True(Box("tbTest").Enabled)

        Dim last As String = Session.Unique("Win")
        Box("txtFirst").Text = "Ann"
        Box("txtLast").Text = last
        Box("txtCompany").Text = "Acme"
        Click("cmdSubmit")
        Assert.EndsWith("ASYNC", Box("txtResponse").Text)
        Assert.NotEqual("Error", MessageCaption())

        Box("txtFind").Text = "Type:lead" & vbCrLf & "lastname:" & last
        Click("cmdSubmitFind")
        Assert.Equal("ASYNC", Box("txtFindResponse").Text)
        Assert.NotEqual("Error", MessageCaption())

        Box("txtFind").Text = "Type:lead" & vbCrLf & "lastname:" & Session.Unique("None")
        Click("cmdSubmitFind")
        Assert.Equal("Error", MessageCaption())
        form.Close()
    End Sub
End Class
