' Stand-in for Word's own part of starting the customization. It opens a new document on a template
' folder, creates the real OfficeCodeBehind, calls its start, and takes typed lines for what a Word
' user does: choose in the toolbar's combo, click a toolbar control, click one of the document's option
' buttons, show the document, close it.
Imports System.IO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Vbe.Interop.Forms

Public Module WordHost

    Private Const Usage As String = "Type: choose ITEM | click CAPTION | option NAME | show | close"

    ''' <summary>
    ''' Opens a new document on the template folder, holding what the customization looks up in its
    ''' template: the four distribution option buttons, the office-only bookmark and a table of contents.
    ''' </summary>
    Public Function OpenDocument(ByVal TemplateFolder As String, ByVal DocumentPath As String, Optional ByVal AsTemplate As Boolean = False) As Document
        Dim doc As New Document(New Application, TemplateFolder, DocumentPath, If(AsTemplate, WdDocumentType.wdTypeTemplate, WdDocumentType.wdTypeDocument))
        Dim group As New List(Of OptionButton)

        Dim text As String = "SUPPLY AND SERVICE AGREEMENT" & vbLf & "Contents" & vbLf & "Distribution: Mail, Fax, Email or Customer Pickup" & vbLf & "Office only: " & vbLf & vbLf
        Dim contents As Integer = text.IndexOf("Contents")
        Dim officeOnly As Integer = text.IndexOf("Office only: ") + "Office only: ".Length

        doc.Content.Text = text
        doc.Bookmarks.Add("xTemplateOfficeOnly", doc.Range(officeOnly, officeOnly))
        doc.TablesOfContents.Add(doc.Range(contents, contents + "Contents".Length))
        For Each name As String In New String() {"optMail", "optFax", "optEmail", "optCustomerPickup"}
            Dim shape As New InlineShape
            shape.OLEFormat.Object = New OptionButton(name, group)
            doc.InlineShapes.Add(shape)
        Next
        group(0).Value = True
        Return doc
    End Function

    Public Sub Main(ByVal args As String())
        Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../src")
        If args.Length > 0 AndAlso args(0) <> "/template" Then folder = args(0)
        Dim doc As Document = OpenDocument(Path.GetFullPath(folder), Path.Combine(Environment.CurrentDirectory, "Contract1.doc"), Array.IndexOf(args, "/template") >= 0)
        Dim customization As New SupplyContract.OfficeCodeBehind

        customization._Startup(doc.Application, doc)
        Console.WriteLine(DescribeToolbars(doc))
        Console.WriteLine(Usage)
        Do
            Console.Write("> ")
            Dim line As String = Console.ReadLine()
            Try
                If Not Perform(doc, customization, If(line, "close")) Then Exit Do
            Catch ex As Exception
                ' Word reports an error that the customization leaves unhandled, and goes on.
                Console.WriteLine("Error: " & ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Does what one typed line says; False once the document is closed.
    ''' </summary>
    Public Function Perform(ByVal doc As Document, ByVal customization As SupplyContract.OfficeCodeBehind, ByVal line As String) As Boolean
        Dim words As String() = line.Trim().Split(New Char() {" "c}, 2)
        Dim rest As String = If(words.Length > 1, words(1).Trim(), "")

        Select Case words(0).ToLowerInvariant()
            Case "choose"
                Dim combo As CommandBarComboBox = Controls(doc).OfType(Of CommandBarComboBox)().First()
                Dim index As Integer = Enumerable.Range(1, combo.ListCount).FirstOrDefault(Function(i) combo.List(i) = rest)
                If Not combo.Enabled OrElse index = 0 Then
                    Console.WriteLine("Cannot choose: " & rest)
                Else
                    combo.ListIndex = index
                End If
            Case "click"
                Dim control As CommandBarControl = Controls(doc).FirstOrDefault(Function(c) String.Equals(c.Caption, rest, StringComparison.OrdinalIgnoreCase))
                If control Is Nothing OrElse Not control.Enabled Then
                    Console.WriteLine("Cannot click: " & rest)
                Else
                    control.Execute()
                End If
            Case "option"
                Dim button As OptionButton = OptionButtons(doc).FirstOrDefault(Function(b) String.Equals(b.Name, rest, StringComparison.OrdinalIgnoreCase))
                If button Is Nothing Then
                    Console.WriteLine("No option button: " & rest)
                Else
                    button.Value = True
                End If
            Case "show"
                Console.WriteLine(DescribeDocument(doc))
            Case "close"
                doc.RaiseClose()
                customization._Shutdown()
                Console.WriteLine("Closed " & doc.FullName)
                Return False
            Case Else
                Console.WriteLine(Usage)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' What Word shows of the document's toolbars: each control, and a combo's items.
    ''' </summary>
    Public Function DescribeToolbars(ByVal doc As Document) As String
        Dim text As New Text.StringBuilder
        For Each bar As CommandBar In doc.CommandBars
            text.AppendLine("Toolbar: " & bar.Name)
            For Each c As CommandBarControl In bar.Controls
                text.Append("  [" & c.Caption & "]" & If(c.Enabled, "", " (disabled)"))
                Dim combo As CommandBarComboBox = TryCast(c, CommandBarComboBox)
                If combo IsNot Nothing Then text.Append(" " & String.Join(" | ", Enumerable.Range(1, combo.ListCount).Select(Function(i) combo.List(i))))
                text.AppendLine()
            Next
        Next
        Return text.ToString()
    End Function

    ''' <summary>
    ''' What Word shows of the document: its text, variables, bookmarks, option buttons and table of
    ''' contents.
    ''' </summary>
    Public Function DescribeDocument(ByVal doc As Document) As String
        Dim text As New Text.StringBuilder
        text.AppendLine("Document: " & doc.FullName & " on template " & doc.AttachedTemplate.Path)
        text.AppendLine(doc.Content.Text)
        For Each v As Variable In doc.Variables
            text.AppendLine("Variable " & v.Name & " = """ & v.Value & """")
        Next
        For Each b As Bookmark In doc.Bookmarks
            text.AppendLine("Bookmark " & b.Name & " = """ & b.Range.Text & """")
        Next
        For Each b As OptionButton In OptionButtons(doc)
            text.AppendLine("Option " & b.Name & " = " & b.Value)
        Next
        text.AppendLine("Table of contents updated " & doc.TablesOfContents(1).UpdateCount & " time(s)")
        Return text.ToString()
    End Function

    Private Function Controls(ByVal doc As Document) As IEnumerable(Of CommandBarControl)
        Return doc.CommandBars.Cast(Of CommandBar)().SelectMany(Function(bar) bar.Controls.Cast(Of CommandBarControl)())
    End Function

    Private Function OptionButtons(ByVal doc As Document) As IEnumerable(Of OptionButton)
        Return doc.InlineShapes.Select(Function(s) TryCast(s.OLEFormat.Object, OptionButton)).Where(Function(b) b IsNot Nothing)
    End Function

End Module
