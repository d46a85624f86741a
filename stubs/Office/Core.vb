' Stand-in for Office's command bars (Microsoft.Office.Core), which no registry serves and which need
' COM. Only the members that SupplyContract calls: toolbars with their controls, found by tag, and a
' button's Click raised when the control is executed.
Namespace Microsoft.Office.Core

    Public Enum MsoBarPosition
        msoBarTop = 1
    End Enum

    Public Enum MsoBarProtection
        msoBarNoCustomize = 1
    End Enum

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlDropdown = 3
    End Enum

    Public Enum MsoButtonStyle
        msoButtonIconAndCaptionBelow = 11
    End Enum

    Public Enum MsoComboStyle
        msoComboLabel = 1
    End Enum

    Public Enum MsoShapeType
        msoOLEControlObject = 12
    End Enum

    Public Class CommandBars
        Implements IEnumerable

        Private ReadOnly mBars As New List(Of CommandBar)

        Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal MenuBar As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBar
            ' Position, MenuBar and Temporary are ignored, and a name already in use adds a second
            ' bar that Item never reaches; Office raises an error for a duplicate name.
            Dim bar As New CommandBar(CStr(Name))
            mBars.Add(bar)
            Return bar
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As CommandBar
            Get
                Dim bar As CommandBar = mBars.Find(Function(b) String.Equals(b.Name, Name, StringComparison.OrdinalIgnoreCase))
                If bar Is Nothing Then Throw New ArgumentException("There is no toolbar named " & Name & ".")
                Return bar
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBars.GetEnumerator()
        End Function
    End Class

    Public Class CommandBar
        Public ReadOnly Property Name As String
        Public ReadOnly Property Controls As New CommandBarControls
        Public Property Protection As MsoBarProtection
        Public Property Visible As Boolean

        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub

        Public Function FindControl(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Tag As Object = Nothing, Optional ByVal Visible As Object = Nothing, Optional ByVal Recursive As Object = Nothing) As CommandBarControl
            For Each c As CommandBarControl In Controls
                ' Only Tag is compared; Type, Id, Visible and Recursive are ignored, so with no
                ' Tag the first control comes back, where Office matches on every criterion given.
                If Tag Is Nothing OrElse c.Tag = CStr(Tag) Then Return c
            Next
            Return Nothing
        End Function
    End Class

    Public Class CommandBarControls
        Implements IEnumerable

        Private ReadOnly mControls As New List(Of CommandBarControl)

        Public Function Add(Optional ByVal Type As Object = MsoControlType.msoControlButton, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
            Dim c As CommandBarControl
            If CType(Type, MsoControlType) = MsoControlType.msoControlDropdown Then
                c = New CommandBarComboBox
            Else
                c = New CommandBarButton
            End If
            mControls.Add(c)
            Return c
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mControls.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class CommandBarControl
        Public Property Tag As String = ""
        Public Property Caption As String = ""
        Public Property TooltipText As String = ""
        Public Property Enabled As Boolean = True
        Public Property BeginGroup As Boolean
        Public Property Width As Integer

        Public Overridable Sub Execute()
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl

        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Public Property FaceId As Integer
        Public Property Style As MsoButtonStyle

        Public Overrides Sub Execute()
            Dim cancelDefault As Boolean = False
            RaiseEvent Click(Me, cancelDefault)
        End Sub
    End Class

    Public Class CommandBarComboBox
        Inherits CommandBarControl

        Private ReadOnly mItems As New List(Of String)
        Public Property Style As MsoComboStyle
        Public Property Text As String = ""

        Public Sub AddItem(ByVal Text As String, Optional ByVal Index As Object = Nothing)
            ' Index is ignored and the item always goes last; Office inserts it at that position.
            mItems.Add(Text)
        End Sub

        Public ReadOnly Property ListCount As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                Return mItems(Index - 1)
            End Get
        End Property

        ' Counted from 1; 0 when the text is no item of the list.
        Public Property ListIndex As Integer
            Get
                Return mItems.IndexOf(Text) + 1
            End Get
            Set(ByVal value As Integer)
                Text = mItems(value - 1)
            End Set
        End Property

        ' The focus would go to Word's window, which the stand-in does not have.
        Public Sub SetFocus()
        End Sub
    End Class

End Namespace
