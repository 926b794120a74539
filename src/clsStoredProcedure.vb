Imports System.Data.SqlClient

''' <summary>
''' Runs one stored procedure on SQL Server. SP_ExecuteNonQuery and SP_DataReader return 0 on
''' success, else the procedure's return value, or -1 when the call failed.
''' </summary>
Public Class clsStoredProcedure
    ''' <summary>
    ''' Name under which AddReturnParameter adds the return value and GetReturnValue looks it up.
    ''' </summary>
    Private Const _cReturnValue As String = "@RETURN_VALUE"
    ''' <summary>
    ''' Each SP_ call opens this connection; SP_ExecuteNonQuery closes it itself, while after
    ''' SP_DataReader the caller must.
    ''' </summary>
    Private _Connection As SqlConnection
    Private _Command As SqlCommand
    Private _DataReader As SqlDataReader

    Public Property StoredProcedureName As String

    Public Sub New(ConnectionString As String)
        _Connection = New SqlConnection(ConnectionString)
        _Command = New SqlCommand With {.Connection = _Connection, .CommandType = CommandType.StoredProcedure}
    End Sub

    Public Sub AddInputParameter(Name As String, Type As SqlDbType, Size As Integer, Value As Object)
        ' A Nothing value is sent as SQL NULL.
        _Command.Parameters.Add(Name, Type, Size).Value = If(Value, DBNull.Value)
    End Sub

    Public Sub AddOutputParameter(Name As String, Type As SqlDbType, Size As Integer)
        _Command.Parameters.Add(Name, Type, Size).Direction = ParameterDirection.Output
    End Sub

    Public Sub AddReturnParameter()
        _Command.Parameters.Add(_cReturnValue, SqlDbType.Int).Direction = ParameterDirection.ReturnValue
    End Sub

    Public Function SP_ExecuteNonQuery() As Integer
        Try
            OpenCommand()
            _Command.ExecuteNonQuery()
            ' Output and return parameters are filled once the procedure has run; without
            ' AddReturnParameter this gives 0.
            Return GetReturnValue()
        Catch ex As Exception
            Return -1
        Finally
            ' Runs after both the return and the catch, so the connection is closed on success and
            ' failure alike.
            CloseConnection()
        End Try
    End Function

    ''' <summary>
    ''' Leaves the connection open for GetDataReader; CloseDatareader and CloseConnection end it.
    ''' </summary>
    Public Function SP_DataReader() As Integer
        Try
            OpenCommand()
            ' The reader needs the open connection; output and return parameters only get their
            ' values after the reader is closed.
            _DataReader = _Command.ExecuteReader()
            Return 0
        Catch ex As Exception
            CloseConnection()
            Return -1
        End Try
    End Function

    Public Function GetDataReader() As SqlDataReader
        Return _DataReader
    End Function

    ''' <summary>
    ''' A missing value (Nothing or DBNull) comes back as Date.MinValue, since Nothing converts to
    ''' Date's default.
    ''' </summary>
    Public Function GetOutputParameterDate(Name As String) As Date
        Dim Value As Object = _Command.Parameters(Name).Value
        If Value Is Nothing OrElse Value Is DBNull.Value Then Return Nothing
        Return CDate(Value)
    End Function

    Public Sub CloseDatareader()
        If _DataReader IsNot Nothing Then _DataReader.Close()
    End Sub

    Public Sub CloseConnection()
        If _Connection.State <> ConnectionState.Closed Then _Connection.Close()
    End Sub

    Private Sub OpenCommand()
        ' Set on every call, so one instance can run another procedure with the parameters already
        ' added.
        _Command.CommandText = StoredProcedureName
        _Connection.Open()
    End Sub

    Private Function GetReturnValue() As Integer
        ' A NULL return value counts as success, 0.
        If _Command.Parameters.Contains(_cReturnValue) AndAlso _Command.Parameters(_cReturnValue).Value IsNot DBNull.Value Then
            Return CInt(_Command.Parameters(_cReturnValue).Value)
        End If
        Return 0
    End Function

End Class
