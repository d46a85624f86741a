' Stand-in for Microsoft Word's object model (Microsoft.Office.Interop.Word), which no registry serves
' and which needs COM. Only the members that SupplyContract calls, keeping the document's state: its
' text and selection, variables, bookmarks, OLE controls, table of contents and the application's
' toolbars. Word itself (stubs/Host) fills the document and raises its Close event.
Imports System.IO
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Word

    Public Enum WdDocumentType
        wdTypeDocument = 0
        wdTypeTemplate = 1
    End Enum

    Public Enum WdInlineShapeType
        wdInlineShapeOLEControlObject = 5
    End Enum

    Public Class Application
        Public Property CustomizationContext As Object
        Public ReadOnly Property CommandBars As New CommandBars
        Public ReadOnly Property WordBasic As New WordBasic
        Friend ActiveDocument As Document

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveDocument.Selection
            End Get
        End Property
    End Class

    Public Class WordBasic
        ' The keys would go to Word's window, which the stand-in does not have.
        Public Sub SendKeys(ByVal Keys As String)
        End Sub
    End Class

    Public Class Template
        Public Property Path As String
    End Class

    Public Class Document
        Public Event Close()

        Public ReadOnly Property Application As Application
        Public ReadOnly Property AttachedTemplate As New Template
        Public ReadOnly Property Type As WdDocumentType
        Public ReadOnly Property FullName As String
        Public ReadOnly Property Variables As New Variables
        Public ReadOnly Property Bookmarks As Bookmarks
        Public ReadOnly Property InlineShapes As New List(Of InlineShape)
        Public ReadOnly Property Shapes As New List(Of Shape)
        Public ReadOnly Property TablesOfContents As New TablesOfContents
        Friend ReadOnly Selection As Selection
        ' Ranges that move when text is written before them: the selection and the bookmarks.
        Friend ReadOnly Tracked As New List(Of Range)
        Friend Text As String = ""

        Friend Sub New(ByVal App As Application, ByVal TemplatePath As String, ByVal FullName As String, ByVal Type As WdDocumentType)
            Application = App
            AttachedTemplate.Path = TemplatePath
            Me.FullName = FullName
            Me.Type = Type
            Bookmarks = New Bookmarks(Me)
            Selection = New Selection(Me)
            Tracked.Add(Selection)
            App.ActiveDocument = Me
        End Sub

        Public ReadOnly Property CommandBars As CommandBars
            Get
                Return Application.CommandBars
            End Get
        End Property

        Public ReadOnly Property Content As Range
            Get
                ' Word's content always ends with a final paragraph mark that cannot be deleted;
                ' here it is exactly the stored text, possibly empty.
                Return Range(0, Text.Length)
            End Get
        End Property

        ''' <summary>
        ''' A range made here is not tracked, so its offsets stay put when text is written before
        ''' it; Word adjusts every live Range.
        ''' </summary>
        Public Function Range(ByVal Start As Integer, ByVal [End] As Integer) As Range
            Return New Range(Me, Start, [End])
        End Function

        Friend Sub RaiseClose()
            RaiseEvent Close()
        End Sub

        Friend Sub Replace(ByVal Target As Range, ByVal NewText As String)
            Dim start As Integer = Target.Start
            Dim oldEnd As Integer = Target.End
            Dim newEnd As Integer = start + NewText.Length
            Text = Text.Substring(0, start) & NewText & Text.Substring(oldEnd)
            For Each r As Range In Tracked
                r.Start = Moved(r.Start, oldEnd, newEnd)
                r.End = Moved(r.End, oldEnd, newEnd)
            Next
            Target.Start = start
            Target.End = newEnd
        End Sub

        Private Shared Function Moved(ByVal Position As Integer, ByVal OldEnd As Integer, ByVal NewEnd As Integer) As Integer
            If Position >= OldEnd Then Return Position + NewEnd - OldEnd
            Return Math.Min(Position, NewEnd)
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Document As Document
        Public Property Start As Integer
        Public Property [End] As Integer

        Friend Sub New(ByVal Document As Document, ByVal Start As Integer, ByVal [End] As Integer)
            Me.Document = Document
            Me.Start = Start
            Me.End = [End]
        End Sub

        Public Property Text As String
            Get
                Return Document.Text.Substring(Start, [End] - Start)
            End Get
            Set(ByVal value As String)
                Document.Replace(Me, value)
            End Set
        End Property
    End Class

    Public Class Selection
        Inherits Range

        Friend Sub New(ByVal Document As Document)
            MyBase.New(Document, 0, 0)
        End Sub

        ' The file's text goes in at the selection, which then stands after it.
        Public Sub InsertFile(ByVal FileName As String, Optional ByVal Range As Object = Nothing, Optional ByVal ConfirmConversions As Object = Nothing, Optional ByVal Link As Object = Nothing, Optional ByVal Attachment As Object = Nothing)
            ' The file is read as plain text and Range, ConfirmConversions, Link and Attachment
            ' are ignored; Word converts the file's format and can insert just the part under a
            ' named bookmark.
            Text = File.ReadAllText(FileName.Replace("\"c, Path.DirectorySeparatorChar))
            Start = [End]
        End Sub
    End Class

    Public Class Variables
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of Variable)

        Public Function Add(ByVal Name As String, Optional ByVal Value As Object = Nothing) As Variable
            If Find(Name) IsNot Nothing Then Throw New ArgumentException("The document already has a variable named " & Name & ".")
            Dim v As New Variable(Me, Name, CStr(Value))
            mItems.Add(v)
            Return v
        End Function

        ' Index is the variable's name or, as in Word, its number from 1.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Variable
            Get
                If TypeOf Index Is Integer Then Return mItems(CInt(Index) - 1)
                Dim v As Variable = Find(CStr(Index))
                If v Is Nothing Then Throw New ArgumentException("The document has no variable named " & CStr(Index) & ".")
                Return v
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        ' Walked by index on the live collection, as Word does: deleting a variable during For Each
        ' skips the one after it.
        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim i As Integer = 0
            Do While i < mItems.Count
                Yield mItems(i)
                i += 1
            Loop
        End Function

        Friend Sub Remove(ByVal v As Variable)
            mItems.Remove(v)
        End Sub

        Private Function Find(ByVal Name As String) As Variable
            Return mItems.Find(Function(v) String.Equals(v.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class Variable
        Private ReadOnly mParent As Variables
        Public ReadOnly Property Name As String
        Public Property Value As String

        Friend Sub New(ByVal Parent As Variables, ByVal Name As String, ByVal Value As String)
            mParent = Parent
            Me.Name = Name
            Me.Value = Value
        End Sub

        Public Sub Delete()
            mParent.Remove(Me)
        End Sub
    End Class

    Public Class Bookmarks
        Implements IEnumerable

        Private ReadOnly mDocument As Document
        Private ReadOnly mItems As New List(Of Bookmark)

        Friend Sub New(ByVal Document As Document)
            mDocument = Document
        End Sub

        Default Public ReadOnly Property Item(ByVal Name As String) As Bookmark
            Get
                Dim b As Bookmark = mItems.Find(Function(x) String.Equals(x.Name, Name, StringComparison.OrdinalIgnoreCase))
                If b Is Nothing Then Throw New ArgumentException("The document has no bookmark named " & Name & ".")
                Return b
            End Get
        End Property

        ' A bookmark added under a name already in use moves to the new range.
        Public Function Add(ByVal Name As String, ByVal Range As Range) As Bookmark
            For Each old As Bookmark In mItems.FindAll(Function(x) String.Equals(x.Name, Name, StringComparison.OrdinalIgnoreCase))
                mItems.Remove(old)
                mDocument.Tracked.Remove(old.Span)
            Next
            Dim b As New Bookmark(Name, mDocument.Range(Range.Start, Range.End))
            mItems.Add(b)
            mDocument.Tracked.Add(b.Span)
            Return b
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class Bookmark
        Public ReadOnly Property Name As String
        Friend ReadOnly Span As Range

        Friend Sub New(ByVal Name As String, ByVal Span As Range)
            Me.Name = Name
            Me.Span = Span
        End Sub

        Public ReadOnly Property Range As Range
            Get
                ' Writing Text to this copy replaces the text through Document.Replace, after
                ' which a non-empty bookmark spans the new text; Word deletes a bookmark whose
                ' text is replaced.
                Return New Range(Span.Document, Span.Start, Span.End)
            End Get
        End Property
    End Class

    Public Class TablesOfContents
        Private ReadOnly mItems As New List(Of TableOfContents)

        Default Public ReadOnly Property Item(ByVal Index As Integer) As TableOfContents
            Get
                Return mItems(Index - 1)
            End Get
        End Property

        Public Function Add(ByVal Range As Range) As TableOfContents
            ' The range is ignored and the document's text is left as it was; Word inserts a table
            ' of contents field at the range.
            Dim t As New TableOfContents
            mItems.Add(t)
            Return t
        End Function
    End Class

    Public Class TableOfContents
        ' Word rebuilds the table from the headings; the stand-in counts how often it was asked to.
        Public Property UpdateCount As Integer

        Public Sub Update()
            UpdateCount += 1
        End Sub
    End Class

    Public Class OLEFormat
        Public Property [Object] As Object
    End Class

    Public Class InlineShape
        Public Property Type As WdInlineShapeType = WdInlineShapeType.wdInlineShapeOLEControlObject
        Public ReadOnly Property OLEFormat As New OLEFormat
    End Class

    Public Class Shape
        Public Property Type As MsoShapeType = MsoShapeType.msoOLEControlObject
        Public ReadOnly Property OLEFormat As New OLEFormat
    End Class

End Namespace
