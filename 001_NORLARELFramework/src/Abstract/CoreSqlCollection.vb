' Fills a typed list from SQL through a dBClass. LoadBySQL opens the connection, runs a query and
' passes each row, wrapped in a DataReaderClass, to the subclass's CreateChild. LoadAll runs the
' subclass's SQLSelect. LoadByPage first runs a reduced query that reads only the key of each
' matching row. It keeps the keys of the requested page and loads those rows through LoadBySQL,
' recording the page count in zNbrPages.
Imports NORLAREL.Framework.Data
Imports System.Text

Namespace Abstract
    Public MustInherit Class CoreSqlCollection(Of T As CoreSqlClass)
        Inherits List(Of T)

        ''' <summary>
        ''' Each load opens this connection and closes it again in a Finally block.
        ''' </summary>
        Protected zDb As dBClass
        Public MustOverride ReadOnly Property SQLSelect() As String

        Private zNbrPages As Integer = 0
        Public ReadOnly Property GetNbrPages() As Integer
            Get
                Return zNbrPages
            End Get
        End Property

        ''' <summary>
        ''' Rows per page for LoadByPage; a value of 0 makes its Mod throw DivideByZeroException.
        ''' </summary>
        Private zTaillePages As Integer = 20
        Public Property TaillePages() As Integer
            Get
                Return zTaillePages
            End Get
            Set(ByVal Value As Integer)
                zTaillePages = Value
            End Set
        End Property

        Public Sub New(ByVal db As dBClass, Optional ByVal taillePage As Integer = 20)
            zDb = db
            zTaillePages = taillePage
        End Sub

        ''' <summary>
        ''' Rows are appended and the list is not cleared first, so two calls add the rows of both
        ''' queries.
        ''' </summary>
        Public Sub LoadBySQL(ByVal SQL As String)
            Dim cmd As IDbCommand
            ' Open must run before the command is built, because dBClass.Open can replace its
            ' underlying connection object.
            zDb.Open()
            If (zDb.Provider = ProvidersEnum.SqlServer) Then
                cmd = zDb.CreateSQLCommand(SQL)
            Else
                cmd = zDb.GetCommand(SQL)
            End If

            Dim dr As DataReaderClass = Nothing
            Try
                dr = New DataReaderClass(cmd.ExecuteReader())
                While dr.Read
                    CreateChild(dr)
                End While
            Finally
                If dr IsNot Nothing Then dr.Dispose()
                cmd.Dispose()
                zDb.Close()
            End Try

        End Sub

        Public MustOverride Sub CreateChild(ByVal RD As DataReaderClass)


        Public Overridable Sub LoadAll()
            LoadBySQL(SQLSelect)
        End Sub

        ''' <summary>
        ''' Clause keywords are matched in uppercase with a trailing space, and only their first
        ''' occurrence counts; sql without "FROM " throws ArgumentOutOfRangeException at the FROM
        ''' split.
        ''' </summary>
        Public Sub LoadByPage(ByVal sql As String, Optional ByVal pageIndex As Integer = 1, Optional ByVal refIsNumeric As Boolean = True)

            Dim cmd As IDbCommand
            Dim i As Integer
            Dim sIds As StringBuilder = New StringBuilder

            Dim sqlIds As String
            Dim s() As String
            Dim srcTable As String = String.Empty
            Dim srcFrom As String
            Dim srcWhere As String
            Dim srcGroup As String
            Dim srcHaving As String
            Dim srcOrder As String
            Dim srcChamp As String = String.Empty

            Dim r As IDataReader
            srcFrom = String.Empty
            srcWhere = String.Empty
            srcGroup = String.Empty
            srcHaving = String.Empty
            srcOrder = String.Empty
            srcChamp = String.Empty
            srcTable = String.Empty
            sqlIds = String.Empty

            Dim p As Integer
            ' Clauses are removed from the end one by one. For example, "SELECT TOP 100 * FROM
            ' Clients WHERE Ville='X' ORDER BY Nom" gives srcOrder "ORDER BY Nom", srcWhere "WHERE
            ' Ville='X' ", srcFrom "FROM Clients " and srcTable "SELECT TOP 100 * ".
            p = sql.IndexOf("ORDER BY ")
            If (p >= 0) Then
                srcOrder = sql.Substring(p, sql.Length - p)
                sql = sql.Substring(0, p)

            End If
            p = sql.IndexOf("HAVING ")
            If (p >= 0) Then
                srcHaving = sql.Substring(p, sql.Length - p)
                sql = sql.Substring(0, p)
            End If

            p = sql.IndexOf("GROUP BY ")
            If (p > 0) Then
                srcGroup = sql.Substring(p, sql.Length - p)
                sql = sql.Substring(0, p)
            End If

            p = sql.IndexOf("WHERE ")

            If (p > 0) Then
                srcWhere = sql.Substring(p, sql.Length - p)
                sql = sql.Substring(0, p)
            End If

            p = sql.IndexOf("FROM ")
            srcFrom = sql.Substring(p, sql.Length - p)
            srcTable = sql.Substring(0, p)

            p = srcTable.IndexOf(",")
            If (p > 0) Then
                srcChamp = sql.Substring(0, p)
            Else
                srcChamp = srcTable
            End If

            ' "TOP" and numeric words are dropped, so the example becomes "SELECT Ref  " and the
            ' key query reads every matching row with no TOP limit.
            s = Split(srcChamp, " ")
            srcChamp = ""

            For i = 0 To s.GetUpperBound(0)
                If (Not IsNumeric(s(i)) And s(i) <> "TOP") Then
                    srcChamp = srcChamp & s(i) & " "
                End If
            Next
            srcChamp = srcChamp.Replace("*", "Ref")

            sql = srcChamp & srcFrom & srcWhere & srcGroup & srcHaving & srcOrder

            zDb.Open()

            cmd = zDb.CreateCommand(sql)

            r = Nothing
            Try
                r = cmd.ExecuteReader

                Dim x As Integer = 0
                zNbrPages = 0

                While r.Read
                    x = x + 1

                    ' A page starts at rows 1, 1+size, 1+2×size, and so on. With a size of 20,
                    ' rows 21–40 form page 2, and 45 rows give zNbrPages 3.
                    If ((x - 1) Mod zTaillePages = 0) Then
                        zNbrPages += 1
                    End If

                    ' Reading continues past the requested page so the page count covers all rows;
                    ' a pageIndex past the last page collects no keys.
                    If (zNbrPages = pageIndex) Then
                        ' Text keys are quoted with embedded quotes doubled; numeric keys require
                        ' column 0 to be an integer.
                        If (Not refIsNumeric) Then
                            sIds.Append("'")
                            sIds.Append(r.GetString(0).Replace("'", "''"))
                            sIds.Append("'")
                        Else
                            sIds.Append(r.GetInt32(0).ToString)
                        End If
                        sIds.Append(",")
                    End If


                End While

            Finally
                If r IsNot Nothing Then r.Close()
                cmd.Dispose()
                zDb.Close()
            End Try

            ' Drops the trailing comma and keeps the first word after SELECT as the key column.
            ' The original WHERE is kept alongside the key list so grouped and joined rows stay filtered.
            If (sIds.Length > 0) Then
                sIds.Remove(sIds.Length - 1, 1)
                srcChamp = srcChamp.Replace("SELECT ", "")
                p = srcChamp.IndexOf(" ")
                srcChamp = srcChamp.Substring(0, p)
                If (srcWhere.Length > 0) Then
                    srcWhere = " WHERE (" & srcWhere.Substring(6) & ") AND "
                Else
                    srcWhere = " WHERE "
                End If
                ' For the example on page 2 this builds "SELECT TOP 100 * FROM Clients  WHERE
                ' (Ville='X' ) AND Ref IN (21,…,40) ORDER BY Nom".
                sqlIds = srcTable & srcFrom & srcWhere & srcChamp & " IN (" & sIds.ToString & ") " & srcGroup & srcHaving & srcOrder
            Else
                ' "WHERE 1=2" returns no rows, so nothing is added.
                sqlIds = srcTable & srcFrom & " WHERE 1=2"
            End If


            LoadBySQL(sqlIds)

        End Sub

        ''' <summary>
        ''' A failure is rethrown as a plain Exception that carries only the message.
        ''' </summary>
        Public Overridable Sub Execute(ByVal Sql As String)

            zDb.Open()

            Dim cmd As IDbCommand = zDb.GetCommand(Sql)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New Exception(ex.Message)
            Finally
                cmd.Dispose()
                zDb.Close()
            End Try

        End Sub

    End Class
End Namespace
