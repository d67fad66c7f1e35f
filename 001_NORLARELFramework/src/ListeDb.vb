' Fills a list from a database query by calling the subclass's Create once for each row read.
' LoadByPage rewrites a SELECT in two steps. First it reads only the key column of every matching
' row and keeps the keys that fall on the requested page. It then returns the original SELECT
' restricted to those keys with IN, for the caller to run through Load.
Imports NORLAREL.Framework.Data
Imports System.Text

Public MustInherit Class ListeDb(Of T)
    Inherits List(Of T)

    Protected zRupture As Integer = 0
    Protected zNr As Integer = 0
    ''' <summary>
    ''' Rows per page in LoadByPage; it also decides where each page starts.
    ''' </summary>
    Protected zTaillePages As Integer = 40
    Protected zNbrPages As Integer = 1
    Protected zNbrMaxi As Integer = 0
    Protected zPageIndex As Integer = 1
    ''' <summary>
    ''' False makes LoadByPage read the keys as strings and quote them; True reads them as Int32
    ''' values.
    ''' </summary>
    Protected zRefIsNumeric As Boolean

    Public Sub New()
        ' Classe mère: ne pas utiliser dans ce cas
        MyBase.New()
    End Sub

    Public Overridable Sub Load(ByVal SQL As String, ByVal db As dBClass)

        Dim cmd As IDbCommand = Nothing
        Dim dR As DataReaderClass = Nothing

        db.Open()
        Try
            If db.Provider = ProvidersEnum.SqlServer Then
                cmd = db.CreateSQLCommand(SQL)
            Else
                cmd = db.GetCommand(SQL)
            End If
            ' Rows are handed to Create in reader order, so the list keeps the order set by the
            ' query.
            dR = New DataReaderClass(cmd.ExecuteReader)
            While dR.Read
                Create(dR)
            End While
        Finally
            If dR IsNot Nothing Then dR.Dispose()
            If cmd IsNot Nothing Then cmd.Dispose()
            db.Close()
        End Try

    End Sub

    Public Overridable Function LoadByPage(ByVal SQL As String, ByVal db As dBClass, Optional ByVal pageIndex As Integer = 1) As String

        Dim SBr As New StringBuilder
        Dim cmd As IDbCommand = Nothing
        Dim count As Integer
        Dim i As Integer
        Dim R As IDataReader = Nothing
        Dim SQLs As String = String.Empty
        Dim piecesSQL() As String
        Dim s_Sql As String = String.Empty
        Dim f_Sql As String = String.Empty
        Dim w_Sql As String = String.Empty
        Dim g_Sql As String = String.Empty
        Dim h_Sql As String = String.Empty
        Dim u_Sql As String = String.Empty

        '' coupe le SQL en pieces
        ' order by
        i = SQL.IndexOf("ORDER BY ")
        u_Sql = SQL.Substring(i, SQL.Length - i)
        SQL = SQL.Substring(0, i)
        ' having
        i = SQL.IndexOf("HAVING ")
        If i >= 0 Then
            h_Sql = SQL.Substring(i, SQL.Length - i)
            SQL = SQL.Substring(0, i)
        End If
        ' group by
        i = SQL.IndexOf("GROUP BY ")
        If i > 0 Then
            g_Sql = SQL.Substring(i, SQL.Length - i)
            SQL = SQL.Substring(0, i)
        End If
        ' where
        i = SQL.IndexOf("WHERE ")
        If i > 0 Then
            w_Sql = SQL.Substring(i, SQL.Length - i)
            SQL = SQL.Substring(0, i)
        End If
        ' troisieme: from......
        i = SQL.IndexOf("FROM ")
        f_Sql = SQL.Substring(i, SQL.Length - i)
        s_Sql = SQL.Substring(0, i)
        ' select
        i = s_Sql.IndexOf(",")
        If i > 0 Then
            SQLs = SQL.Substring(0, i)
        Else
            SQLs = s_Sql
        End If
        '' analyse le premier select et cherche les champs
        piecesSQL = Split(SQLs, " ")
        SQLs = ""
        For i = 0 To piecesSQL.GetUpperBound(0)
            If Not IsNumeric(piecesSQL(i)) And Not piecesSQL(i) = "TOP" Then
                SQLs = SQLs & piecesSQL(i) & " "
            End If
        Next
        SQLs = SQLs.Replace("*", "Ref")
        SQL = SQLs & f_Sql & w_Sql & g_Sql & h_Sql & u_Sql

        '' Execute le SQL: liste d'IDs
        db.Open()
        Try
            cmd = db.CreateCommand(SQL)
            R = cmd.ExecuteReader
            count = 0
            Me.zNbrPages = 0
            Do While R.Read
                count += 1
                ' Défini le nombre de pages
                If count Mod Me.zTaillePages = 1 Then Me.zNbrPages += 1
                ' Est-ce que cette ligne appartient à cette page ?      
                If Me.zNbrPages = pageIndex Then
                    ' Oui -> récupère l'ID
                    If Not Me.zRefIsNumeric Then
                        SBr.Append("'")
                        ' Each quote inside a key is doubled so the value stays a valid SQL string
                        ' literal.
                        SBr.Append(R.GetString(0).Replace("'", "''"))
                        SBr.Append("'")
                    Else
                        SBr.Append(R.GetInt32(0).ToString)
                    End If
                    SBr.Append(",")
                End If
            Loop
        Finally
            If R IsNot Nothing Then R.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
            db.Close()
        End Try

        If SBr.Length > 0 Then
            ' retire la derniere virgule
            SBr.Remove(SBr.Length - 1, 1)
            ' Recupere les colonnes renvoyées
            SQLs = SQLs.Replace("SELECT ", "")
            ' The column name ends at the first space: "SELECT Ref " becomes "Ref".
            i = SQLs.IndexOf(" ")
            SQLs = SQLs.Substring(0, i)
            ' Construit la nouvelle requête avec l'intervale
            Return s_Sql + f_Sql + " WHERE " + SQLs + " IN (" + SBr.ToString + ") " + g_Sql + h_Sql + u_Sql
        Else
            ' A page with no rows gives a condition that is always false, so the query returns no
            ' rows.
            Return s_Sql + f_Sql + " WHERE 1=2"
        End If

    End Function

    ' Point d'entrée pour le DataReader
    Public MustOverride Sub Create(ByVal RD As DataReaderClass)

End Class
