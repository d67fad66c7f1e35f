Imports System.Text
Imports System.Globalization

Namespace Data
    ''' <summary>
    ''' IDbCommand wrapper that builds UPDATE, INSERT and DELETE text for one table from the Fields
    ''' values and runs it on zDb. The interface members only forward to zDbCommand, which only the
    ''' Execute methods assign, so one of those methods must have run first.
    ''' </summary>
    Public Class DbCommandClass : Implements IDbCommand
        Private zDb As dBClass
        Private zDbCommand As IDbCommand
        Private zNomTable As String
        Private zKeyField As String
        Private zKeyValue As String
        ''' <summary>
        ''' Maps each field name to ready-made SQL literal text, filled by the Fields indexer.
        ''' Setting a name again overwrites its earlier literal.
        ''' </summary>
        Private zFields As New Dictionary(Of String, String)

#Region "Implémentation de IDbCommand"
#Region "Propriétés interface IDbCommand"

        ''' <summary>
        ''' Always reports Text, and the setter forces Text on the inner command whatever value is
        ''' passed.
        ''' </summary>
        Public Property CommandType() As System.Data.CommandType Implements System.Data.IDbCommand.CommandType
            Get
                Return CommandType.Text
            End Get
            Set(ByVal Value As System.Data.CommandType)
                zDbCommand.CommandType = CommandType.Text
            End Set
        End Property

        Public Property CommandTimeout() As Integer Implements System.Data.IDbCommand.CommandTimeout
            Get
                Return zDbCommand.CommandTimeout
            End Get
            Set(ByVal Value As Integer)
                zDbCommand.CommandTimeout = Value
            End Set
        End Property

        Public Property Connection() As System.Data.IDbConnection Implements System.Data.IDbCommand.Connection
            Get
                Return zDbCommand.Connection
            End Get
            Set(ByVal Value As System.Data.IDbConnection)
                zDbCommand.Connection = Value
            End Set
        End Property

        Public ReadOnly Property Parameters() As System.Data.IDataParameterCollection Implements System.Data.IDbCommand.Parameters
            Get
                Return zDbCommand.Parameters
            End Get
        End Property

        Public Property Transaction() As System.Data.IDbTransaction Implements System.Data.IDbCommand.Transaction
            Get
                Return zDbCommand.Transaction
            End Get
            Set(ByVal Value As System.Data.IDbTransaction)
                zDbCommand.Transaction = Value
            End Set
        End Property

        Public Property CommandText() As String Implements System.Data.IDbCommand.CommandText
            Get
                Return zDbCommand.CommandText
            End Get
            Set(ByVal Value As String)
                zDbCommand.CommandText = Value
            End Set
        End Property

        Public Property UpdatedRowSource() As System.Data.UpdateRowSource Implements System.Data.IDbCommand.UpdatedRowSource
            Get
                Return zDbCommand.UpdatedRowSource
            End Get
            Set(ByVal value As System.Data.UpdateRowSource)
                zDbCommand.UpdatedRowSource = value
            End Set
        End Property
#End Region

#Region "Méthodes interface IDbCommand"
        Public Sub Cancel() Implements System.Data.IDbCommand.Cancel
            zDbCommand.Cancel()
        End Sub

        ''' <summary>
        ''' Guarded because zDbCommand stays Nothing until an Execute method has built a command.
        ''' </summary>
        Public Sub Dispose() Implements System.Data.IDbCommand.Dispose
            If Not zDbCommand Is Nothing Then
                zDbCommand.Dispose()
            End If
        End Sub

        Public Sub Prepare() Implements System.Data.IDbCommand.Prepare
            zDbCommand.Prepare()
        End Sub

        Public Function CreateParameter() As System.Data.IDbDataParameter Implements System.Data.IDbCommand.CreateParameter
            Return zDbCommand.CreateParameter()
        End Function

        Public Overloads Function ExecuteReader(ByVal Behavior As System.Data.CommandBehavior) As System.Data.IDataReader Implements System.Data.IDbCommand.ExecuteReader
            Return zDbCommand.ExecuteReader(Behavior)
        End Function

        Public Overloads Function ExecuteReader() As System.Data.IDataReader Implements System.Data.IDbCommand.ExecuteReader
            Return zDbCommand.ExecuteReader
        End Function

        Public Function ExecuteScalar() As Object Implements System.Data.IDbCommand.ExecuteScalar
            Return zDbCommand.ExecuteScalar
        End Function

        Public Function ExecuteNonQuery() As Integer Implements System.Data.IDbCommand.ExecuteNonQuery
            Return zDbCommand.ExecuteNonQuery
        End Function
#End Region
#End Region

#Region "Constructeurs"
        Sub New(ByVal db As dBClass)
            zDb = db
        End Sub

        Sub New(ByVal db As dBClass, ByVal nomTable As String, ByVal keyField As String)
            zNomTable = nomTable
            zKeyField = keyField
            zDb = db
        End Sub

        Sub New(ByVal db As dBClass, ByVal nomTable As String, ByVal keyField As String, ByVal keyValue As String)
            zNomTable = nomTable
            zKeyField = keyField
            zKeyValue = keyValue
            zDb = db
        End Sub
#End Region

#Region "Proprietes"
        ''' <summary>
        ''' Stores the integer as text, so AddKeyParameter later binds a string as the key value.
        ''' </summary>
        Public WriteOnly Property SetKey() As Integer
            Set(ByVal value As Integer)
                zKeyValue = value.ToString
            End Set
        End Property
        ''' <summary>
        ''' The setter turns Value into SQL literal text, chosen by the short name of its runtime
        ''' type. Strings are quoted with single quotes doubled ('O''Brien'). Numbers use the
        ''' invariant culture, so 2.5 is written 2.5 and never 2,5, and Double uses the round-trip
        ''' format. Nothing becomes NULL, and the Null* and StringExClass types supply their own
        ''' ToDb text. A type not listed leaves the dictionary unchanged. The getter returns that
        ''' literal, not the original value, and throws KeyNotFoundException for a name never set.
        ''' </summary>
        Default Public Property Fields(ByVal FieldName As String) As Object
            Get
                Return zFields.Item(FieldName)
            End Get
            Set(ByVal Value As Object)
                If Value Is Nothing Then
                    zFields.Item(FieldName) = "NULL"
                    Exit Property
                End If
                Select Case Value.GetType.Name
                    Case "String"
                        zFields.Item(FieldName) = "'" & CStr(Value).Replace("'", "''") & "'"
                    Case "NullStringClass"
                        zFields.Item(FieldName) = DirectCast(Value, NullTypes.NullStringClass).ToDb
                    Case "Int32", "Int16", "Int64"
                        ' Int16 and Int32 are widened to Long so one branch formats all three
                        ' sizes.
                        zFields.Item(FieldName) = CLng(Value).ToString(CultureInfo.InvariantCulture)
                    Case "NullIntClass"
                        zFields.Item(FieldName) = DirectCast(Value, NullTypes.NullIntClass).ToDb
                    Case "Single"
                        zFields.Item(FieldName) = CSng(Value).ToString(CultureInfo.InvariantCulture)
                    Case "Double"
                        zFields.Item(FieldName) = CDbl(Value).ToString("R", CultureInfo.InvariantCulture)
                    Case "Decimal"
                        zFields.Item(FieldName) = CDec(Value).ToString(CultureInfo.InvariantCulture)
                    Case "NullSingleClass"
                        zFields.Item(FieldName) = DirectCast(Value, NullTypes.NullSingleClass).ToDb
                    Case "Boolean"
                        zFields.Item(FieldName) = CBool(Value).ToString()
                    Case "DateTime"
                        ' SQL Server gets the unseparated yyyyMMdd HH:mm:ss form, which it reads
                        ' the same under any language setting. Other providers get the current
                        ' culture's default date text.
                        If zDb.Provider = ProvidersEnum.SqlServer Then
                            zFields.Item(FieldName) = "'" & CDate(Value).ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
                        Else
                            zFields.Item(FieldName) = "'" & CDate(Value).ToString & "'"
                        End If
                    Case "NullDateClass"
                        zFields.Item(FieldName) = DirectCast(Value, NullTypes.NullDateClass).ToDb
                    Case "StringExClass"
                        zFields.Item(FieldName) = DirectCast(Value, TexteTypes.StringExClass).ToDb
                End Select
            End Set
        End Property
#End Region

#Region "Méthodes generiques"
        ''' <summary>
        ''' Builds UPDATE [table] SET [a]=x,[b]=y WHERE [key]=marker from zFields and binds
        ''' zKeyValue as the key parameter. Pass MustOpenDb False when the caller already holds zDb
        ''' open and will close it.
        ''' </summary>
        Public Sub ExecuteUpdate(Optional ByVal MustOpenDb As Boolean = True)
            Dim str As StringBuilder
            Dim pair As KeyValuePair(Of String, String)

            str = New StringBuilder
            ' An empty field set is refused because the SET list would be empty.
            If zFields.Count = 0 Then Throw New Exception("")
            str.Append("UPDATE [")
            str.Append(zNomTable)
            str.Append("] SET ")
            For Each pair In zFields
                str.Append("[")
                str.Append(pair.Key)
                str.Append("]=")
                str.Append(pair.Value)
                str.Append(",")
            Next
            ' Drops the trailing comma left by the loop.
            str.Remove(str.Length - 1, 1)
            str.Append(" WHERE [")
            str.Append(zKeyField)
            str.Append("]=")
            str.Append(KeyParameterMarker())
            ' Opened outside the Try, so Close runs only after a successful open.
            If MustOpenDb Then zDb.Open()
            Try
                zDbCommand = zDb.GetCommand(str.ToString)
                AddKeyParameter(zDbCommand)
                zDbCommand.ExecuteNonQuery()
            Finally
                If MustOpenDb Then zDb.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Inserts one row from zFields and returns the identity read inside the same transaction,
        ''' so the value returned belongs to the committed insert. On any failure the transaction is
        ''' rolled back and the shared DbAcces exception is thrown in place of the original.
        ''' </summary>
        Public Function ExecuteInsert() As Integer
            Dim str As StringBuilder
            Dim pair As KeyValuePair(Of String, String)
            Dim tr As IDbTransaction
            Dim id As Integer

            str = New StringBuilder
            str.Append("INSERT INTO [")
            str.Append(zNomTable)
            str.Append("] (")
            For Each pair In zFields
                str.Append("[")
                str.Append(pair.Key)
                str.Append("],")
            Next
            str.Remove(str.Length - 1, 1)
            str.Append(") VALUES (")
            ' This second pass enumerates the same unmodified dictionary in the same order as the
            ' column list, so each value stays aligned with its column.
            For Each pair In zFields
                str.Append(pair.Value)
                str.Append(",")
            Next
            str.Remove(str.Length - 1, 1)
            str.Append(")")
            zDb.Open()
            zDbCommand = zDb.GetCommand(str.ToString)
            tr = zDb.BeginTransaction
            zDbCommand.Transaction = tr
            Try
                zDbCommand.ExecuteNonQuery()
                ' Reuses the command, still bound to the transaction, to fetch the identity just
                ' generated.
                zDbCommand.CommandText = "SELECT @@IDENTITY"
                id = CType(zDbCommand.ExecuteScalar, Integer)
                tr.Commit()
                Return id
            Catch ex As Exception
                tr.Rollback()
                tr.Dispose()
                Throw Erreurs.ErrListe(ErreursEnum.DbAcces)
            Finally
                zDb.Close()
            End Try
        End Function

        ''' <summary>
        ''' Deletes the row whose key field equals zKeyValue. Any failure, including opening zDb,
        ''' surfaces as the shared DbAcces exception, and zDb is closed either way.
        ''' </summary>
        Public Sub ExecuteDelete()
            Try
                Dim str As StringBuilder

                str = New StringBuilder
                str.Append("DELETE FROM [")
                str.Append(zNomTable)
                str.Append("] WHERE [")
                str.Append(zKeyField)
                str.Append("]=")
                str.Append(KeyParameterMarker())
                zDb.Open()
                zDbCommand = zDb.GetCommand(str.ToString)
                AddKeyParameter(zDbCommand)
                zDbCommand.ExecuteNonQuery()
            Catch ex As Exception
                Throw Erreurs.ErrListe(ErreursEnum.DbAcces)
            Finally
                zDb.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Neither opens nor closes zDb, so the caller must already have it open. It also replaces
        ''' zDbCommand.
        ''' </summary>
        Public Sub ExecuteSQL(ByVal sql As String)
            zDbCommand = zDb.GetCommand(sql)
            zDbCommand.ExecuteNonQuery()
        End Sub

        Public Function ExecuteSQLScalar(ByVal sql As String) As Object
            zDbCommand = zDb.GetCommand(sql)
            Return zDbCommand.ExecuteScalar
        End Function

        Private Function KeyParameterMarker() As String
            If zDb.Provider = ProvidersEnum.SqlServer Then
                Return "@KeyValue"
            Else
                Return "?"
            End If
        End Function

        ''' <summary>
        ''' Each Execute method builds a fresh command before calling this, so the command carries
        ''' exactly one key parameter.
        ''' </summary>
        Private Sub AddKeyParameter(ByVal cmd As IDbCommand)
            Dim prm As IDbDataParameter = cmd.CreateParameter()
            prm.ParameterName = "@KeyValue"
            prm.Value = zKeyValue
            cmd.Parameters.Add(prm)
        End Sub
#End Region

    End Class
End Namespace
