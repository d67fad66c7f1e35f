Imports System.Data


Namespace Data

''' <summary>
''' IDataReader wrapper whose typed getters return a default instead of throwing on DB null. Nothing
''' becomes 0, False, Guid.Empty or a NUL char. Strings become String.Empty and dates
''' DateTime.MinValue. A real zero therefore looks like a null; use IsDBNull or the GetNull methods
''' to tell them apart.
''' </summary>
Public Class DataReaderClass
    Implements IDataReader

    ''' <summary>
    ''' The wrapped reader that every member forwards to. Either constructor sets it, and only Close
    ''' and Dispose test it for Nothing, so all other members assume it is set.
    ''' </summary>
    Private zDataReader As IDataReader

    ''' <summary>
    ''' Takes an existing reader as it is, without opening or reading anything. The caller and this
    ''' wrapper then share that reader, and Close and Dispose here act on it.
    ''' </summary>
    Public Sub New(ByVal dataReader As IDataReader)
        zDataReader = dataReader
    End Sub

    ''' <summary>
    ''' Opens only when closed. The command is created after Open because Open may replace the
    ''' connection object.
    ''' </summary>
    Sub New(ByVal db As dBClass, ByVal sql As String)
        If db.State = ConnectionState.Closed Then
            db.Open()
        End If

        ' The reader stays bound to db's connection. Nothing in this class closes db, so closing
        ' or disposing the wrapper ends the reader but leaves the connection as it is.
        zDataReader = db.CreateCommand(sql).ExecuteReader()
    End Sub


    Public Sub Close() Implements System.Data.IDataReader.Close
        ' Safe to call with no reader or an already closed one.
        If (zDataReader Is Nothing) Then
            Return
        End If
        If (zDataReader.IsClosed = False) Then
            zDataReader.Close()
        End If
    End Sub

    Public ReadOnly Property Depth() As Integer Implements System.Data.IDataReader.Depth
        Get
            Return zDataReader.Depth
        End Get
    End Property

    Public Function GetSchemaTable() As System.Data.DataTable Implements System.Data.IDataReader.GetSchemaTable
        Return zDataReader.GetSchemaTable
    End Function

    Public ReadOnly Property IsClosed() As Boolean Implements System.Data.IDataReader.IsClosed
        Get
            Return zDataReader.IsClosed
        End Get
    End Property

    Public Function NextResult() As Boolean Implements System.Data.IDataReader.NextResult
        Return zDataReader.NextResult
    End Function

    Public Function Read() As Boolean Implements System.Data.IDataReader.Read
        ' Read must return True before any getter is used. Every typed getter below tests IsDBNull
        ' on the current row only.
        Return zDataReader.Read()
    End Function

    Public ReadOnly Property RecordsAffected() As Integer Implements System.Data.IDataReader.RecordsAffected
        Get
            Return zDataReader.RecordsAffected
        End Get
    End Property

    Public ReadOnly Property FieldCount() As Integer Implements System.Data.IDataReader.FieldCount
        Get
            Return zDataReader.FieldCount
        End Get
    End Property

    ''' <summary>
    ''' Testing IsDBNull first means the inner getter is never called on a null column, which
    ''' ADO.NET readers generally reject with an exception. The typed getters that follow repeat
    ''' this pattern, and Return Nothing gives each type's default value, here False.
    ''' </summary>
    Public Function GetBoolean(ByVal i As Integer) As Boolean Implements System.Data.IDataReader.GetBoolean
        ' Retourne un Boolean
        If zDataReader.IsDBNull(i) Then
            Return Nothing
        Else
            Return zDataReader.GetBoolean(i)
        End If
    End Function

    Public Function GetByte(ByVal i As Integer) As Byte Implements System.Data.IDataReader.GetByte
        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else

            Return zDataReader.GetByte(i)
        End If
    End Function

    Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataReader.GetBytes
        If zDataReader.IsDBNull(i) Then

            ' A null column reports zero bytes read.
            Return Nothing
        Else

            ' For a non-null column the call passes through unchanged, so the inner reader's own
            ' rules for fieldOffset, buffer and length apply.
            Return zDataReader.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
        End If
    End Function

    Public Function GetChar(ByVal i As Integer) As Char Implements System.Data.IDataReader.GetChar
        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else

            Return zDataReader.GetChar(i)
        End If
    End Function

    Public Function GetChars(ByVal i As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataReader.GetChars
        If zDataReader.IsDBNull(i) Then
            ' As in GetBytes, a null column reports 0 characters read and nothing is written to
            ' the buffer.
            Return Nothing
        Else
            Return zDataReader.GetChars(i, fieldoffset, buffer, bufferoffset, length)
        End If
    End Function

    ''' <summary>
    ''' There is no null test here. The call goes straight to the inner reader, as do
    ''' GetDataTypeName, GetFieldType, GetName and GetOrdinal below.
    ''' </summary>
    Public Function GetData(ByVal i As Integer) As System.Data.IDataReader Implements System.Data.IDataReader.GetData

        Return zDataReader.GetData(i)
    End Function

    Public Function GetDataTypeName(ByVal i As Integer) As String Implements System.Data.IDataReader.GetDataTypeName
        Return zDataReader.GetDataTypeName(i)
    End Function

    Public Function GetDateTime(ByVal i As Integer) As Date Implements System.Data.IDataReader.GetDateTime
        If zDataReader.IsDBNull(i) Then
            ' Callers can test for DateTime.MinValue to detect a null date.
            Return DateTime.MinValue
        Else
            Return zDataReader.GetDateTime(i)
        End If
    End Function

    Public Function GetDecimal(ByVal i As Integer) As Decimal Implements System.Data.IDataReader.GetDecimal
        If zDataReader.IsDBNull(i) Then
            Return Nothing
        Else
            Return zDataReader.GetDecimal(i)
        End If

    End Function

    Public Function GetDouble(ByVal i As Integer) As Double Implements System.Data.IDataReader.GetDouble
        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else

            Return zDataReader.GetDouble(i)
        End If

    End Function

    Public Function GetFieldType(ByVal i As Integer) As System.Type Implements System.Data.IDataReader.GetFieldType
        Return zDataReader.GetFieldType(i)
    End Function

    Public Function GetFloat(ByVal i As Integer) As Single Implements System.Data.IDataReader.GetFloat

        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else
            Return zDataReader.GetFloat(i)
        End If
    End Function

    Public Function GetGuid(ByVal i As Integer) As System.Guid Implements System.Data.IDataReader.GetGuid

        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else
            Return zDataReader.GetGuid(i)
        End If
    End Function

    Public Function GetInt16(ByVal i As Integer) As Short Implements System.Data.IDataReader.GetInt16
        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else
            Return zDataReader.GetInt16(i)
        End If
    End Function

    Public Function GetInt32(ByVal i As Integer) As Integer Implements System.Data.IDataReader.GetInt32
        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else

            Return zDataReader.GetInt32(i)
        End If

    End Function

    Public Function GetInt64(ByVal i As Integer) As Long Implements System.Data.IDataReader.GetInt64

        If zDataReader.IsDBNull(i) Then

            Return Nothing
        Else

            Return zDataReader.GetInt64(i)
        End If
    End Function

    Public Function GetName(ByVal i As Integer) As String Implements System.Data.IDataReader.GetName
        Return zDataReader.GetName(i)
    End Function

    Public Function GetOrdinal(ByVal name As String) As Integer Implements System.Data.IDataReader.GetOrdinal
        Return zDataReader.GetOrdinal(name)
    End Function

    Public Function GetString(ByVal i As Integer) As String Implements System.Data.IDataReader.GetString
        If zDataReader.IsDBNull(i) Then
            Return String.Empty
        Else
            Return zDataReader.GetString(i)
        End If
    End Function

    ''' <summary>
    ''' Also returns DBNull.Value unchanged.
    ''' </summary>
    Public Function GetValue(ByVal i As Integer) As Object Implements System.Data.IDataReader.GetValue

        Return zDataReader.GetValue(i)
    End Function

    Public Function GetValues(ByVal values() As Object) As Integer Implements System.Data.IDataReader.GetValues

        ' Copies the current row into values unchanged, so null columns appear there as
        ' DBNull.Value rather than the typed defaults. The result is the number of values copied.
        Return zDataReader.GetValues(values)
    End Function

    Public Function IsDBNull(ByVal i As Integer) As Boolean Implements System.Data.IDataReader.IsDBNull
        Return zDataReader.IsDBNull(i)
    End Function

    ''' <summary>
    ''' No null defaulting here: DBNull.Value comes back as is.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements System.Data.IDataRecord.Item
        Get
            Return zDataReader(i)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal name As String) As Object Implements System.Data.IDataRecord.Item
        Get
            ' The name lookup is left to the inner reader, so an unknown name fails there. Like
            ' the index version, a null column gives DBNull.Value.
            Return zDataReader(name)

        End Get
    End Property

    ''' <summary>
    ''' Unlike Close, this does not check IsClosed first; it disposes the inner reader whether it is
    ''' open or not. The field keeps its reference afterwards.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not zDataReader Is Nothing Then
            zDataReader.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Unlike GetDateTime, a null column does not become DateTime.MinValue here. Value is assigned
    ''' only when the column holds a date, and a new object is returned on each call.
    ''' </summary>
    Public Function GetNullDate(ByVal fieldname As String) As NORLAREL.Framework.NullTypes.NullDateClass
        Dim m As NORLAREL.Framework.NullTypes.NullDateClass
        Dim n As Integer

        m = New NORLAREL.Framework.NullTypes.NullDateClass
        ' GetOrdinal throws for a name the result set lacks, and FieldExists can test the name
        ' first. The same holds for every by-name method below.
        n = zDataReader.GetOrdinal(fieldname)

        ' For a null column, Value is left unassigned.
        If zDataReader.IsDBNull(n) = False Then
            ' The inner reader is called directly because the null case has already been ruled
            ' out.
            m.Value = zDataReader.GetDateTime(n)
        End If

        Return m
    End Function

    ''' <summary>
    ''' Reads the value according to the column's CLR type, so the same call serves decimal, 64-bit,
    ''' 32-bit, 16-bit and byte columns.
    ''' </summary>
    Public Function GetNullInt(ByVal fieldname As String) As NORLAREL.Framework.NullTypes.NullIntClass
        Dim f As New NORLAREL.Framework.NullTypes.NullIntClass
        Dim n As Integer
        Dim type As String

        n = zDataReader.GetOrdinal(fieldname)

        If zDataReader.IsDBNull(n) = False Then
            ' Dispatches on the lower-cased CLR type name. Types not listed, such as strings,
            ' leave Value unassigned.
            type = zDataReader.GetFieldType(n).Name.ToLower

            ' For example, a column whose field type is System.Int32 has the Name "Int32", which
            ' is lowered to "int32" and takes the third branch.
            Select Case type
                Case "decimal"
                    ' Convert.ToInt32 rounds to the nearest integer with ties to even, so 2.5
                    ' gives 2 and 3.5 gives 4.
                    f.Value = Convert.ToInt32(zDataReader.GetDecimal(n))
                Case "int64"
                    f.Value = zDataReader.GetInt64(n)
                Case "int32"
                    f.Value = zDataReader.GetInt32(n)
                Case "int16"
                    f.Value = zDataReader.GetInt16(n)
                Case "byte"
                    f.Value = zDataReader.GetByte(n)
            End Select
            
        End If

        Return f
    End Function

    ''' <summary>
    ''' Unlike GetNullInt, there is no dispatch on the column type. The value is always read with
    ''' GetDecimal, so the inner reader must be able to return this column as Decimal.
    ''' </summary>
    Public Function GetNullMoney(ByVal fieldname As String) As NORLAREL.Framework.NullTypes.NullIntClass
        Dim f As New NORLAREL.Framework.NullTypes.NullIntClass
        Dim n As Integer

        n = zDataReader.GetOrdinal(fieldname)

        If zDataReader.IsDBNull(n) = False Then
            ' Amounts lose their fractional part by the same rounding: 12.50 gives 12 and 13.50
            ' gives 14.
            f.Value = Convert.ToInt32(zDataReader.GetDecimal(n))
        End If

        Return f
    End Function

    Public Function GetNullSingle(ByVal fieldname As String) As NORLAREL.Framework.NullTypes.NullSingleClass
        Dim f As New NORLAREL.Framework.NullTypes.NullSingleClass
        Dim n As Integer
        Dim t As String

        n = zDataReader.GetOrdinal(fieldname)

        If zDataReader.IsDBNull(n) = False Then
            ' Type names are compared case-sensitively here, unlike in GetNullInt.
            t = zDataReader.GetFieldType(n).Name
            ' A Decimal column is narrowed to Single, losing digits beyond about 7 significant
            ' ones. Types not listed, such as integers, leave Value unassigned.
            Select Case t
                Case "Double"
                    f.Value = zDataReader.GetDouble(n)
                Case "Single"
                    f.Value = zDataReader.GetFloat(n)
                Case "Decimal"
                    f.Value = Convert.ToSingle(zDataReader.GetDecimal(n))
            End Select

        End If

        Return f
    End Function

    ''' <summary>
    ''' By-name counterpart of GetValue(Integer). A null column still yields DBNull.Value.
    ''' </summary>
    Public Function GetValue(ByVal fieldName As String) As Object
        Dim n As Integer

        n = zDataReader.GetOrdinal(fieldName)
        ' Calling the wrapper's own index overload rather than the inner reader is what gives each
        ' by-name method below the same null defaults as its index version.
        Return GetValue(n)
    End Function

    Public Function GetString(ByVal fieldName As String) As String
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' Through GetString(Integer), a null column gives String.Empty.
        Return GetString(n)
    End Function

    Public Function GetInt(ByVal fieldName As String) As Integer
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' Non-numeric values, including DB null, give 0. A numeric string such as "42" is
        ' converted to 42.
        If IsNumeric(GetValue(n)) = True Then
            ' GetValue is read a second time, and the Object is converted to Integer on return. A
            ' fractional value rounds to even, so 2.5 gives 2 and 3.5 gives 4. A value outside the
            ' Integer range raises OverflowException.
            Return GetValue(n)
        Else
            Return 0
        End If
    End Function

    Public Function GetInt32(ByVal fieldName As String) As Integer
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' A null column gives 0 through the index overload. No type dispatch happens, so the inner
        ' GetInt32 must accept the column's type.
        Return GetInt32(n)
        
    End Function


    Public Function GetInt64(ByVal fieldName As String) As Long
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' As with GetInt32 by name, a null column gives 0 through the index overload, and the
        ' inner GetInt64 must accept the column's type.
        Return GetInt64(n)

    End Function


    Public Function GetInt16(ByVal fieldName As String) As Short
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' A null column gives 0 through GetInt16(Integer).
        Return GetInt16(n)

    End Function

    ''' <summary>
    ''' Returns the byte widened to Short.
    ''' </summary>
    Public Function GetByte(ByVal fieldName As String) As Short
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' The Byte from GetByte(Integer) widens to Short without loss, since 0 to 255 fits. A null
        ' column gives 0.
        Return GetByte(n)

    End Function

    Public Function GetFloat(ByVal fieldName As String) As Single
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' A null column gives 0.0 through GetFloat(Integer). The inner GetFloat is used only for
        ' non-null columns.
        Return GetFloat(n)

    End Function


    Public Function GetDouble(ByVal fieldName As String) As Double
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        Return GetDouble(n)

    End Function

    ''' <summary>
    ''' Returns Single, which keeps about 7 significant digits, so 12345678.9 comes back near
    ''' 12345680.
    ''' </summary>
    Public Function GetDecimal(ByVal fieldName As String) As Single
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' GetDecimal(Integer) supplies 0D for a null column, which converts to 0.0. Otherwise the
        ' decimal is narrowed to Single as described above.
        Return Convert.ToSingle(GetDecimal(n))

    End Function

    Public Function GetBoolean(ByVal fieldName As String) As Boolean
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' A null column gives False, the same as a stored False.
        Return GetBoolean(n)

    End Function
    Public Function GetDateTime(ByVal fieldName As String) As Date
        Dim n As Integer
        n = zDataReader.GetOrdinal(fieldName)

        ' A null column gives DateTime.MinValue through the index overload.
        Return GetDateTime(n)

    End Function

    ''' <summary>
    ''' Lets callers test a name before using the by-name getters, which throw when GetOrdinal
    ''' cannot find it.
    ''' </summary>
    Public Function FieldExists(ByVal name As String) As Boolean
        Dim i As Integer
        Try
            ' GetOrdinal throws for an unknown name. Any exception here is taken to mean the field
            ' is absent.
            i = zDataReader.GetOrdinal(name)
            Return True
        Catch
            Return False
        End Try

    End Function

End Class

End Namespace
