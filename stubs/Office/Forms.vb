' Stand-in for the Forms option button (Microsoft.Vbe.Interop.Forms) that the document holds as an OLE
' control; it needs COM. Setting Value to True clears the other buttons of its group and raises Click,
' as a user's click does.
Namespace Microsoft.Vbe.Interop.Forms

    Public Class OptionButton
        Public Event Click()

        Public ReadOnly Property Name As String
        Private ReadOnly mGroup As List(Of OptionButton)
        Private mValue As Boolean

        Friend Sub New(ByVal Name As String, ByVal Group As List(Of OptionButton))
            Me.Name = Name
            mGroup = Group
            mGroup.Add(Me)
        End Sub

        Public Property Value As Boolean
            Get
                Return mValue
            End Get
            Set(ByVal value As Boolean)
                If Not value OrElse mValue Then
                    mValue = value
                    Return
                End If
                For Each other As OptionButton In mGroup
                    other.mValue = False
                Next
                mValue = True
                RaiseEvent Click()
            End Set
        End Property
    End Class

End Namespace
