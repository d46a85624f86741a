Option Strict Off
Option Explicit On
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgLine As System.Windows.Forms.Panel
    Friend WithEvents lblTemplateName As System.Windows.Forms.Label
    Friend WithEvents fraClient As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectClient As System.Windows.Forms.Label
    Friend WithEvents cboSelectClient As System.Windows.Forms.ComboBox
    Friend WithEvents Separator1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFax As System.Windows.Forms.TextBox
    Friend WithEvents txtContactPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblContactPhone As System.Windows.Forms.Label
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents fraContractInformation As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAgreementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents fraPreparedBy As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrepDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDatePrepared As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPrepByName As System.Windows.Forms.TextBox
    Friend WithEvents fraDistributionMethod As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents optMail As System.Windows.Forms.RadioButton
    Friend WithEvents optFax As System.Windows.Forms.RadioButton
    Friend WithEvents optCustomerPickup As System.Windows.Forms.RadioButton
    Friend WithEvents optEmail As System.Windows.Forms.RadioButton
    Friend WithEvents txtWizardType As System.Windows.Forms.TextBox
    Friend WithEvents txtClientID As System.Windows.Forms.TextBox

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.imgLine = New System.Windows.Forms.Panel
        Me.lblTemplateName = New System.Windows.Forms.Label
        Me.fraClient = New System.Windows.Forms.GroupBox
        Me.lblContactEmail = New System.Windows.Forms.Label
        Me.txtContactEmail = New System.Windows.Forms.TextBox
        Me.txtContactFax = New System.Windows.Forms.TextBox
        Me.txtContactPhone = New System.Windows.Forms.TextBox
        Me.txtContactName = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.lblContactPhone = New System.Windows.Forms.Label
        Me.lblContactName = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblZipCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.txtZipCode = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.Separator1 = New System.Windows.Forms.GroupBox
        Me.cboSelectClient = New System.Windows.Forms.ComboBox
        Me.lblSelectClient = New System.Windows.Forms.Label
        Me.fraContractInformation = New System.Windows.Forms.GroupBox
        Me.txtAgreementDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraPreparedBy = New System.Windows.Forms.GroupBox
        Me.txtPrepByName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPrepDate = New System.Windows.Forms.DateTimePicker
        Me.lblDatePrepared = New System.Windows.Forms.Label
        Me.fraDistributionMethod = New System.Windows.Forms.GroupBox
        Me.optCustomerPickup = New System.Windows.Forms.RadioButton
        Me.optEmail = New System.Windows.Forms.RadioButton
        Me.optFax = New System.Windows.Forms.RadioButton
        Me.optMail = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtWizardType = New System.Windows.Forms.TextBox
        Me.txtClientID = New System.Windows.Forms.TextBox
        Me.fraClient.SuspendLayout()
        Me.fraContractInformation.SuspendLayout()
        Me.fraPreparedBy.SuspendLayout()
        Me.fraDistributionMethod.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(142, 63)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'imgLine
        '
        Me.imgLine.BackColor = System.Drawing.Color.Navy
        Me.imgLine.Location = New System.Drawing.Point(152, 62)
        Me.imgLine.Name = "imgLine"
        Me.imgLine.Size = New System.Drawing.Size(408, 4)
        Me.imgLine.TabIndex = 2
        '
        'lblTemplateName
        '
        Me.lblTemplateName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemplateName.Location = New System.Drawing.Point(162, 32)
        Me.lblTemplateName.Name = "lblTemplateName"
        Me.lblTemplateName.Size = New System.Drawing.Size(304, 23)
        Me.lblTemplateName.TabIndex = 3
        Me.lblTemplateName.Text = "Supply and Services Agreement"
        '
        'fraClient
        '
        Me.fraClient.Controls.Add(Me.lblContactEmail)
        Me.fraClient.Controls.Add(Me.txtContactEmail)
        Me.fraClient.Controls.Add(Me.txtContactFax)
        Me.fraClient.Controls.Add(Me.txtContactPhone)
        Me.fraClient.Controls.Add(Me.txtContactName)
        Me.fraClient.Controls.Add(Me.lblFax)
        Me.fraClient.Controls.Add(Me.lblContactPhone)
        Me.fraClient.Controls.Add(Me.lblContactName)
        Me.fraClient.Controls.Add(Me.GroupBox1)
        Me.fraClient.Controls.Add(Me.lblZipCode)
        Me.fraClient.Controls.Add(Me.lblState)
        Me.fraClient.Controls.Add(Me.txtZipCode)
        Me.fraClient.Controls.Add(Me.txtState)
        Me.fraClient.Controls.Add(Me.txtCity)
        Me.fraClient.Controls.Add(Me.txtAddress)
        Me.fraClient.Controls.Add(Me.txtName)
        Me.fraClient.Controls.Add(Me.lblCity)
        Me.fraClient.Controls.Add(Me.lblAddress)
        Me.fraClient.Controls.Add(Me.lblCustomerName)
        Me.fraClient.Controls.Add(Me.Separator1)
        Me.fraClient.Controls.Add(Me.cboSelectClient)
        Me.fraClient.Controls.Add(Me.lblSelectClient)
        Me.fraClient.Location = New System.Drawing.Point(16, 88)
        Me.fraClient.Name = "fraClient"
        Me.fraClient.Size = New System.Drawing.Size(312, 264)
        Me.fraClient.TabIndex = 4
        Me.fraClient.TabStop = False
        Me.fraClient.Text = "Client Information"
        '
        'lblContactEmail
        '
        Me.lblContactEmail.Location = New System.Drawing.Point(12, 235)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(88, 16)
        Me.lblContactEmail.TabIndex = 22
        Me.lblContactEmail.Text = "Email:"
        Me.lblContactEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(108, 235)
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(189, 20)
        Me.txtContactEmail.TabIndex = 10
        Me.txtContactEmail.Text = ""
        '
        'txtContactFax
        '
        Me.txtContactFax.Location = New System.Drawing.Point(108, 211)
        Me.txtContactFax.Name = "txtContactFax"
        Me.txtContactFax.Size = New System.Drawing.Size(189, 20)
        Me.txtContactFax.TabIndex = 9
        Me.txtContactFax.Text = ""
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(108, 187)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(189, 20)
        Me.txtContactPhone.TabIndex = 8
        Me.txtContactPhone.Text = ""
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(108, 163)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(189, 20)
        Me.txtContactName.TabIndex = 7
        Me.txtContactName.Text = ""
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(12, 211)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(88, 16)
        Me.lblFax.TabIndex = 16
        Me.lblFax.Text = "Fax #:"
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblContactPhone
        '
        Me.lblContactPhone.Location = New System.Drawing.Point(12, 187)
        Me.lblContactPhone.Name = "lblContactPhone"
        Me.lblContactPhone.Size = New System.Drawing.Size(88, 16)
        Me.lblContactPhone.TabIndex = 15
        Me.lblContactPhone.Text = "Phone #:"
        Me.lblContactPhone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblContactName
        '
        Me.lblContactName.Location = New System.Drawing.Point(12, 163)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(88, 16)
        Me.lblContactName.TabIndex = 14
        Me.lblContactName.Text = "Contact Name:"
        Me.lblContactName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 154)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 3)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'lblZipCode
        '
        Me.lblZipCode.Location = New System.Drawing.Point(166, 131)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.Size = New System.Drawing.Size(56, 16)
        Me.lblZipCode.TabIndex = 12
        Me.lblZipCode.Text = "Zip Code:"
        Me.lblZipCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(16, 130)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(88, 16)
        Me.lblState.TabIndex = 11
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(227, 128)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(69, 20)
        Me.txtZipCode.TabIndex = 6
        Me.txtZipCode.Text = ""
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(107, 128)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(45, 20)
        Me.txtState.TabIndex = 5
        Me.txtState.Text = ""
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(107, 104)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(189, 20)
        Me.txtCity.TabIndex = 4
        Me.txtCity.Text = ""
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(107, 79)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(189, 20)
        Me.txtAddress.TabIndex = 3
        Me.txtAddress.Text = ""
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(107, 56)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(189, 20)
        Me.txtName.TabIndex = 2
        Me.txtName.Text = ""
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(16, 106)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(88, 16)
        Me.lblCity.TabIndex = 5
        Me.lblCity.Text = "City:"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(16, 82)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(88, 16)
        Me.lblAddress.TabIndex = 4
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Location = New System.Drawing.Point(16, 59)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(88, 16)
        Me.lblCustomerName.TabIndex = 3
        Me.lblCustomerName.Text = "Name:"
        Me.lblCustomerName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Separator1
        '
        Me.Separator1.Location = New System.Drawing.Point(16, 50)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(288, 3)
        Me.Separator1.TabIndex = 2
        Me.Separator1.TabStop = False
        '
        'cboSelectClient
        '
        Me.cboSelectClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectClient.Location = New System.Drawing.Point(107, 22)
        Me.cboSelectClient.Name = "cboSelectClient"
        Me.cboSelectClient.Size = New System.Drawing.Size(189, 21)
        Me.cboSelectClient.TabIndex = 1
        '
        'lblSelectClient
        '
        Me.lblSelectClient.Location = New System.Drawing.Point(16, 24)
        Me.lblSelectClient.Name = "lblSelectClient"
        Me.lblSelectClient.Size = New System.Drawing.Size(88, 16)
        Me.lblSelectClient.TabIndex = 0
        Me.lblSelectClient.Text = "Select Client:"
        Me.lblSelectClient.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraContractInformation
        '
        Me.fraContractInformation.Controls.Add(Me.txtAgreementDate)
        Me.fraContractInformation.Controls.Add(Me.Label1)
        Me.fraContractInformation.Location = New System.Drawing.Point(338, 88)
        Me.fraContractInformation.Name = "fraContractInformation"
        Me.fraContractInformation.Size = New System.Drawing.Size(214, 64)
        Me.fraContractInformation.TabIndex = 5
        Me.fraContractInformation.TabStop = False
        Me.fraContractInformation.Text = "Contract Information"
        '
        'txtAgreementDate
        '
        Me.txtAgreementDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtAgreementDate.Location = New System.Drawing.Point(112, 29)
        Me.txtAgreementDate.Name = "txtAgreementDate"
        Me.txtAgreementDate.Size = New System.Drawing.Size(88, 20)
        Me.txtAgreementDate.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Agreement Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraPreparedBy
        '
        Me.fraPreparedBy.Controls.Add(Me.txtPrepByName)
        Me.fraPreparedBy.Controls.Add(Me.Label3)
        Me.fraPreparedBy.Controls.Add(Me.txtPrepDate)
        Me.fraPreparedBy.Controls.Add(Me.lblDatePrepared)
        Me.fraPreparedBy.Location = New System.Drawing.Point(339, 162)
        Me.fraPreparedBy.Name = "fraPreparedBy"
        Me.fraPreparedBy.Size = New System.Drawing.Size(214, 94)
        Me.fraPreparedBy.TabIndex = 6
        Me.fraPreparedBy.TabStop = False
        Me.fraPreparedBy.Text = "Prepared By"
        '
        'txtPrepByName
        '
        Me.txtPrepByName.Location = New System.Drawing.Point(112, 28)
        Me.txtPrepByName.Name = "txtPrepByName"
        Me.txtPrepByName.Size = New System.Drawing.Size(88, 20)
        Me.txtPrepByName.TabIndex = 12
        Me.txtPrepByName.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "User Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPrepDate
        '
        Me.txtPrepDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtPrepDate.Location = New System.Drawing.Point(112, 56)
        Me.txtPrepDate.Name = "txtPrepDate"
        Me.txtPrepDate.Size = New System.Drawing.Size(88, 20)
        Me.txtPrepDate.TabIndex = 13
        '
        'lblDatePrepared
        '
        Me.lblDatePrepared.Location = New System.Drawing.Point(16, 56)
        Me.lblDatePrepared.Name = "lblDatePrepared"
        Me.lblDatePrepared.Size = New System.Drawing.Size(96, 16)
        Me.lblDatePrepared.TabIndex = 4
        Me.lblDatePrepared.Text = "Date Prepared:"
        Me.lblDatePrepared.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraDistributionMethod
        '
        Me.fraDistributionMethod.Controls.Add(Me.optCustomerPickup)
        Me.fraDistributionMethod.Controls.Add(Me.optEmail)
        Me.fraDistributionMethod.Controls.Add(Me.optFax)
        Me.fraDistributionMethod.Controls.Add(Me.optMail)
        Me.fraDistributionMethod.Location = New System.Drawing.Point(339, 262)
        Me.fraDistributionMethod.Name = "fraDistributionMethod"
        Me.fraDistributionMethod.Size = New System.Drawing.Size(213, 90)
        Me.fraDistributionMethod.TabIndex = 7
        Me.fraDistributionMethod.TabStop = False
        Me.fraDistributionMethod.Text = "Distribution Method"
        '
        'optCustomerPickup
        '
        Me.optCustomerPickup.Location = New System.Drawing.Point(82, 48)
        Me.optCustomerPickup.Name = "optCustomerPickup"
        Me.optCustomerPickup.Size = New System.Drawing.Size(110, 24)
        Me.optCustomerPickup.TabIndex = 3
        Me.optCustomerPickup.Text = "Customer Pickup"
        '
        'optEmail
        '
        Me.optEmail.Location = New System.Drawing.Point(82, 18)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.Size = New System.Drawing.Size(94, 24)
        Me.optEmail.TabIndex = 2
        Me.optEmail.Text = "Email"
        '
        'optFax
        '
        Me.optFax.Location = New System.Drawing.Point(19, 48)
        Me.optFax.Name = "optFax"
        Me.optFax.Size = New System.Drawing.Size(48, 24)
        Me.optFax.TabIndex = 1
        Me.optFax.Text = "Fax"
        '
        'optMail
        '
        Me.optMail.Checked = True
        Me.optMail.Location = New System.Drawing.Point(19, 18)
        Me.optMail.Name = "optMail"
        Me.optMail.Size = New System.Drawing.Size(48, 24)
        Me.optMail.TabIndex = 0
        Me.optMail.TabStop = True
        Me.optMail.Text = "Mail"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(397, 360)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 32)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&Ok"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(477, 360)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 32)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        '
        'txtWizardType
        '
        Me.txtWizardType.Location = New System.Drawing.Point(256, 368)
        Me.txtWizardType.Name = "txtWizardType"
        Me.txtWizardType.Size = New System.Drawing.Size(69, 20)
        Me.txtWizardType.TabIndex = 11
        Me.txtWizardType.Text = "New"
        Me.txtWizardType.Visible = False
        '
        'txtClientID
        '
        Me.txtClientID.Location = New System.Drawing.Point(136, 368)
        Me.txtClientID.Name = "txtClientID"
        Me.txtClientID.Size = New System.Drawing.Size(64, 20)
        Me.txtClientID.TabIndex = 10
        Me.txtClientID.Text = ""
        Me.txtClientID.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(568, 406)
        Me.Controls.Add(Me.txtWizardType)
        Me.Controls.Add(Me.txtClientID)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraDistributionMethod)
        Me.Controls.Add(Me.fraPreparedBy)
        Me.Controls.Add(Me.fraContractInformation)
        Me.Controls.Add(Me.fraClient)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.imgLine)
        Me.Controls.Add(Me.lblTemplateName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Galtaza Research Template Wizard"
        Me.fraClient.ResumeLayout(False)
        Me.fraContractInformation.ResumeLayout(False)
        Me.fraPreparedBy.ResumeLayout(False)
        Me.fraDistributionMethod.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
