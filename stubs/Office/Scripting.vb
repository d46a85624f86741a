' Stand-in for the Scripting runtime's FileSystemObject, a COM class that CreateObject makes by its
' ProgId. Only the members that SupplyContract calls, handing on to System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function GetFolder(ByVal FolderPath As String) As Folder
            Return New Folder(FolderPath.Replace("\"c, Path.DirectorySeparatorChar))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly mPath As String

        Friend Sub New(ByVal FolderPath As String)
            If Not Directory.Exists(FolderPath) Then Throw New DirectoryNotFoundException("Path not found: " & FolderPath)
            mPath = FolderPath
        End Sub

        Public ReadOnly Property Files As List(Of File)
            Get
                Dim result As New List(Of File)
                Dim names As String() = Directory.GetFiles(mPath)
                Array.Sort(names, StringComparer.OrdinalIgnoreCase)
                For Each name As String In names
                    ' Each File holds only a name; the real one also carries its path, size and
                    ' dates.
                    result.Add(New File(Path.GetFileName(name)))
                Next
                Return result
            End Get
        End Property
    End Class

    Public Class File
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

End Namespace
