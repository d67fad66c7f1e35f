' Wraps a DateTime and uses DateTime.MinValue to mean "no date", so one object can hold either a
' real date or an empty one. Each output form maps that empty state to its own convention: an
' empty string for display, the unquoted NULL literal for SQL text, and DBNull.Value for command
' parameters. Parsing a string that is not a date resets the value to empty rather than failing.
Namespace NullTypes

Public Class NullDateClass
    ''' <summary>
    ''' MinValue marks absence; every getter below tests for it before formatting.
    ''' </summary>
    Private zValue As DateTime = DateTime.MinValue

#Region " Operators "

    ' Operators
    Public Shared Operator >(ByVal date1 As NullDateClass, ByVal date2 As NullDateClass) As Boolean
        Return DateTime.Compare(date1.zValue, date2.zValue) > 0
    End Operator

    Public Shared Operator <(ByVal date1 As NullDateClass, ByVal date2 As NullDateClass) As Boolean
        Return DateTime.Compare(date1.zValue, date2.zValue) < 0
    End Operator

    Public Shared Operator =(ByVal date1 As NullDateClass, ByVal date2 As NullDateClass) As Boolean
        Return DateTime.Compare(date1.zValue, date2.zValue) = 0
    End Operator

    Public Shared Operator <>(ByVal date1 As NullDateClass, ByVal date2 As NullDateClass) As Boolean
        Return DateTime.Compare(date1.zValue, date2.zValue) <> 0
    End Operator

#End Region

#Region " Read/Write Properties "

    Public Property Value() As DateTime
        Get
            Return zValue
        End Get
        Set(ByVal Value As DateTime)
            zValue = Value
        End Set
    End Property

    Public ReadOnly Property IsDate() As Boolean
        Get
            If DateTime.Compare(zValue, DateTime.MinValue) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' An empty format falls back to the default DateTime.ToString for the current culture.
    ''' </summary>
    Public ReadOnly Property [ToString](Optional ByVal format As String = "") As String
        Get
            If DateTime.Compare(zValue, DateTime.MinValue) = 0 Then
                Return String.Empty
            Else
                If format = String.Empty Then
                    Return zValue.ToString
                Else
                    Return zValue.ToString(format)
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property ToDb() As String
        Get
            If DateTime.Compare(zValue, DateTime.MinValue) = 0 Then
                Return "NULL"
            Else
                ' ToShortDateString follows the current culture, so the quoted literal's layout
                ' depends on the machine's settings.
                Return "'" & zValue.ToShortDateString() & "'"
            End If
        End Get
    End Property

    Public ReadOnly Property ToProc() As Object
        Get
            If DateTime.Compare(zValue, DateTime.MinValue) = 0 Then
                Return DBNull.Value
            Else
                Return zValue
            End If
        End Get
    End Property

    ''' <summary>
    ''' Appends " HH:mm" only when the hour is non-zero. For example, 14:30 gives "dd/MM/yyyy
    ''' HH:mm", but 00:30 shows the date alone, because its minutes are not checked.
    ''' </summary>
    Public ReadOnly Property ToDateOrTime(Optional ByVal format As String = "dd/MM/yyyy") As String
        Get
            If DateTime.Compare(zValue, DateTime.MinValue) = 0 Then
                Return String.Empty
            Else
                If zValue.Hour <> 0 Then
                    format = format & " HH:mm"
                End If

                ' Resolves to the [ToString] property above, which handles the custom format.
                Return Me.ToString(format)
            End If
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' A string that fails Information.IsDate clears any earlier value to the empty state instead
    ''' of keeping it.
    ''' </summary>
    Public Sub GetFromString(ByVal str As String)
        If Information.IsDate(str) Then
            zValue = CDate(str)
        Else
            zValue = DateTime.MinValue
        End If
    End Sub

#End Region

#Region " Constructors "

    Public Sub New()
        zValue = DateTime.MinValue
    End Sub

    ''' <summary>
    ''' Same parsing rule as GetFromString: a non-date string leaves the object empty.
    ''' </summary>
    Public Sub New(ByVal Value As String)
        If Information.IsDate(Value) Then
            zValue = CType(Value, DateTime)
        Else
            zValue = DateTime.MinValue
        End If
    End Sub

#End Region

End Class

End Namespace
