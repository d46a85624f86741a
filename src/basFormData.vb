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


End Module
