' Replaces the Access/Jet 4.0 OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0), which
' 001's dBClass reaches as OleDb.OleDbConnection, OleDb.OleDbCommand and OleDb.OleDbDataAdapter. The
' Access file named by "Data Source" is an SQLite database here, opened through Mono.Data.Sqlite; the
' Jet SQL that the program sends is translated by JetSql. Only what the program calls, through
' IDbConnection, IDbCommand and IDataReader, is here.
Namespace Global.OleDb

    ''' <summary>
    ''' A connection to one database file, named by the Jet connection string that dBClass builds
    ''' ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=file;..."). As with Jet, the file must exist:
    ''' DAO.DBEngine.CreateDatabase makes new ones. Each Open opens the file anew.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDbConnection

        Private zConnectionString As String = String.Empty
        Friend Inner As SqliteConnection

        Public Property ConnectionString() As String Implements IDbConnection.ConnectionString
            Get
                Return zConnectionString
            End Get
            Set(ByVal value As String)
                zConnectionString = If(value, String.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The OLE DB default, in seconds; opening a local file does not wait.
        ''' </summary>
        Public ReadOnly Property ConnectionTimeout() As Integer Implements IDbConnection.ConnectionTimeout
            Get
                Return 15
            End Get
        End Property

        ''' <summary>
        ''' An Access file holds one database, which has no name.
        ''' </summary>
        Public ReadOnly Property Database() As String Implements IDbConnection.Database
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState Implements IDbConnection.State
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Sub Open() Implements IDbConnection.Open
            If State = ConnectionState.Open Then Throw New InvalidOperationException("La connexion est déjà ouverte.")
            Dim parts As New Common.DbConnectionStringBuilder()
            parts.ConnectionString = zConnectionString
            If Not parts.ContainsKey("Data Source") Then Throw New InvalidOperationException("Data Source manquant.")
            ' A Jet database password is not kept: SQLite files carry none here.
            Inner = JetSql.Connect(CStr(parts("Data Source")), True)
        End Sub

        Public Sub Close() Implements IDbConnection.Close
            If Inner Is Nothing Then Return
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Inner.BeginTransaction()
        End Function

        Public Function BeginTransaction(ByVal il As IsolationLevel) As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Inner.BeginTransaction(il)
        End Function

        ''' <summary>
        ''' Jet has no other database behind one connection.
        ''' </summary>
        Public Sub ChangeDatabase(ByVal databaseName As String) Implements IDbConnection.ChangeDatabase
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        Public Function CreateCommand() As IDbCommand Implements IDbConnection.CreateCommand
            Return New OleDbCommand(String.Empty, Me)
        End Function

    End Class

    ''' <summary>
    ''' One statement in Jet SQL. Parameters are positional as in OLE DB: each ? takes the next
    ''' parameter's value, whatever its name. Every execution translates the current text and runs it
    ''' as a new SQLite command on the connection's file.
    ''' </summary>
    Public Class OleDbCommand
        Implements IDbCommand

        Private zConnection As OleDbConnection
        ' Holds the parameters only; it is never run.
        Private ReadOnly zParameters As New SqliteCommand

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            zConnection = connection
        End Sub

        Public Property CommandText() As String Implements IDbCommand.CommandText
        Public Property CommandTimeout() As Integer = 30 Implements IDbCommand.CommandTimeout
        Public Property CommandType() As CommandType = CommandType.Text Implements IDbCommand.CommandType
        Public Property Transaction() As IDbTransaction Implements IDbCommand.Transaction
        Public Property UpdatedRowSource() As UpdateRowSource = UpdateRowSource.Both Implements IDbCommand.UpdatedRowSource

        Public Property Connection() As IDbConnection Implements IDbCommand.Connection
            Get
                Return zConnection
            End Get
            Set(ByVal value As IDbConnection)
                zConnection = CType(value, OleDbConnection)
            End Set
        End Property

        Public ReadOnly Property Parameters() As IDataParameterCollection Implements IDbCommand.Parameters
            Get
                Return zParameters.Parameters
            End Get
        End Property

        Public Function CreateParameter() As IDbDataParameter Implements IDbCommand.CreateParameter
            Return zParameters.CreateParameter()
        End Function

        ''' <summary>
        ''' Statements run to their end when executed, so nothing is left to cancel.
        ''' </summary>
        Public Sub Cancel() Implements IDbCommand.Cancel
        End Sub

        ''' <summary>
        ''' The text is translated and prepared at each execution.
        ''' </summary>
        Public Sub Prepare() Implements IDbCommand.Prepare
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            zParameters.Dispose()
        End Sub

        Private Function Build() As SqliteCommand
            If zConnection Is Nothing OrElse zConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("La connexion n'est pas ouverte.")
            End If
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), zConnection.Inner)
            cmd.Transaction = CType(Transaction, SqliteTransaction)
            cmd.CommandTimeout = CommandTimeout
            For Each p As SqliteParameter In zParameters.Parameters
                Dim q As New SqliteParameter()
                q.Value = p.Value
                cmd.Parameters.Add(q)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer Implements IDbCommand.ExecuteNonQuery
            Using cmd As SqliteCommand = Build()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As IDataReader Implements IDbCommand.ExecuteReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As IDataReader Implements IDbCommand.ExecuteReader
            Return New OleDbDataReader(Build().ExecuteReader(behavior))
        End Function

        ''' <summary>
        ''' The first column of the first row, read as the reader reads it; Nothing without a row.
        ''' </summary>
        Public Function ExecuteScalar() As Object Implements IDbCommand.ExecuteScalar
            Using r As IDataReader = ExecuteReader()
                If r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

    End Class

    ''' <summary>
    ''' Fills a DataSet from a query on a connection, through the base class and OleDbCommand.
    ''' </summary>
    Public Class OleDbDataAdapter
        Inherits Common.DbDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            CType(Me, IDbDataAdapter).SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

    End Class

    ''' <summary>
    ''' The rows of a query. As with Jet, a name that the query lacks throws (DataReaderClass.FieldExists
    ''' relies on it), and a DATE column gives dates: the program writes them as text in the short date
    ''' form of the culture (NullDateClass.ToDb), which is read back with CDate.
    ''' </summary>
    Public Class OleDbDataReader
        Implements IDataReader

        Private ReadOnly zReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            zReader = reader
        End Sub

        Public Function GetValue(ByVal i As Integer) As Object Implements IDataRecord.GetValue
            If zReader.GetFieldType(i) Is GetType(DateTime) AndAlso Not zReader.IsDBNull(i) Then
                Return CDate(zReader.GetString(i))
            End If
            Return zReader.GetValue(i)
        End Function

        Public Function GetDateTime(ByVal i As Integer) As DateTime Implements IDataRecord.GetDateTime
            Return CDate(GetValue(i))
        End Function

        Public Function GetValues(ByVal values() As Object) As Integer Implements IDataRecord.GetValues
            Dim n As Integer = Math.Min(values.Length, zReader.FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer Implements IDataRecord.GetOrdinal
            Dim i As Integer = zReader.GetOrdinal(name)
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements IDataRecord.Item
            Get
                Return GetValue(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object Implements IDataRecord.Item
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public ReadOnly Property Depth() As Integer Implements IDataReader.Depth
            Get
                Return zReader.Depth
            End Get
        End Property

        Public ReadOnly Property IsClosed() As Boolean Implements IDataReader.IsClosed
            Get
                Return zReader.IsClosed
            End Get
        End Property

        Public ReadOnly Property RecordsAffected() As Integer Implements IDataReader.RecordsAffected
            Get
                Return zReader.RecordsAffected
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer Implements IDataRecord.FieldCount
            Get
                Return zReader.FieldCount
            End Get
        End Property

        Public Sub Close() Implements IDataReader.Close
            zReader.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            zReader.Dispose()
        End Sub

        Public Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
            Return zReader.GetSchemaTable()
        End Function

        Public Function NextResult() As Boolean Implements IDataReader.NextResult
            Return zReader.NextResult()
        End Function

        Public Function Read() As Boolean Implements IDataReader.Read
            Return zReader.Read()
        End Function

        Public Function GetBoolean(ByVal i As Integer) As Boolean Implements IDataRecord.GetBoolean
            Return zReader.GetBoolean(i)
        End Function

        Public Function GetByte(ByVal i As Integer) As Byte Implements IDataRecord.GetByte
            Return zReader.GetByte(i)
        End Function

        Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetBytes
            Return zReader.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
        End Function

        Public Function GetChar(ByVal i As Integer) As Char Implements IDataRecord.GetChar
            Return zReader.GetChar(i)
        End Function

        Public Function GetChars(ByVal i As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetChars
            Return zReader.GetChars(i, fieldoffset, buffer, bufferoffset, length)
        End Function

        Public Function GetData(ByVal i As Integer) As IDataReader Implements IDataRecord.GetData
            Return zReader.GetData(i)
        End Function

        Public Function GetDataTypeName(ByVal i As Integer) As String Implements IDataRecord.GetDataTypeName
            Return zReader.GetDataTypeName(i)
        End Function

        Public Function GetDecimal(ByVal i As Integer) As Decimal Implements IDataRecord.GetDecimal
            Return zReader.GetDecimal(i)
        End Function

        Public Function GetDouble(ByVal i As Integer) As Double Implements IDataRecord.GetDouble
            Return zReader.GetDouble(i)
        End Function

        Public Function GetFieldType(ByVal i As Integer) As Type Implements IDataRecord.GetFieldType
            Return zReader.GetFieldType(i)
        End Function

        Public Function GetFloat(ByVal i As Integer) As Single Implements IDataRecord.GetFloat
            Return zReader.GetFloat(i)
        End Function

        Public Function GetGuid(ByVal i As Integer) As Guid Implements IDataRecord.GetGuid
            Return zReader.GetGuid(i)
        End Function

        Public Function GetInt16(ByVal i As Integer) As Short Implements IDataRecord.GetInt16
            Return zReader.GetInt16(i)
        End Function

        Public Function GetInt32(ByVal i As Integer) As Integer Implements IDataRecord.GetInt32
            Return zReader.GetInt32(i)
        End Function

        Public Function GetInt64(ByVal i As Integer) As Long Implements IDataRecord.GetInt64
            Return zReader.GetInt64(i)
        End Function

        Public Function GetName(ByVal i As Integer) As String Implements IDataRecord.GetName
            Return zReader.GetName(i)
        End Function

        Public Function GetString(ByVal i As Integer) As String Implements IDataRecord.GetString
            Return zReader.GetString(i)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean Implements IDataRecord.IsDBNull
            Return zReader.IsDBNull(i)
        End Function

    End Class

End Namespace
