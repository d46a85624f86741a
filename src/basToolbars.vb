''' <summary>
''' Builds a temporary Word toolbar stored in the current document and handles its three buttons.
''' CreateSupplyToolbar fills a drop-down with the names of the .doc files in the template's
''' data\fragments folder, and Insert finds that drop-down again by its tag and inserts the chosen
''' file at the selection. Edit Info shows the wizard and, on Ok, saves its values into document
''' variables. Finalize posts the ClientID and AgreementDate variables, with the document path,
''' through clsDAL. The buttons are WithEvents fields, so their Click handlers only fire once
''' CreateSupplyToolbar has created them.
''' </summary>
Module basToolbars

    Private cbar As Microsoft.Office.Core.CommandBar
    Private cbCombo As Microsoft.Office.Core.CommandBarComboBox

    Private WithEvents cbFormEdit As Microsoft.Office.Core.CommandBarButton
    Private WithEvents cbInsertButton As Microsoft.Office.Core.CommandBarButton
    Private WithEvents cbFinalizeButton As Microsoft.Office.Core.CommandBarButton


    Private Const C_TOOLBARNAME = "Supply and Service Agreement"
    Private Const C_CBOSELECTTEXT = "<Select to Insert>..."

    Public Sub CreateSupplyToolbar()

        ' Setting the customization context first makes the new toolbar belong to this document
        ' rather than the attached template.
        CurrentDocument.Application.CustomizationContext = CurrentDocument
        ' The last argument marks the bar as temporary, so Word drops it when the application
        ' closes and it must be built again each session.
        cbar = CurrentDocument.Application.CommandBars.Add(C_TOOLBARNAME, Microsoft.Office.Core.MsoBarPosition.msoBarTop, , True)

        'add the fragment combo box control
        cbCombo = cbar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlDropdown)
        PopulateFragmentComboBox(cbCombo)
        With cbCombo
            .Tag = "cbFragments"
            .Width = 250
            .Caption = "Contract Text:"
            .Style = Microsoft.Office.Core.MsoComboStyle.msoComboLabel
            ' A count of one means only the placeholder was added, because no fragment files were
            ' found or the folder could not be read.
            If .ListCount = 1 Then
                'No Contract Fragments available
                .Enabled = False
            Else
                ' List indexes start at 1, so this shows the placeholder, which the Insert handler
                ' treats as no selection.
                .ListIndex = 1
            End If
        End With

        'add the insert fragment button control
        cbInsertButton = cbar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlButton)
        With cbInsertButton
            .Tag = "InsertButton"
            .FaceId = 44
            .Caption = "Insert"
            .TooltipText = "Insert contract fragment into document"
            .Style = Microsoft.Office.Core.MsoButtonStyle.msoButtonIconAndCaptionBelow
            ' Insert follows the drop-down, so it cannot be clicked when there is nothing to
            ' insert.
            If cbCombo.Enabled = False Then
                .Enabled = False
            End If
        End With


        'add the supply contract wizard control
        cbFormEdit = cbar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlButton)
        With cbFormEdit
            .BeginGroup = True
            .Tag = "WizardEdit"
            .FaceId = 1099 'Graphic (could be any image or logo) 
            .Caption = "Edit Info" 'Label and Menu Text 
            .TooltipText = "Edit the contract information"
            .Style = Microsoft.Office.Core.MsoButtonStyle.msoButtonIconAndCaptionBelow
        End With

        'add the finalization control
        cbFinalizeButton = cbar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlButton)
        With cbFinalizeButton
            .BeginGroup = True
            .Tag = "FinalizeContactButton"
            .FaceId = 1664 'Graphic (could be any image or logo) 
            .Caption = "Finalize" 'Label and Menu Text 
            .TooltipText = "Finalize this contract and post to client tracking database"
            .Style = Microsoft.Office.Core.MsoButtonStyle.msoButtonIconAndCaptionBelow

        End With


        'prevent toolbar from being customized and make visible
        cbar.Protection = Microsoft.Office.Core.MsoBarProtection.msoBarNoCustomize
        cbar.Visible = True

    End Sub


    Private Sub PopulateFragmentComboBox(ByVal cb As Microsoft.Office.Core.CommandBarComboBox)
        On Error GoTo ErrHandler

        Dim file As Object
        Dim fso As Object

        ' The placeholder goes in first, so it holds index 1 even when the folder lookup fails.
        cb.AddItem(C_CBOSELECTTEXT)

        fso = CreateObject("Scripting.FileSystemObject")

        For Each file In fso.GetFolder(CurrentDocument.AttachedTemplate.path & "\data\fragments").Files

            ' Each name is cut at its first ".doc", so "Warranty.doc" gives "Warranty", and the
            ' Insert handler turns it back into a path by appending ".doc". An error on any file
            ' ends the loop through the handler, keeping the items added so far.
            cb.AddItem(Left(file.Name, InStr(1, file.Name, ".doc") - 1))

        Next

Exit_Sub:
        Exit Sub
ErrHandler:
        Resume Exit_Sub

    End Sub


    Private Sub cbInsertButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles cbInsertButton.Click


        Dim FileName As String

        Dim cbo As Microsoft.Office.Core.CommandBarComboBox

        ' The drop-down is looked up by the tag set in CreateSupplyToolbar rather than through the
        ' cbCombo field.
        cbo = CurrentDocument.CommandBars.Item(C_TOOLBARNAME).FindControl(, , "cbFragments")

        If cbo.Text = C_CBOSELECTTEXT Then
            MsgBox("Please select a Contract fragment to insert from the list of contract text items")
            cbo.SetFocus()
            CurrentDocument.Application.WordBasic.SendKeys("{Down}") 'to highlight the control
        Else

            FileName = CurrentDocument.AttachedTemplate.path & "\data\fragments\" & cbo.Text & ".doc"

            ' Checking first means a fragment removed since the list was built gives a message
            ' instead of an InsertFile error.
            If FileExists(FileName) Then
                ' With no range given, the whole file goes in at the cursor, with no conversion
                ' prompt and no link.
                CurrentDocument.Application.Selection.InsertFile(FileName, , False, False)
                ' Only the first table of contents is refreshed, so that it lists the headings
                ' brought in by the fragment.
                CurrentDocument.TablesOfContents(1).Update()
            Else
                MsgBox("The selected document fragment cannot be accessed, please contact your administrator for assistance.")
            End If

        End If

    End Sub

    Private Sub cbFormEdit_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles cbFormEdit.Click
        Dim frm As New frmMain

        ' Ok and Cancel only hide the wizard, so its outcome and values can still be read here.
        frm.ShowDialog()
        ' The wizard reports how it closed through the text of txtWizardType, and any value but
        ' "Ok" discards the edits.
        If frm.txtWizardType.Text = "Ok" Then
            SaveFormData(frm)
        End If
        frm.Dispose()
    End Sub

    Private Sub cbFinalizeButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles cbFinalizeButton.Click
        Dim dal As New clsDAL
        Dim ContractID As String

        ' These variables are expected to have been written by SaveFormData, and the document's
        ' full path is stored so the record points to the file.
        ContractID = dal.InsertContract(CurrentDocument.Variables.Item("ClientID").Value, CurrentDocument.Variables.Item("AgreementDate").Value, CurrentDocument.FullName)
        ' InsertContract returns 0 from its error handler, which arrives here as "0"; any other
        ' value is the new contract's identity.
        If ContractID = "0" Then
            MsgBox("This contract could not be posted to the client tracking database. Please contact your administrator.")
        Else
            MsgBox("This contract has been posted to the client tracking database as contract number " & ContractID & ".")
        End If
    End Sub

End Module
