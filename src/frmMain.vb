' Lets the user pick an active client from a combo box, fills the form's client fields from that
' client's record, and hides itself with txtWizardType set to "Ok" or "Cancel" for the caller to
' read. Load copies the ADODB recordset into a DataTable bound to the combo. Only after binding
' does it attach the change handler, so binding and clearing the selection load nothing. A changed
' selection may prompt before it overwrites fields that are already filled.
Option Strict Off
Option Explicit On
Imports System.data
Public Class frmMain
    Private mData As clsDAL = New clsDAL
    ''' <summary>
    ''' Set to True while the handler moves the combo back to the loaded client, so the change event
    ''' that this raises skips the overwrite prompt.
    ''' </summary>
    Private mAutoChange As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler
        Dim rstClients As ADODB.Recordset
        Dim dstActiveClients As DataSet
        Dim tblClients As DataTable
        Dim rowClient As DataRow
        Dim i As Integer

        'Get active clients and populate combobox
        rstClients = mData.GetActiveCustomerList
        dstActiveClients = New DataSet
        tblClients = dstActiveClients.Tables.Add("ActiveClients")
        ' Each column is added by name only, so it takes the DataTable default type of String.
        For i = 0 To rstClients.Fields.Count - 1
            tblClients.Columns.Add(rstClients.Fields(i).Name)
        Next
        Do While Not rstClients.EOF
            rowClient = tblClients.NewRow
            For i = 0 To rstClients.Fields.Count - 1
                rowClient(i) = rstClients.Fields(i).Value
            Next
            tblClients.Rows.Add(rowClient)
            rstClients.MoveNext()
        Loop

        cboSelectClient.DataSource = dstActiveClients.Tables("ActiveClients")
        cboSelectClient.DisplayMember = "CompanyName"
        cboSelectClient.ValueMember = "ClientID"
        cboSelectClient.SelectedIndex = -1

        mAutoChange = False
        txtPrepByName.Text = GetCurrentLoginName()

        ' Attached here rather than with Handles, so the DataSource and SelectedIndex changes
        ' above run before any handler exists.
        AddHandler cboSelectClient.SelectedValueChanged, AddressOf Me.cboSelectClient_Change

        rstClients = Nothing

        Exit Sub

ErrHandler:
        ' Any failure while loading ends the form as a cancel.
        cmdCancel.PerformClick()
    End Sub

    Private Sub cboSelectClient_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rstClient As ADODB.Recordset

        If txtClientID.Text = CType(cboSelectClient.SelectedValue, String) Then Exit Sub

        If txtClientID.Text <> "" And mAutoChange = False Then
            If MsgBox("Do you want to change the client information? This will overwrite the existing client information in this form.", MsgBoxStyle.OKCancel) = MsgBoxResult.Cancel Then
                mAutoChange = True
                cboSelectClient.SelectedValue = txtClientID.Text
                mAutoChange = False
                Exit Sub
            End If
        End If
        If cboSelectClient.Text <> "" Then
            rstClient = mData.GetCustomerRecord(CType(cboSelectClient.SelectedValue, String))
            ' If no record is found, the fields and txtClientID keep their earlier values.
            If rstClient.RecordCount > 0 Then
                txtClientID.Text = CType(cboSelectClient.SelectedValue, String)
                ' Appending "" turns DBNull into an empty string.
                txtName.Text = rstClient.Fields("CompanyName").Value & ""
                txtAddress.Text = rstClient.Fields("Address").Value & ""
                txtCity.Text = rstClient.Fields("City").Value & ""
                txtState.Text = rstClient.Fields("State").Value & ""
                txtZipCode.Text = rstClient.Fields("ZipCode").Value & ""
                txtContactName.Text = rstClient.Fields("ContactName").Value & ""
                txtContactPhone.Text = rstClient.Fields("Phone").Value & ""
                txtContactFax.Text = rstClient.Fields("Fax").Value & ""
                txtContactEmail.Text = rstClient.Fields("ContactEmail").Value & ""

                txtName.Focus()
                ' Enter now confirms through cmdOK.
                Me.AcceptButton = cmdOK
            End If
        End If
        rstClient = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtWizardType.Text = "Cancel"
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK is accepted only after a client has been loaded; otherwise the list is opened for a
        ' choice.
        If txtClientID.Text = "" Then
            MsgBox("Please select a customer from the list of customers.")
            cboSelectClient.Focus()
            cboSelectClient.DroppedDown = True
        Else
            txtWizardType.Text = "Ok"
            Me.Hide()
        End If
    End Sub

End Class
