Imports System.IO
Imports Microsoft.Office.Core
Imports Xunit

' Opening a contract, inserting fragments, the Customer Pickup note and closing.
Public Class DocumentTests

    ''' <summary>
    ''' Lists the controls of the "Supply and Service Agreement" command bar in bar order, so the
    ''' tests can index them by position: index 0 is the combo box, followed by the Insert, Edit
    ''' Info and Finalize buttons.
    ''' </summary>
    Private Shared Function Toolbar(ByVal s As WordSession) As List(Of CommandBarControl)
        Return s.Doc.CommandBars.Item("Supply and Service Agreement").Controls.Cast(Of CommandBarControl)().ToList()
    End Function

    ''' <summary>
    ''' Builds a new temporary template folder with a data/fragments subfolder and writes one .doc
    ''' file for each name. For example, "Payment" gives Payment.doc containing "Payment clause" and
    ''' a line feed. With no names, the fragments folder is empty.
    ''' </summary>
    Private Shared Function TemplateFolder(ByVal ParamArray Fragments As String()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "data", "fragments"))
        For Each name In Fragments
            File.WriteAllText(Path.Combine(folder, "data", "fragments", name & ".doc"), name & " clause" & vbLf)
        Next
        Return folder
    End Function

    <Fact>
    Public Sub Open_ShowsToolbarWithFragments()
        Using s As New WordSession
            Dim controls = Toolbar(s)
            Dim combo = CType(controls(0), CommandBarComboBox)
            Assert.Equal({"Contract Text:", "Insert", "Edit Info", "Finalize"}, controls.Select(Function(c) c.Caption))
            Assert.True(controls.All(Function(c) c.Enabled))
            ' The combo list is 1-based, so the range starts at 1. The prompt entry sits at index
            ' 1, ahead of the fragment names.
            Assert.Equal({"<Select to Insert>...", "Confidentiality", "Warranty"}, Enumerable.Range(1, combo.ListCount).Select(Function(i) combo.List(i)))
            Assert.Equal("<Select to Insert>...", combo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Open_WithoutFragments_DisablesComboAndInsert()
        ' An empty fragments folder leaves only the prompt entry (ListCount 1). The combo and
        ' Insert are disabled, while Edit Info and Finalize stay enabled.
        Using s As New WordSession(TemplateFolder())
            Dim controls = Toolbar(s)
            Assert.Equal(1, CType(controls(0), CommandBarComboBox).ListCount)
            Assert.Equal({False, False, True, True}, controls.Select(Function(c) c.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub Insert_PutsFragmentAtSelectionAndUpdatesContents()
        Using s As New WordSession
            Dim before As String = s.Doc.Content.Text
            s.Perform("choose Warranty")
            s.Perform("click Insert")
            ' The expected text is the old content followed by the fragment file's raw text, so
            ' the insertion point after opening must be the document's end.
            Assert.Equal(before & File.ReadAllText(Path.Combine(WordSession.ProjectFolder, "data", "fragments", "Warranty.doc")), s.Doc.Content.Text)
            ' Each successful insert refreshes the first table of contents exactly once.
            Assert.Equal(1, s.Doc.TablesOfContents(1).UpdateCount)
            Assert.Empty(s.Dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub Insert_WithPromptChosenOrFileGone_ShowsMessageOnly()
        Dim folder As String = TemplateFolder("Payment")
        Using s As New WordSession(folder)
            Dim before As String = s.Doc.Content.Text
            ' Insert with the prompt entry still chosen gives the first message. The fragment file
            ' is then deleted after the list was built, so choosing Payment and inserting gives
            ' the second message. Dialogs records them in order.
            s.Perform("click Insert")
            File.Delete(Path.Combine(folder, "data", "fragments", "Payment.doc"))
            s.Perform("choose Payment")
            s.Perform("click Insert")
            Assert.Equal({"Please select a Contract fragment to insert from the list of contract text items",
                          "The selected document fragment cannot be accessed, please contact your administrator for assistance."}, s.Dialogs)
            ' Neither refused insert changes the text or refreshes the table of contents.
            Assert.Equal(before, s.Doc.Content.Text)
            Assert.Equal(0, s.Doc.TablesOfContents(1).UpdateCount)
        End Using
    End Sub

    <Fact>
    Public Sub CustomerPickup_WritesOfficeNoteInDocumentsOnly()
        Const Note As String = "Upon completion, send this document to the front desk for customer pickup."
        Using s As New WordSession
            s.Perform("option optFax")
            ' Choosing Fax empties the office-only bookmark. Choosing Customer Pickup fills it
            ' with the note, which follows an "Office only: " label in the body.
            Assert.Equal("", s.Doc.Bookmarks.Item("xTemplateOfficeOnly").Range.Text)
            s.Perform("option optCustomerPickup")
            Assert.Equal(Note, s.Doc.Bookmarks.Item("xTemplateOfficeOnly").Range.Text)
            Assert.Contains("Office only: " & Note, s.Doc.Content.Text)
        End Using
        ' When the file is opened as a template, the same option leaves the bookmark empty.
        Using s As New WordSession(AsTemplate:=True)
            s.Perform("option optCustomerPickup")
            Assert.Equal("", s.Doc.Bookmarks.Item("xTemplateOfficeOnly").Range.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Close_ShutsDownTheCustomization()
        Using s As New WordSession
            Assert.NotNull(s.Customization.FindControl("optMail"))
            ' Perform is expected to return False for "close". Afterwards, the customization no
            ' longer finds optMail, which it did find before.
            Assert.False(s.Perform("close"))
            Assert.Null(s.Customization.FindControl("optMail"))
        End Using
    End Sub

End Class
