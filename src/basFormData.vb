Module basFormData

    Private Function FixNullStringDocVariables(ByVal ValueToFix As String) As String
        'Word document fields do not maintain the overtype functionality unless some text is there.
        'if a String document variable is blank, then the form input function does not appear.
        'if it contains at least one space, the overtype functionality appears and the text to replace
        'is highlighted (our preferred user experience).
        If ValueToFix = "" Then
            ' An empty value becomes one space. Any other value, including one that is only
            ' spaces, is returned unchanged.
            FixNullStringDocVariables = " "
        Else
            FixNullStringDocVariables = ValueToFix
        End If
    End Function

    ''' <summary>
    ''' Writes the wizard's values into the current document's variables, and sets the document's
    ''' distribution option buttons to the wizard's, whose names they share.
    ''' </summary>
    Public Sub SaveFormData(ByVal frm As frmMain)
        ResetDocumentVariables()

        With CurrentDocument.Variables
            .Add("ClientID", FixNullStringDocVariables(frm.txtClientID.Text))
            .Add("CompanyName", FixNullStringDocVariables(frm.txtName.Text))
            .Add("Address", FixNullStringDocVariables(frm.txtAddress.Text))
            .Add("City", FixNullStringDocVariables(frm.txtCity.Text))
            .Add("State", FixNullStringDocVariables(frm.txtState.Text))
            .Add("ZipCode", FixNullStringDocVariables(frm.txtZipCode.Text))
            .Add("ContactName", FixNullStringDocVariables(frm.txtContactName.Text))
            .Add("Phone", FixNullStringDocVariables(frm.txtContactPhone.Text))
            .Add("Fax", FixNullStringDocVariables(frm.txtContactFax.Text))
            .Add("ContactEmail", FixNullStringDocVariables(frm.txtContactEmail.Text))
            .Add("AgreementDate", FixNullStringDocVariables(frm.txtAgreementDate.Value.ToShortDateString))
            .Add("PrepByName", FixNullStringDocVariables(frm.txtPrepByName.Text))
            .Add("PrepDate", FixNullStringDocVariables(frm.txtPrepDate.Value.ToShortDateString))
        End With

        optMail.Value = frm.optMail.Checked
        optFax.Value = frm.optFax.Checked
        optEmail.Value = frm.optEmail.Checked
        optCustomerPickup.Value = frm.optCustomerPickup.Checked
    End Sub

End Module
