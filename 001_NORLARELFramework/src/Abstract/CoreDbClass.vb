Imports NORLAREL.Framework.Data

Namespace Abstract
    ''' <summary>
    ''' Base for entities that load and save themselves through zDb. Subclasses supply the SQL texts
    ''' and LoadReader, and the methods below open and close zDb around each call. zDb must
    ''' therefore be set through the second constructor before any of them runs.
    ''' </summary>
    Public MustInherit Class CoreDbClass
        ''' <summary>
        ''' Key used by LoadById and replaced by the identity value in dbInsert. It is 0 until the
        ''' object is loaded or inserted.
        ''' </summary>
        Protected zId As Integer
        Protected zDb As dBClass

        Protected MustOverride ReadOnly Property SQLSelect() As String
        Protected MustOverride ReadOnly Property SQLInsert() As String
        Protected MustOverride ReadOnly Property SQLUpdate() As String
        Protected MustOverride ReadOnly Property SQLDelete() As String
        Protected MustOverride ReadOnly Property SQLExists() As String
        Protected MustOverride ReadOnly Property ProcName() As String
        Public MustOverride Sub LoadReader(ByVal dR As DataReaderClass)
        Public MustOverride Sub AddParametres(ByVal CMD As System.Data.SqlClient.SqlCommand)

        Sub New()
        End Sub

        Sub New(ByVal db As NORLAREL.Framework.Data.dBClass)
            zDb = db
        End Sub

        Public Property Id() As Integer
            Get
                Return zId
            End Get
            Set(ByVal Value As Integer)
                zId = Value
            End Set
        End Property

        ''' <summary>
        ''' Opens zDb, reads at most the first row and hands it to LoadReader. With no row the
        ''' object is left unchanged. The reader and then the command are disposed before zDb
        ''' closes, even on error.
        ''' </summary>
        Protected Sub LoadBySQL(ByVal sql As String)
            Dim CMD As System.Data.IDbCommand = Nothing
            Dim dR As DataReaderClass = Nothing

            ' zDb.Open sits before the Try, so if opening fails neither the Finally block nor
            ' Close runs.
            zDb.Open()
            Try
                If zDb.Provider = NORLAREL.Framework.Data.ProvidersEnum.SqlServer Then
                    CMD = zDb.CreateSQLCommand(sql)
                Else
                    CMD = zDb.GetCommand(sql)
                End If
                dR = New DataReaderClass(CMD.ExecuteReader)
                If dR.Read Then LoadReader(dR)
            Finally
                If dR IsNot Nothing Then dR.Dispose()
                If CMD IsNot Nothing Then CMD.Dispose()
                zDb.Close()
            End Try
        End Sub

        Public Function ExecuteCommand(ByVal SQL As String) As Integer
            Dim CMD As System.Data.IDbCommand
            Dim CMDId As System.Data.IDbCommand
            Dim Id As Integer

            zDb.Open()
            CMD = zDb.GetCommand(SQL)
            CMDId = zDb.GetCommand("SELECT @@IDENTITY")
            Try
                CMD.ExecuteNonQuery()
                Dim oId As Object = CMDId.ExecuteScalar
                If oId IsNot Nothing AndAlso Not IsDBNull(oId) Then Id = CType(oId, Integer)
                Return Id
            Catch ex As Exception
                Throw New Exception(ex.Message)
            Finally
                CMD.Dispose()
                CMDId.Dispose()
                zDb.Close()
            End Try

        End Function

#Region "Accés à la base"
        Public Sub LoadById()
            Dim sql As String

            ' SQLSelect must end before any WHERE clause. For example, zId 42 appends ' WHERE
            ' Id=42'.
            sql = SQLSelect & " WHERE Id=" & zId.ToString
            LoadBySQL(sql)

        End Sub

        Public Sub dbUpdate()
            ExecuteCommand(SQLUpdate)
        End Sub

        Public Sub dbInsert()
            zId = ExecuteCommand(SQLInsert)
        End Sub

        ''' <summary>
        ''' True only when the SQLExists scalar is non-null and nonzero. A count of 3 gives True; 0,
        ''' or no row at all, gives False.
        ''' </summary>
        Public Function dbExists() As Boolean
            Dim CMD As System.Data.IDbCommand
            Dim result As Object

            zDb.Open()
            CMD = zDb.GetCommand(SQLExists)
            Try
                result = CMD.ExecuteScalar
                Return result IsNot Nothing AndAlso Not IsDBNull(result) AndAlso Convert.ToInt32(result) <> 0
            Finally
                CMD.Dispose()
                zDb.Close()
            End Try
        End Function

        Public Sub dbDelete()
            ExecuteCommand(SQLDelete)
        End Sub

        ''' <summary>
        ''' The insert path replaces zId with the new identity; the update path keeps the current
        ''' zId.
        ''' </summary>
        Public Sub dbSave()
            If dbExists() Then dbUpdate() Else dbInsert()
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Typed list for CoreDbClass descendants; it adds nothing to List(Of T).
    ''' </summary>
    Public MustInherit Class CoreDbCollection(Of T As CoreDbClass) : Inherits List(Of T)

    End Class

End Namespace
