' Extends the ADO recordset with typed field access. The getters turn a database null or an
' unusable value into "" or 0, and the setters store null for empty or unparsable text, so text
' boxes can move to and from fields directly. Records are opened through one of two cursor helpers
' on a DbConnect that Ouvrir has already opened.
Option Strict Off
Option Explicit On 
Public Class XRecordset
    Inherits ADODB.RecordsetClass


    Public Function GetStr(ByVal FieldName As String) As String
        GetStr = ""
        If Not IsDBNull(Fields(FieldName).Value) Then GetStr = Fields(FieldName).Value
    End Function


    Public Function GetInt(ByVal FieldName As String) As Integer
        GetInt = 0
        ' The late-bound assignment rounds a fractional value, so 3.6 reads as 4.
        If Not IsDBNull(Fields(FieldName).Value) AndAlso IsNumeric(Fields(FieldName).Value) Then GetInt = Fields(FieldName).Value
    End Function

    Public Function GetDate(ByVal FieldName As String) As String
        GetDate = ""
        ' Returns "" for null or non-date content, otherwise day, month and four-digit year in
        ' that order.
        If Not IsDBNull(Fields(FieldName).Value) AndAlso IsDate(Fields(FieldName).Value) Then GetDate = Format(Fields(FieldName).Value, "dd/MM/yyyy")
    End Function

    Public Sub SetStr(ByVal FieldName As String, ByVal FieldValue As String)
        If FieldValue = "" Then
            Fields(FieldName).Value = Nothing
        Else
            Fields(FieldName).Value = FieldValue
        End If
    End Sub

    ''' <summary>
    ''' Any non-numeric text, including "", becomes null. Numeric text is converted to Integer,
    ''' rounding any fraction.
    ''' </summary>
    Public Sub SetInt(ByVal FieldName As String, ByVal FieldValue As String)
        If Not IsNumeric(FieldValue) Then
            Fields(FieldName).Value = Nothing
        Else
            Fields(FieldName).Value = CType(FieldValue, Integer)
        End If
    End Sub

    Public Sub SetSng(ByVal FieldName As String, ByVal FieldValue As String)
        If Not IsNumeric(FieldValue) Then
            Fields(FieldName).Value = Nothing
        Else
            Fields(FieldName).Value = CType(FieldValue, Single)
        End If
    End Sub

    Public Sub SetDate(ByVal FieldName As String, ByVal FieldValue As Object)
        If Not IsDate(FieldValue) Then
            Fields(FieldName).Value = Nothing
        Else
            Fields(FieldName).Value = CType(FieldValue, Date)
        End If
    End Sub


    Public Sub SetBoolean(ByVal FieldName As String, ByVal FieldValue As String)
        ' Only the exact words OUI or VRAI store 1, and every other text, empty included, stores
        ' 0.
        If FieldValue = "OUI" Or FieldValue = "VRAI" Then
            Fields(FieldName).Value = 1
        Else
            Fields(FieldName).Value = 0
        End If
    End Sub

    Public Sub OpenReadOnly(ByVal sql As String, ByVal db As DbConnect)
        ' Uses a forward-only, read-only cursor for a single pass. OpenReadWrite uses a keyset
        ' cursor with optimistic locking so the Set methods can change rows.
        Open(sql, db, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    End Sub
    Public Sub OpenReadWrite(ByVal sql As String, ByVal db As DbConnect)
        Open(sql, db, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub

    Public Sub CloseIfOpen()
        If Me.State = ADODB.ObjectStateEnum.adStateOpen Then Me.Close()
    End Sub

End Class
