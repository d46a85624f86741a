Imports System.Windows.Forms
Imports Xunit

' Edit Info (the wizard and the client tracking database) and Finalize.
Public Class WizardTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no contracts, two
    ''' active clients and one inactive client.
    ''' </summary>
    Public Sub New()
        WordSession.ResetClients()
    End Sub

    ''' <summary>
    ''' Sets the client combo's text by company name rather than by index. Whatever the wizard does
    ''' in response to that text change loads the client's details.
    ''' </summary>
    Private Shared Function Choose(ByVal CompanyName As String) As Action(Of Form)
        Return Sub(f) WordSession.Find(Of ComboBox)(f, "cboSelectClient").Text = CompanyName
    End Function

    ''' <summary>
    ''' Presses the wizard's OK button from inside a queued answer.
    ''' </summary>
    Private Shared ReadOnly ClickOk As Action(Of Form) = Sub(f) WordSession.Find(Of Button)(f, "cmdOK").PerformClick()

    <Fact>
    Public Sub EditInfo_Ok_WritesClientAndWizardValuesToDocument()
        ' These values are captured inside the answer, because the wizard's controls can only be
        ' read while it is open.
        Dim clients As String() = Nothing
        Dim prepBy As String = Nothing
        Using s As New WordSession
            ' Variables from an earlier Edit Info are all replaced.
            s.Doc.Variables.Add("Status", "Final")
            s.Doc.Variables.Add("ClientID", "0")
            s.Perform("click Edit Info", Sub(f)
                                             clients = WordSession.Find(Of ComboBox)(f, "cboSelectClient").Items.Cast(Of Data.DataRowView)().Select(Function(r) CStr(r("CompanyName"))).ToArray()
                                             Choose("Contoso Pharmaceuticals")(f)
                                             prepBy = WordSession.Find(Of TextBox)(f, "txtPrepByName").Text
                                             WordSession.Find(Of RadioButton)(f, "optCustomerPickup").Checked = True
                                             ClickOk(f)
                                         End Sub)
            ' Only active clients are listed, in name order: "Old Client" is missing, and Alpine
            ' comes before Contoso.
            Assert.Equal({"Alpine Labs", "Contoso Pharmaceuticals"}, clients)
            Assert.Equal(Environment.UserName, prepBy)
            Assert.Equal("Incomplete", s.Variable("Status"))
            Assert.Equal(WordSession.ClientID("Contoso Pharmaceuticals"), s.Variable("ClientID"))
            ' Contoso's Fax is NULL in the database and is expected as a single space in the
            ' variable.
            Assert.Equal({"Contoso Pharmaceuticals", "1 Main St", "Springfield", "IL", "62701", "Ann Lee", "555-0100", " ", "ann@contoso.test"},
                         {"CompanyName", "Address", "City", "State", "ZipCode", "ContactName", "Phone", "Fax", "ContactEmail"}.Select(AddressOf s.Variable))
            Assert.Equal(Date.Today.ToShortDateString(), s.Variable("AgreementDate"))
            Assert.Equal(prepBy, s.Variable("PrepByName"))
            Assert.Equal(Date.Today.ToShortDateString(), s.Variable("PrepDate"))
            ' The wizard's Customer Pickup choice is copied to the document's option controls,
            ' clearing optMail, and also writes the office-only note.
            Assert.True(s.Customization.FindControl("optCustomerPickup").Value)
            Assert.False(s.Customization.FindControl("optMail").Value)
            Assert.Equal("Upon completion, send this document to the front desk for customer pickup.", s.Doc.Bookmarks.Item("xTemplateOfficeOnly").Range.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditInfo_AsksBeforeOverwritingAndCancelLeavesDocument()
        Dim shown As String = Nothing
        Using s As New WordSession
            ' The answers are used in dialog order. The first answers the wizard; its first OK,
            ' with no client chosen, raises the "select a customer" box, which the second answer
            ' closes with OK. Choosing Alpine after Contoso's name was edited asks before
            ' overwriting; the third answer cancels that, so the edited name stays. The wizard
            ' itself is recorded as "frmMain".
            s.Perform("click Edit Info", Sub(f)
                                             ClickOk(f)
                                             Choose("Contoso Pharmaceuticals")(f)
                                             WordSession.Find(Of TextBox)(f, "txtName").Text = "Contoso Pharma (edited)"
                                             Choose("Alpine Labs")(f)
                                             shown = WordSession.Find(Of TextBox)(f, "txtName").Text
                                             WordSession.Find(Of Button)(f, "cmdCancel").PerformClick()
                                         End Sub,
                                         Sub(f) f.DialogResult = DialogResult.OK,
                                         Sub(f) f.DialogResult = DialogResult.Cancel)
            Assert.Equal({"frmMain", "Please select a customer from the list of customers.",
                          "Do you want to change the client information? This will overwrite the existing client information in this form."}, s.Dialogs)
            Assert.Equal("Contoso Pharma (edited)", shown)
            ' Cancelling the wizard writes no variables and leaves the default Mail option
            ' checked.
            Assert.Equal(0, s.Doc.Variables.Count)
            Assert.True(s.Customization.FindControl("optMail").Value)
        End Using
    End Sub

    <Fact>
    Public Sub EditInfo_DatabaseUnreachable_ShowsMessageAndCancels()
        ' Points the server setting at an unreachable socket so the connection fails. The Finally
        ' block clears it so later tests can reach the database.
        Environment.SetEnvironmentVariable("ADODB_SERVER", "Server=/nonexistent/mysqld.sock;Protocol=Unix;User ID=nobody")
        Try
            Using s As New WordSession
                s.Perform("click Edit Info")
                ' Only the message appears; the wizard form never opens.
                Assert.Equal({"A connection to the Client Tracking database could not be established. Please contact your administrator."}, s.Dialogs)
                Assert.Equal(0, s.Doc.Variables.Count)
            End Using
        Finally
            Environment.SetEnvironmentVariable("ADODB_SERVER", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub Finalize_PostsContractAndShowsItsNumber()
        Using s As New WordSession
            ' Edit Info must run first so the document holds a ClientID for Finalize to post.
            s.Perform("click Edit Info", Sub(f)
                                             Choose("Alpine Labs")(f)
                                             ClickOk(f)
                                         End Sub)
            s.Perform("click Finalize")
            Dim contract = WordSession.Sql("SELECT ContractID, ClientID, AgreementDate, NetworkPath FROM tblContracts")
            Assert.Equal(1, contract.RecordCount)
            Assert.Equal("This contract has been posted to the client tracking database as contract number " & contract.Fields("ContractID").Value & ".", s.Dialogs.Last())
            ' Fields 1 to 3 are compared as strings with the client's ID, today's short date and
            ' the document's full path.
            Assert.Equal({WordSession.ClientID("Alpine Labs"), Date.Today.ToShortDateString(), s.Doc.FullName}, {1, 2, 3}.Select(Function(i) CStr(contract.Fields(i).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub Finalize_WhenInsertFails_ReportsFailure()
        Using s As New WordSession
            s.Perform("click Edit Info", Sub(f)
                                             Choose("Alpine Labs")(f)
                                             ClickOk(f)
                                         End Sub)
            ' Removing the client after Edit Info leaves the document's ClientID matching no
            ' client row. The test expects the post to fail and no contract row to be written.
            WordSession.Sql("DELETE FROM tblClients WHERE CompanyName = ?", "Alpine Labs")
            s.Perform("click Finalize")
            Assert.Equal("This contract could not be posted to the client tracking database. Please contact your administrator.", s.Dialogs.Last())
            Assert.Equal(0, WordSession.Sql("SELECT * FROM tblContracts").RecordCount)
        End Using
    End Sub

End Class
