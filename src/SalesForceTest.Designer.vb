<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Class SalesForceTest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.lblUser = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.cmdLogin = New System.Windows.Forms.Button
        Me.tbTest = New System.Windows.Forms.TabControl
        Me.CreateLead = New System.Windows.Forms.TabPage
        Me.txtResponse = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdSubmit = New System.Windows.Forms.Button
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLast = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFirst = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ConvertLead = New System.Windows.Forms.TabPage
        Me.txtConvertResp = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdConvertSubmit = New System.Windows.Forms.Button
        Me.txtConvertID = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CreateChatTask = New System.Windows.Forms.TabPage
        Me.txtTestChat = New System.Windows.Forms.TextBox
        Me.txtChatResponse = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdSubmitChat = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.CreateVisit = New System.Windows.Forms.TabPage
        Me.Retrieve = New System.Windows.Forms.TabPage
        Me.lstRetData = New System.Windows.Forms.ListBox
        Me.txtRetType = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmdRetSubmit = New System.Windows.Forms.Button
        Me.txtRetID = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmdSubmitCreate = New System.Windows.Forms.Button
        Me.txtCreate = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtFindResponse = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmdSubmitFind = New System.Windows.Forms.Button
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtUpdateResp = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.txtUpdate = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtSearchResponse = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btnSearchSubmit = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtEntityList = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.txtDescribeRes = New System.Windows.Forms.TextBox
        Me.txtDescribeType = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Describe = New System.Windows.Forms.Button
        Me.cboCRM = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtOrg = New System.Windows.Forms.TextBox
        Me.tbTest.SuspendLayout()
        Me.CreateLead.SuspendLayout()
        Me.ConvertLead.SuspendLayout()
        Me.CreateChatTask.SuspendLayout()
        Me.Retrieve.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(51, 41)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(203, 20)
        Me.txtUser.TabIndex = 0
        Me.txtUser.Text = "tester@sample.example"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(16, 44)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(29, 13)
        Me.lblUser.TabIndex = 1
        Me.lblUser.Text = "User"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(260, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Password"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(319, 41)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.Size = New System.Drawing.Size(182, 20)
        Me.txtPass.TabIndex = 3
        Me.txtPass.UseSystemPasswordChar = True
        '
        'cmdLogin
        '
        Me.cmdLogin.Location = New System.Drawing.Point(19, 114)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(99, 30)
        Me.cmdLogin.TabIndex = 4
        Me.cmdLogin.Text = "Login"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'tbTest
        '
        Me.tbTest.Controls.Add(Me.CreateLead)
        Me.tbTest.Controls.Add(Me.ConvertLead)
        Me.tbTest.Controls.Add(Me.CreateChatTask)
        Me.tbTest.Controls.Add(Me.CreateVisit)
        Me.tbTest.Controls.Add(Me.Retrieve)
        Me.tbTest.Controls.Add(Me.TabPage1)
        Me.tbTest.Controls.Add(Me.TabPage2)
        Me.tbTest.Controls.Add(Me.TabPage3)
        Me.tbTest.Controls.Add(Me.TabPage4)
        Me.tbTest.Controls.Add(Me.TabPage5)
        Me.tbTest.Controls.Add(Me.TabPage6)
        Me.tbTest.Enabled = False
        Me.tbTest.Location = New System.Drawing.Point(15, 150)
        Me.tbTest.Name = "tbTest"
        Me.tbTest.SelectedIndex = 0
        Me.tbTest.Size = New System.Drawing.Size(623, 377)
        Me.tbTest.TabIndex = 5
        '
        'CreateLead
        '
        Me.CreateLead.Controls.Add(Me.txtResponse)
        Me.CreateLead.Controls.Add(Me.Label7)
        Me.CreateLead.Controls.Add(Me.cmdSubmit)
        Me.CreateLead.Controls.Add(Me.txtPhone)
        Me.CreateLead.Controls.Add(Me.Label6)
        Me.CreateLead.Controls.Add(Me.txtEmail)
        Me.CreateLead.Controls.Add(Me.Label5)
        Me.CreateLead.Controls.Add(Me.txtCompany)
        Me.CreateLead.Controls.Add(Me.Label4)
        Me.CreateLead.Controls.Add(Me.txtLast)
        Me.CreateLead.Controls.Add(Me.Label3)
        Me.CreateLead.Controls.Add(Me.txtFirst)
        Me.CreateLead.Controls.Add(Me.Label2)
        Me.CreateLead.Location = New System.Drawing.Point(4, 22)
        Me.CreateLead.Name = "CreateLead"
        Me.CreateLead.Padding = New System.Windows.Forms.Padding(3)
        Me.CreateLead.Size = New System.Drawing.Size(615, 351)
        Me.CreateLead.TabIndex = 0
        Me.CreateLead.Text = "Create Lead"
        Me.CreateLead.UseVisualStyleBackColor = True
        '
        'txtResponse
        '
        Me.txtResponse.Location = New System.Drawing.Point(103, 172)
        Me.txtResponse.Multiline = True
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.Size = New System.Drawing.Size(365, 154)
        Me.txtResponse.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Response:"
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(100, 140)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(121, 23)
        Me.cmdSubmit.TabIndex = 10
        Me.cmdSubmit.Text = "Submit"
        Me.cmdSubmit.UseVisualStyleBackColor = True
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(100, 113)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(121, 20)
        Me.txtPhone.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Phone Number:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(100, 87)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(121, 20)
        Me.txtEmail.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Email:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(100, 61)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(121, 20)
        Me.txtCompany.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Company Name:"
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(100, 35)
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(121, 20)
        Me.txtLast.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Last Name:"
        '
        'txtFirst
        '
        Me.txtFirst.Location = New System.Drawing.Point(100, 9)
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(121, 20)
        Me.txtFirst.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "First Name:"
        '
        'ConvertLead
        '
        Me.ConvertLead.Controls.Add(Me.txtConvertResp)
        Me.ConvertLead.Controls.Add(Me.Label12)
        Me.ConvertLead.Controls.Add(Me.cmdConvertSubmit)
        Me.ConvertLead.Controls.Add(Me.txtConvertID)
        Me.ConvertLead.Controls.Add(Me.Label9)
        Me.ConvertLead.Location = New System.Drawing.Point(4, 22)
        Me.ConvertLead.Name = "ConvertLead"
        Me.ConvertLead.Size = New System.Drawing.Size(615, 351)
        Me.ConvertLead.TabIndex = 2
        Me.ConvertLead.Text = "Convert Lead"
        Me.ConvertLead.UseVisualStyleBackColor = True
        '
        'txtConvertResp
        '
        Me.txtConvertResp.Location = New System.Drawing.Point(95, 71)
        Me.txtConvertResp.Multiline = True
        Me.txtConvertResp.Name = "txtConvertResp"
        Me.txtConvertResp.Size = New System.Drawing.Size(365, 154)
        Me.txtConvertResp.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 71)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Response:"
        '
        'cmdConvertSubmit
        '
        Me.cmdConvertSubmit.Location = New System.Drawing.Point(92, 39)
        Me.cmdConvertSubmit.Name = "cmdConvertSubmit"
        Me.cmdConvertSubmit.Size = New System.Drawing.Size(121, 23)
        Me.cmdConvertSubmit.TabIndex = 13
        Me.cmdConvertSubmit.Text = "Submit"
        Me.cmdConvertSubmit.UseVisualStyleBackColor = True
        '
        'txtConvertID
        '
        Me.txtConvertID.Location = New System.Drawing.Point(95, 10)
        Me.txtConvertID.Name = "txtConvertID"
        Me.txtConvertID.Size = New System.Drawing.Size(232, 20)
        Me.txtConvertID.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Lead ID:"
        '
        'CreateChatTask
        '
        Me.CreateChatTask.Controls.Add(Me.txtTestChat)
        Me.CreateChatTask.Controls.Add(Me.txtChatResponse)
        Me.CreateChatTask.Controls.Add(Me.Label8)
        Me.CreateChatTask.Controls.Add(Me.cmdSubmitChat)
        Me.CreateChatTask.Controls.Add(Me.Label13)
        Me.CreateChatTask.Location = New System.Drawing.Point(4, 22)
        Me.CreateChatTask.Name = "CreateChatTask"
        Me.CreateChatTask.Padding = New System.Windows.Forms.Padding(3)
        Me.CreateChatTask.Size = New System.Drawing.Size(615, 351)
        Me.CreateChatTask.TabIndex = 1
        Me.CreateChatTask.Text = "Create Chat Task"
        Me.CreateChatTask.UseVisualStyleBackColor = True
        '
        'txtTestChat
        '
        Me.txtTestChat.Location = New System.Drawing.Point(103, 11)
        Me.txtTestChat.Multiline = True
        Me.txtTestChat.Name = "txtTestChat"
        Me.txtTestChat.Size = New System.Drawing.Size(365, 122)
        Me.txtTestChat.TabIndex = 26
        '
        'txtChatResponse
        '
        Me.txtChatResponse.Location = New System.Drawing.Point(103, 171)
        Me.txtChatResponse.Multiline = True
        Me.txtChatResponse.Name = "txtChatResponse"
        Me.txtChatResponse.Size = New System.Drawing.Size(365, 154)
        Me.txtChatResponse.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Response:"
        '
        'cmdSubmitChat
        '
        Me.cmdSubmitChat.Location = New System.Drawing.Point(100, 139)
        Me.cmdSubmitChat.Name = "cmdSubmitChat"
        Me.cmdSubmitChat.Size = New System.Drawing.Size(121, 23)
        Me.cmdSubmitChat.TabIndex = 23
        Me.cmdSubmitChat.Text = "Submit"
        Me.cmdSubmitChat.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Test Text:"
        '
        'CreateVisit
        '
        Me.CreateVisit.Location = New System.Drawing.Point(4, 22)
        Me.CreateVisit.Name = "CreateVisit"
        Me.CreateVisit.Padding = New System.Windows.Forms.Padding(3)
        Me.CreateVisit.Size = New System.Drawing.Size(615, 351)
        Me.CreateVisit.TabIndex = 4
        Me.CreateVisit.Text = "Create Visit"
        Me.CreateVisit.UseVisualStyleBackColor = True
        '
        'Retrieve
        '
        Me.Retrieve.Controls.Add(Me.lstRetData)
        Me.Retrieve.Controls.Add(Me.txtRetType)
        Me.Retrieve.Controls.Add(Me.Label15)
        Me.Retrieve.Controls.Add(Me.cmdRetSubmit)
        Me.Retrieve.Controls.Add(Me.txtRetID)
        Me.Retrieve.Controls.Add(Me.Label14)
        Me.Retrieve.Location = New System.Drawing.Point(4, 22)
        Me.Retrieve.Name = "Retrieve"
        Me.Retrieve.Size = New System.Drawing.Size(615, 351)
        Me.Retrieve.TabIndex = 3
        Me.Retrieve.Text = "Retrieve"
        Me.Retrieve.UseVisualStyleBackColor = True
        '
        'lstRetData
        '
        Me.lstRetData.FormattingEnabled = True
        Me.lstRetData.Location = New System.Drawing.Point(8, 91)
        Me.lstRetData.Name = "lstRetData"
        Me.lstRetData.Size = New System.Drawing.Size(463, 238)
        Me.lstRetData.TabIndex = 19
        '
        'txtRetType
        '
        Me.txtRetType.Location = New System.Drawing.Point(96, 36)
        Me.txtRetType.Name = "txtRetType"
        Me.txtRetType.Size = New System.Drawing.Size(232, 20)
        Me.txtRetType.TabIndex = 18
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Type:"
        '
        'cmdRetSubmit
        '
        Me.cmdRetSubmit.Location = New System.Drawing.Point(96, 62)
        Me.cmdRetSubmit.Name = "cmdRetSubmit"
        Me.cmdRetSubmit.Size = New System.Drawing.Size(121, 23)
        Me.cmdRetSubmit.TabIndex = 16
        Me.cmdRetSubmit.Text = "Submit"
        Me.cmdRetSubmit.UseVisualStyleBackColor = True
        '
        'txtRetID
        '
        Me.txtRetID.Location = New System.Drawing.Point(96, 10)
        Me.txtRetID.Name = "txtRetID"
        Me.txtRetID.Size = New System.Drawing.Size(232, 20)
        Me.txtRetID.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "ID:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.cmdSubmitCreate)
        Me.TabPage1.Controls.Add(Me.txtCreate)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(615, 351)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Create"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(103, 171)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(365, 154)
        Me.TextBox1.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 171)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "Response:"
        '
        'cmdSubmitCreate
        '
        Me.cmdSubmitCreate.Location = New System.Drawing.Point(100, 139)
        Me.cmdSubmitCreate.Name = "cmdSubmitCreate"
        Me.cmdSubmitCreate.Size = New System.Drawing.Size(121, 23)
        Me.cmdSubmitCreate.TabIndex = 23
        Me.cmdSubmitCreate.Text = "Submit"
        Me.cmdSubmitCreate.UseVisualStyleBackColor = True
        '
        'txtCreate
        '
        Me.txtCreate.Location = New System.Drawing.Point(100, 8)
        Me.txtCreate.MaxLength = 50000000
        Me.txtCreate.Multiline = True
        Me.txtCreate.Name = "txtCreate"
        Me.txtCreate.Size = New System.Drawing.Size(368, 125)
        Me.txtCreate.TabIndex = 14
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Create Text:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtFindResponse)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.cmdSubmitFind)
        Me.TabPage2.Controls.Add(Me.txtFind)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(615, 351)
        Me.TabPage2.TabIndex = 6
        Me.TabPage2.Text = "Find"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtFindResponse
        '
        Me.txtFindResponse.Location = New System.Drawing.Point(103, 171)
        Me.txtFindResponse.Multiline = True
        Me.txtFindResponse.Name = "txtFindResponse"
        Me.txtFindResponse.Size = New System.Drawing.Size(365, 154)
        Me.txtFindResponse.TabIndex = 30
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 171)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Response:"
        '
        'cmdSubmitFind
        '
        Me.cmdSubmitFind.Location = New System.Drawing.Point(100, 139)
        Me.cmdSubmitFind.Name = "cmdSubmitFind"
        Me.cmdSubmitFind.Size = New System.Drawing.Size(121, 23)
        Me.cmdSubmitFind.TabIndex = 28
        Me.cmdSubmitFind.Text = "Submit"
        Me.cmdSubmitFind.UseVisualStyleBackColor = True
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(100, 8)
        Me.txtFind.Multiline = True
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(368, 125)
        Me.txtFind.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(54, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Find Text:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtUpdateResp)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.cmdUpdate)
        Me.TabPage3.Controls.Add(Me.txtUpdate)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(615, 351)
        Me.TabPage3.TabIndex = 7
        Me.TabPage3.Text = "Update"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtUpdateResp
        '
        Me.txtUpdateResp.Location = New System.Drawing.Point(103, 171)
        Me.txtUpdateResp.Multiline = True
        Me.txtUpdateResp.Name = "txtUpdateResp"
        Me.txtUpdateResp.Size = New System.Drawing.Size(365, 154)
        Me.txtUpdateResp.TabIndex = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 171)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "Response:"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(100, 139)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(121, 23)
        Me.cmdUpdate.TabIndex = 28
        Me.cmdUpdate.Text = "Submit"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'txtUpdate
        '
        Me.txtUpdate.Location = New System.Drawing.Point(100, 8)
        Me.txtUpdate.Multiline = True
        Me.txtUpdate.Name = "txtUpdate"
        Me.txtUpdate.Size = New System.Drawing.Size(368, 125)
        Me.txtUpdate.TabIndex = 27
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 13)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "Update Text:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtSearchResponse)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.btnSearchSubmit)
        Me.TabPage4.Controls.Add(Me.txtSearch)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(615, 351)
        Me.TabPage4.TabIndex = 8
        Me.TabPage4.Text = "Search"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtSearchResponse
        '
        Me.txtSearchResponse.Location = New System.Drawing.Point(103, 171)
        Me.txtSearchResponse.Multiline = True
        Me.txtSearchResponse.Name = "txtSearchResponse"
        Me.txtSearchResponse.Size = New System.Drawing.Size(365, 154)
        Me.txtSearchResponse.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 171)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "Response:"
        '
        'btnSearchSubmit
        '
        Me.btnSearchSubmit.Location = New System.Drawing.Point(100, 139)
        Me.btnSearchSubmit.Name = "btnSearchSubmit"
        Me.btnSearchSubmit.Size = New System.Drawing.Size(121, 23)
        Me.btnSearchSubmit.TabIndex = 33
        Me.btnSearchSubmit.Text = "Submit"
        Me.btnSearchSubmit.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(100, 8)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(368, 125)
        Me.txtSearch.TabIndex = 32
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(68, 13)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Search Text:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtEntityList)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Button1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(615, 351)
        Me.TabPage5.TabIndex = 9
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtEntityList
        '
        Me.txtEntityList.Location = New System.Drawing.Point(107, 35)
        Me.txtEntityList.Multiline = True
        Me.txtEntityList.Name = "txtEntityList"
        Me.txtEntityList.Size = New System.Drawing.Size(502, 297)
        Me.txtEntityList.TabIndex = 40
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 178)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Response:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(107, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 23)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "List"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.txtDescribeRes)
        Me.TabPage6.Controls.Add(Me.txtDescribeType)
        Me.TabPage6.Controls.Add(Me.Label28)
        Me.TabPage6.Controls.Add(Me.Describe)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(615, 351)
        Me.TabPage6.TabIndex = 10
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'txtDescribeRes
        '
        Me.txtDescribeRes.Location = New System.Drawing.Point(19, 66)
        Me.txtDescribeRes.Multiline = True
        Me.txtDescribeRes.Name = "txtDescribeRes"
        Me.txtDescribeRes.Size = New System.Drawing.Size(590, 258)
        Me.txtDescribeRes.TabIndex = 41
        '
        'txtDescribeType
        '
        Me.txtDescribeType.Location = New System.Drawing.Point(107, 11)
        Me.txtDescribeType.Name = "txtDescribeType"
        Me.txtDescribeType.Size = New System.Drawing.Size(232, 20)
        Me.txtDescribeType.TabIndex = 22
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 14)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 13)
        Me.Label28.TabIndex = 21
        Me.Label28.Text = "Type:"
        '
        'Describe
        '
        Me.Describe.Location = New System.Drawing.Point(107, 37)
        Me.Describe.Name = "Describe"
        Me.Describe.Size = New System.Drawing.Size(121, 23)
        Me.Describe.TabIndex = 20
        Me.Describe.Text = "Describe"
        Me.Describe.UseVisualStyleBackColor = True
        '
        'cboCRM
        '
        Me.cboCRM.FormattingEnabled = True
        Me.cboCRM.Items.AddRange(New Object() {"Dynamics", "Salesforce", "Salesforce Sandbox"})
        Me.cboCRM.Location = New System.Drawing.Point(51, 13)
        Me.cboCRM.Name = "cboCRM"
        Me.cboCRM.Size = New System.Drawing.Size(203, 21)
        Me.cboCRM.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "CRM"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 73)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "URL"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(51, 70)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(203, 20)
        Me.txtURL.TabIndex = 9
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(260, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(24, 13)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Org"
        '
        'txtOrg
        '
        Me.txtOrg.Location = New System.Drawing.Point(319, 70)
        Me.txtOrg.Name = "txtOrg"
        Me.txtOrg.Size = New System.Drawing.Size(182, 20)
        Me.txtOrg.TabIndex = 11
        '
        'SalesForceTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 527)
        Me.Controls.Add(Me.txtOrg)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.cboCRM)
        Me.Controls.Add(Me.tbTest)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtUser)
        Me.Name = "SalesForceTest"
        Me.Text = "SalesForceTest"
        Me.tbTest.ResumeLayout(False)
        Me.CreateLead.ResumeLayout(False)
        Me.CreateLead.PerformLayout()
        Me.ConvertLead.ResumeLayout(False)
        Me.ConvertLead.PerformLayout()
        Me.CreateChatTask.ResumeLayout(False)
        Me.CreateChatTask.PerformLayout()
        Me.Retrieve.ResumeLayout(False)
        Me.Retrieve.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents tbTest As System.Windows.Forms.TabControl
    Friend WithEvents CreateLead As System.Windows.Forms.TabPage
    Friend WithEvents CreateChatTask As System.Windows.Forms.TabPage
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLast As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFirst As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdSubmit As System.Windows.Forms.Button
    Friend WithEvents txtChatResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSubmitChat As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ConvertLead As System.Windows.Forms.TabPage
    Friend WithEvents txtConvertID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtConvertResp As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdConvertSubmit As System.Windows.Forms.Button
    Friend WithEvents Retrieve As System.Windows.Forms.TabPage
    Friend WithEvents lstRetData As System.Windows.Forms.ListBox
    Friend WithEvents txtRetType As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdRetSubmit As System.Windows.Forms.Button
    Friend WithEvents txtRetID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CreateVisit As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdSubmitCreate As System.Windows.Forms.Button
    Friend WithEvents txtCreate As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtFindResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdSubmitFind As System.Windows.Forms.Button
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtUpdateResp As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents txtUpdate As System.Windows.Forms.TextBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtSearchResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnSearchSubmit As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboCRM As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtOrg As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtEntityList As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtDescribeRes As System.Windows.Forms.TextBox
    Friend WithEvents txtDescribeType As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Describe As System.Windows.Forms.Button
    Friend WithEvents txtTestChat As System.Windows.Forms.TextBox
End Class
