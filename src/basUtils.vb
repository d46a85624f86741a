Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Text
Imports Word = Microsoft.Office.Interop.Word

Module basUtils

    ''' <summary>
    ''' Removes every variable on the current document, so afterwards only Status remains, set to
    ''' "Incomplete".
    ''' </summary>
    Public Sub ResetDocumentVariables()
        Dim i As Integer

        ' Deleted from the last back, as deleting during For Each would skip every other variable.
        For i = CurrentDocument.Variables.Count To 1 Step -1
            CurrentDocument.Variables(i).Delete()
        Next

        CurrentDocument.Variables.Add("Status", "Incomplete")

    End Sub

    ''' <summary>
    ''' Replaces the text of the named bookmark on the current document; the bookmark is added again
    ''' around the new text, so it can be written again.
    ''' </summary>
    Public Sub WriteBookmarkText(ByVal BookmarkName As String, ByVal Text As String)
        Dim rng As Word.Range = CurrentDocument.Bookmarks.Item(BookmarkName).Range

        rng.Text = Text
        CurrentDocument.Bookmarks.Add(BookmarkName, rng)
    End Sub

    Public Function FileExists(ByVal FileName As String) As Boolean
        On Error Resume Next
        ' An error from a bad path is skipped, and the function then returns its default of False.
        FileExists = (Len(Dir(FileName)) <> 0)
    End Function


    'gets the current login name for the current user
    <DllImport("advapi32.dll", EntryPoint:="GetUserName")> _
    Public Function GetUserName(ByVal lpBuffer As StringBuilder, ByRef nSize As Integer) As Integer
    End Function

    Public Function GetCurrentLoginName() As String

        ' A capacity of 25 characters is also passed as the buffer size, so the login name must
        ' fit in it.
        Dim oString As New StringBuilder(25)
        Dim UserName As String

        GetUserName(oString, oString.Capacity)
        UserName = Trim(oString.ToString)

        GetCurrentLoginName = UserName

    End Function

End Module
