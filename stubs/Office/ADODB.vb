' Stand-in for ADO (ADODB) with the Jet provider, which need COM and Windows. Only the members that
' SupplyContract calls; the work is handed on to MariaDB through MySqlConnector. The database is named
' after the connection string's Data Source file (...\data\TreyResearch.mdb is TreyResearch); the
' server and its credentials come from the ADODB_SERVER environment variable, a MySqlConnector
' connection string that defaults to this machine's MariaDB socket and the login user.
Imports System.Data.Common
Imports MySqlConnector

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ExecuteOptionEnum
        adExecuteNoRecords = 128
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdStoredProc = 4
    End Enum

    Public Enum DataTypeEnum
        adVariant = 12
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String
        Friend Db As MySqlConnection

        Public Sub Open()
            Dim jet As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim server As String = Environment.GetEnvironmentVariable("ADODB_SERVER")
            If String.IsNullOrEmpty(server) Then server = "Server=/run/mysqld/mysqld.sock;Protocol=Unix;User ID=" & Environment.UserName
            Dim target As New MySqlConnectionStringBuilder(server)
            target.Database = IO.Path.GetFileNameWithoutExtension(CStr(jet("Data Source")).Replace("\"c, "/"c))
            Db = New MySqlConnection(target.ConnectionString)
            Db.Open()
        End Sub

        Public Function Execute(ByVal CommandText As String) As Recordset
            Dim cmd As New Command With {.ActiveConnection = Me, .CommandText = CommandText}
            Return cmd.Execute()
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class Parameters
        Inherits List(Of Parameter)

        Public Sub Append(ByVal p As Parameter)
            Add(p)
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New Parameters

        ''' <summary>
        ''' Type, Direction and Size are dropped, so the parameter holds only a name and a value;
        ''' ADO keeps them on the Parameter and uses them when it binds.
        ''' </summary>
        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVariant, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Value = Value}
        End Function

        ' Options adExecuteNoRecords runs the command without building a recordset.
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Using db As MySqlCommand = Prepared()
                ' The Parameters argument is ignored here, and the options are compared for
                ' equality rather than as flags, so adExecuteNoRecords joined with another option
                ' still builds a recordset; ADO treats Options as a bitmask and uses a Parameters
                ' array as the parameter values.
                If Options = ExecuteOptionEnum.adExecuteNoRecords Then
                    RecordsAffected = db.ExecuteNonQuery()
                    Return Nothing
                End If
                Dim rs As New Recordset With {.ActiveConnection = ActiveConnection}
                rs.Load(db)
                Return rs
            End Using
        End Function

        ' A stored procedure takes its parameters by name; a text command binds them to its ? in order.
        Friend Function Prepared() As MySqlCommand
            Dim db As New MySqlCommand(CommandText, If(ActiveConnection Is Nothing, Nothing, ActiveConnection.Db))
            If CommandType = CommandTypeEnum.adCmdStoredProc Then db.CommandType = Data.CommandType.StoredProcedure
            For Each p As Parameter In Parameters
                Dim value As Object = If(p.Value, DBNull.Value)
                If CommandType = CommandTypeEnum.adCmdStoredProc Then
                    db.Parameters.AddWithValue(p.Name, value)
                Else
                    db.Parameters.Add(New MySqlParameter With {.Value = value})
                End If
            Next
            Return db
        End Function
    End Class

    ' Every recordset is read whole when it opens, so its rows stay after ActiveConnection is cleared.
    Public Class Recordset
        Public Property CursorLocation As CursorLocationEnum
        Public Property CursorType As CursorTypeEnum
        Public Property LockType As LockTypeEnum
        Public Property Source As Object
        Public Property ActiveConnection As Object
        Friend Names As New List(Of String)
        Friend Rows As New List(Of Object())
        Friend Position As Integer

        ' A bare name as the source reads that table or view.
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As Object = Nothing, Optional ByVal LockType As Object = Nothing, Optional ByVal Options As Object = Nothing)
            ' CursorType, LockType and Options are ignored, and opening again adds further names
            ' and rows to the ones already read, where ADO raises an error on a recordset that is
            ' already open.
            If Source IsNot Nothing Then Me.Source = Source
            If ActiveConnection IsNot Nothing Then Me.ActiveConnection = ActiveConnection
            Dim cmd As Command = TryCast(Me.Source, Command)
            If cmd Is Nothing Then
                Dim text As String = CStr(Me.Source).Trim()
                If Not text.Contains(" ") Then text = "SELECT * FROM `" & text & "`"
                cmd = New Command With {.ActiveConnection = Me.ActiveConnection, .CommandText = text}
            End If
            Using db As MySqlCommand = cmd.Prepared()
                Load(db)
            End Using
        End Sub

        Friend Sub Load(ByVal db As MySqlCommand)
            Using reader As MySqlDataReader = db.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    Names.Add(reader.GetName(i))
                Next
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    Rows.Add(values)
                End While
            End Using
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' ADO raises an error on MoveNext at EOF; here the position just grows and EOF stays True.
        ''' </summary>
        Public Sub MoveNext()
            Position += 1
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly mRecordset As Recordset

        Friend Sub New(ByVal Recordset As Recordset)
            mRecordset = Recordset
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mRecordset.Names.Count
            End Get
        End Property

        ' By name or by number, counted from 0.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim i As Integer
                If TypeOf Index Is String Then
                    i = mRecordset.Names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New ArgumentException("Item cannot be found in the collection: " & CStr(Index))
                Else
                    i = CInt(Index)
                End If
                Return New Field(mRecordset, i)
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly mRecordset As Recordset
        Private ReadOnly mIndex As Integer

        Friend Sub New(ByVal Recordset As Recordset, ByVal Index As Integer)
            mRecordset = Recordset
            mIndex = Index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mRecordset.Names(mIndex)
            End Get
        End Property

        ' DBNull for a null; reading at EOF is an error, as in ADO.
        Public ReadOnly Property Value As Object
            Get
                If mRecordset.EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return mRecordset.Rows(mRecordset.Position)(mIndex)
            End Get
        End Property
    End Class

End Namespace
