' Wraps an ADO connection to the Access database in the template's data folder. The constructor
' opens the connection once, and each method reuses it. The read methods return client-side
' recordsets detached from the connection, and InsertContract adds a contract row and returns its
' new identity value.
Imports ADODB

Public Class clsDAL

    Private mConn As Connection

    Sub New()
        ' A failed open is only reported by a message, and the object is still constructed.
        On Error GoTo ErrHandler
        mConn = New ADODB.Connection
        mConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                CurrentDocument.AttachedTemplate.path & "\data\TreyResearch.mdb"
        mConn.Open()
        Exit Sub

ErrHandler:
        MsgBox("A connection to the Client Tracking database could not be established. Please contact your administrator.")


    End Sub

    Public Function GetActiveCustomerList() As ADODB.Recordset
        Dim myResult As New ADODB.Recordset

        myResult.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        myResult.Open("qryActiveClientList", mConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' Setting the connection to Nothing detaches the recordset, because the client cursor has
        ' already fetched every row.
        myResult.ActiveConnection = Nothing

        Return myResult
    End Function


    Public Function GetCustomerRecord(ByVal ClientID As String) As ADODB.Recordset

        Dim cmd As New ADODB.Command
        Dim p As ADODB.Parameter
        Dim myResult As ADODB.Recordset


        With cmd
            .ActiveConnection = mConn
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryLookupClientRecord"

            p = .CreateParameter("CustID", ADODB.DataTypeEnum.adVariant, ADODB.ParameterDirectionEnum.adParamInput, 0, ClientID)

            .Parameters.Append(p)
        End With

        myResult = New ADODB.Recordset
        With myResult
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockBatchOptimistic 'update and then submit
            .Source = cmd 'Set source of recordset to command object
            .Open()
        End With
        myResult.ActiveConnection = Nothing

        Return myResult

    End Function

    Public Function InsertContract(ByVal ClientID As String, ByVal AgreementDate As String, ByVal FileNetworkPath As String) As String
        Dim cmd As New Command
        Dim result As String
        Dim sqlText = "SELECT @@Identity"
        Dim rs As ADODB.Recordset

        On Error GoTo ErrHandler
        cmd.ActiveConnection = mConn
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.CommandText = "INSERT INTO tblContracts(ClientID, AgreementDate, NetworkPath) Values(?, ?, ?)"
        ' Each size is the value's length but at least 1, so an empty ClientID is sent as "" with
        ' size 1. The "" & prefix turns Nothing into an empty string.
        cmd.Parameters.Append(cmd.CreateParameter("ClientID", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(ClientID), 1), "" & ClientID))
        cmd.Parameters.Append(cmd.CreateParameter("AgreementDate", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(AgreementDate), 1), "" & AgreementDate))
        cmd.Parameters.Append(cmd.CreateParameter("NetworkPath", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(FileNetworkPath), 1), "" & FileNetworkPath))

        cmd.Execute(, , ADODB.ExecuteOptionEnum.adExecuteNoRecords)

        cmd = Nothing

        ' @@Identity is read on the same connection straight after the insert, so it yields the
        ' key given to the new tblContracts row.
        rs = mConn.Execute(sqlText)
        result = rs.Fields(0).Value

        cmd = Nothing
        rs = Nothing

        Return result

ErrHandler:

        ' The normal path returns before this label, so 0 is returned only after an error, and the
        ' caller receives it as the string "0".
        Return 0

    End Function
End Class
