Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Word
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One document opened on a template folder and started as WordHost starts it. A timer answers the
''' dialogs that open, in turn, with the queued actions (a dialog with none left is closed with OK),
''' and keeps the text of each message box and the name of each other form.
''' </summary>
Friend Class WordSession
    Implements IDisposable

    Public Shared ReadOnly ProjectFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src"))
    Public ReadOnly Doc As Document
    Public ReadOnly Customization As New SupplyContract.OfficeCodeBehind
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly mAnswers As New Queue(Of Action(Of Form))
    Private ReadOnly mSeen As New HashSet(Of Form)
    Private mTimer As Timer

    Public Sub New(Optional ByVal TemplateFolder As String = Nothing, Optional ByVal AsTemplate As Boolean = False)
        Doc = WordHost.OpenDocument(If(TemplateFolder, ProjectFolder), Path.Combine(Path.GetTempPath(), "Contract1.doc"), AsTemplate)
        Customization._Startup(Doc.Application, Doc)
        Watch()
    End Sub

    Private Sub Watch()
        mTimer = New Timer With {.Interval = 50}
        AddHandler mTimer.Tick, AddressOf Tick
        mTimer.Start()
    End Sub

    Public Function Perform(ByVal Line As String, ByVal ParamArray Answers As Action(Of Form)()) As Boolean
        For Each a In Answers
            mAnswers.Enqueue(a)
        Next
        Return WordHost.Perform(Doc, Customization, Line)
    End Function

    Public Function Variable(ByVal Name As String) As String
        Return Doc.Variables.Item(Name).Value
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A form with a DialogResult is already closing: Mono may still show a wizard hidden in its Load.
        Dim f As Form = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.DialogResult = DialogResult.None AndAlso Not mSeen.Contains(x))
        If f Is Nothing Then Return
        mSeen.Add(f)
        ' A timer's Tick is not entered again while it runs, so a new timer answers the dialogs that
        ' this answer opens.
        CType(sender, Timer).Dispose()
        Watch()
        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dialogs.Add(If(text Is Nothing, f.Name, CStr(text.GetValue(f))))
        If mAnswers.Count > 0 Then
            mAnswers.Dequeue()(f)
        Else
            f.DialogResult = DialogResult.OK
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

    ''' <summary>The wizard's control of that name.</summary>
    Public Shared Function Find(Of T As Control)(ByVal Wizard As Form, ByVal Name As String) As T
        Return CType(Wizard.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>Runs SQL on the client tracking database, with ? bound to Values in order.</summary>
    Public Shared Function Sql(ByVal Text As String, ByVal ParamArray Values As Object()) As ADODB.Recordset
        Dim conn As New ADODB.Connection With {.ConnectionString = "Data Source=" & ProjectFolder & "\data\TreyResearch.mdb"}
        conn.Open()
        Dim cmd As New ADODB.Command With {.ActiveConnection = conn, .CommandText = Text}
        For Each v In Values
            cmd.Parameters.Append(cmd.CreateParameter(, , , , v))
        Next
        Return cmd.Execute()
    End Function

    ''' <summary>Two active clients, one with no fax, and one inactive.</summary>
    Public Shared Sub ResetClients()
        Sql("DELETE FROM tblContracts")
        Sql("DELETE FROM tblClients")
        Sql("INSERT INTO tblClients (CompanyName, Address, City, State, ZipCode, ContactName, Phone, Fax, ContactEmail) VALUES (?, ?, ?, ?, ?, ?, ?, NULL, ?)", "Contoso Pharmaceuticals", "1 Main St", "Springfield", "IL", "62701", "Ann Lee", "555-0100", "ann@contoso.test")
        Sql("INSERT INTO tblClients (CompanyName, Phone, Fax) VALUES (?, ?, ?)", "Alpine Labs", "555-0200", "555-0201")
        Sql("INSERT INTO tblClients (CompanyName, Active) VALUES (?, FALSE)", "Old Client")
    End Sub

    Public Shared Function ClientID(ByVal CompanyName As String) As String
        Return CStr(Sql("SELECT ClientID FROM tblClients WHERE CompanyName = ?", CompanyName).Fields(0).Value)
    End Function

End Class
