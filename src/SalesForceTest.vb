' A Windows Forms harness for exercising a COMCRM object. The login handler builds a parameter
' block for Salesforce, a Salesforce sandbox or Dynamics, initialises the object and then enables
' the test tab. Each remaining button passes its input to a single COMCRM call and shows the
' result. Requests are newline-separated "Name:value" lines. The crm field stays Nothing until
' login runs, so every other handler relies on login having been clicked first, and asynchronous
' replies arrive through the Response event.
Imports LANRATIX.COMCRM
Public Class SalesForceTest
    ''' <summary>
    ''' WithEvents lets MessRetr handle Response, and assigning a new instance at login moves that
    ''' handling to the new object.
    ''' </summary>
    Private WithEvents crm As COMCRM
    Private Sub MessRetr(ByVal resp As String, ByVal id As String) Handles crm.Response
        ' An empty response counts as failure, and the detail is read from LastError rather than
        ' from the event arguments.
        If resp = "" Then
            MsgBox(crm.LastError, MsgBoxStyle.OkOnly, "Error")
        Else
            MsgBox(Now & ":  msgid:" & id & vbCrLf & resp)
        End If
        Exit Sub

    End Sub
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        ' A fresh COMCRM is created on every login, so state from any earlier session is dropped.
        crm = New COMCRM

        Dim crmType As COMCRM.CRMType
        Dim myParams As New System.Text.StringBuilder

        ' The combo text is compared exactly, so any text other than the two Salesforce entries
        ' falls into the Dynamics branch.
        If cboCRM.Text = "Salesforce" Then
            myParams.AppendLine("SecurityToken:")
            myParams.AppendLine("UserName:" & txtUser.Text)
            myParams.AppendLine("Password:" & txtPass.Text)
            crmType = COMCRM.CRMType.SalesForce
        ElseIf cboCRM.Text = "Salesforce Sandbox" Then
            myParams.AppendLine("SecurityToken:YOUR_SECURITY_TOKEN")
            myParams.AppendLine("UserName:integration@sandbox.example")
            myParams.AppendLine("Password:YOUR_PASSWORD")
            crmType = COMCRM.CRMType.SalesForceSandbox
        Else
            myParams.AppendLine("URL:" & txtURL.Text)
            myParams.AppendLine("Organization:" & txtOrg.Text)
            ' A blank user name selects on-premise Dynamics and sends no credentials; otherwise
            ' Dynamics4IF is chosen and the user name and password lines are appended.
            If txtUser.Text = "" Then
                crmType = COMCRM.CRMType.Dynamics4OnPremise
            Else
                crmType = COMCRM.CRMType.Dynamics4IF
                myParams.AppendLine("UserName:" & txtUser.Text)
                myParams.AppendLine("Password:" & txtPass.Text)
            End If
        End If
        ' For Dynamics with a blank user, the block reads "URL:<url>", CRLF, "Organization:TEST",
        ' CRLF.
        crm.Init(crmType, myParams.ToString)

        ' The test tab is enabled only after Init, because its handlers call crm.
        tbTest.Enabled = True
    End Sub


    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        Dim myParams As New System.Text.StringBuilder
        Dim retID As String
        myParams.AppendLine("LastName:" & txtLast.Text)
        myParams.AppendLine("Company:" & txtCompany.Text)
        myParams.AppendLine("FirstName:" & txtFirst.Text)
        myParams.AppendLine("Phone:" & txtPhone.Text)
        myParams.AppendLine("Email:" & txtEmail.Text)
        ' LeadSource and Type are fixed, so each submit creates a lead marked as coming from the
        ' web.
        myParams.AppendLine("LeadSource:Web")
        myParams.AppendLine("Type:Lead")
        retID = crm.Create(myParams.ToString)
        ' A non-empty return is taken as the new record id; an empty one means failure.
        If retID.Length > 0 Then
            txtResponse.Text = Now & ":  " & retID
        Else
            txtResponse.Text = "Error:" & crm.LastError
        End If
Exit Sub

    End Sub


    Private Sub cmdSubmitChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmitChat.Click
        Dim retID As String
        retID = crm.AssignChat(txtTestChat.Text)
        If retID.Length > 0 Then
            txtChatResponse.Text = retID
        Else
            txtChatResponse.Text = "Error:" & crm.LastError
        End If
        Exit Sub

    End Sub
   

    Private Sub cmdRetSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetSubmit.Click
        Dim myParams As New System.Text.StringBuilder
        Dim retData As String
        Dim arData() As String
        Dim iStr As String

        MsgBox(Now & " started request")
        lstRetData.Items.Clear()
        myParams.AppendLine("ID:" & txtRetID.Text)
        myParams.AppendLine("Type:" & txtRetType.Text)
        retData = crm.Retrieve(myParams.ToString)
        If retData.Length > 0 Then
            ' Each CRLF-separated line of the returned record becomes one list item.
            arData = Split(retData, vbCrLf)
            For Each iStr In arData
                lstRetData.Items.Add(iStr)
            Next
        Else
            ' Error text starting with "[0]" is reported as a missing record rather than as a raw
            ' error.
            If crm.LastError.StartsWith("[0]") Then
                lstRetData.Items.Add("Error:  No Record Found")
            Else
                lstRetData.Items.Add("Error:  " & crm.LastError)
            End If
        End If
        Exit Sub

    End Sub
   

    Private Sub cmdSubmitCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmitCreate.Click
        TextBox1.Text = crm.Create(txtCreate.Text)
        ' Both ItemNotFound and NoError are excluded, so only other error numbers raise a message
        ' box.
        If (crm.LastErrorNumber <> CRMError.ItemNotFound) And (crm.LastErrorNumber <> CRMError.NoError) Then
            MsgBox(crm.LastError, MsgBoxStyle.OkOnly, "Error")
        End If

    End Sub

    Private Sub cmdSubmitFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmitFind.Click
        txtFindResponse.Text = crm.Find(txtFind.Text)
        Exit Sub

    End Sub

    Private Sub cmdConvertSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvertSubmit.Click
        txtConvertResp.Text = crm.ConvertLead("id:" & txtConvertID.Text)
        Exit Sub

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        txtUpdateResp.Text = crm.Update(txtUpdate.Text)
        Exit Sub

    End Sub
 

    Private Sub btnSearchSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSubmit.Click
        txtSearchResponse.Text = crm.Search(txtSearch.Text, 1, 0)
        Exit Sub

    End Sub

    Private Sub cboCRM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCRM.SelectedIndexChanged
        ' Choosing Dynamics loads the URL from settings and clears the credentials, so login takes
        ' the on-premise path unless a user is typed. Other choices hide the URL and organization
        ' boxes and prefill the user name.
        If cboCRM.SelectedItem = "Dynamics" Then
            txtURL.Visible = True
            txtOrg.Visible = True
            txtURL.Text = My.MySettings.Default.DynamicsURL
            txtOrg.Text = "TEST"
            txtUser.Text = ""
            txtPass.Text = ""
        Else
            txtUser.Text = "tester@sample.example"
            txtURL.Visible = False
            txtOrg.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtEntityList.Text = crm.ListEntities
    End Sub

    Private Sub Describe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Describe.Click
        ' The type is sent as a single CRLF-terminated "Type:" line, matching the request format
        ' used elsewhere.
        txtDescribeRes.Text = crm.DescribeEntity("Type:" & txtDescribeType.Text & vbCrLf)
    End Sub
End Class
