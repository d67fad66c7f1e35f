Namespace NullTypes
    ''' <summary>
    ''' Nullable integer where Int32.MinValue marks null, so that value itself cannot be held as a
    ''' real number. Each To* member maps null to the form its target needs.
    ''' </summary>
    Public Class NullIntClass
        Private zValue As Integer = Int32.MinValue

        ''' <summary>
        ''' Exposes the raw field, so a null reads as Int32.MinValue here rather than 0.
        ''' </summary>
        Public Property Value() As Integer
            Get
                Return zValue
            End Get
            Set(ByVal Value As Integer)
                zValue = Value
            End Set
        End Property

        Public ReadOnly Property IsNumeric() As Boolean
            Get
                If zValue = Int32.MinValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Null reads as 0, which is also the value the operators below use.
        ''' </summary>
        Public ReadOnly Property ToInt() As Integer
            Get
                If zValue = Int32.MinValue Then
                    Return 0
                Else
                    Return zValue
                End If
            End Get
        End Property

        Public ReadOnly Property ToString() As String
            Get
                If zValue = Int32.MinValue Then
                    Return String.Empty
                Else
                    Return zValue.ToString
                End If
            End Get
        End Property
        Public ReadOnly Property ToString(ByVal format As String) As String
            Get
                If zValue = Int32.MinValue Then
                    Return String.Empty
                Else
                    Return zValue.ToString(format)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns the NULL keyword for null, otherwise the digits as SQL literal text.
        ''' </summary>
        Public ReadOnly Property ToDb() As String
            Get
                If zValue = Int32.MinValue Then
                    Return "NULL"
                Else
                    Return zValue.ToString.Replace(",", ".")
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns DBNull for null, so the result can be assigned straight to a command parameter.
        ''' </summary>
        Public ReadOnly Property ToProc() As Object
            Get
                If zValue = Int32.MinValue Then
                    Return DBNull.Value
                Else
                    Return zValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' A non-breaking space keeps an empty HTML cell from collapsing.
        ''' </summary>
        Public ReadOnly Property ToHtml() As String
            Get
                If zValue = Int32.MinValue Then
                    Return "&nbsp;"
                Else
                    Return zValue.ToString
                End If
            End Get
        End Property

#Region "Méthodes"
        ''' <summary>
        ''' Non-numeric text, and values that pass IsNumeric but overflow Int32 such as 9999999999,
        ''' both leave the instance null.
        ''' </summary>
        Public Sub GetFromString(ByVal str As String)
            If Information.IsNumeric(str) Then
                Try
                    zValue = CType(str, Int32)
                Catch ex As OverflowException
                    zValue = Int32.MinValue
                End Try
            Else
                zValue = Int32.MinValue
            End If
        End Sub

        Public Sub SetNull()
            zValue = Int32.MinValue
        End Sub

        ''' <summary>
        ''' A null argument changes nothing, and a null target takes sens times the argument;
        ''' otherwise that product is added. A sens of -1 subtracts: 10 with 4 gives 6, and a null
        ''' target with 4 gives -4.
        ''' </summary>
        Public Sub Add(ByVal value As NullIntClass, Optional ByVal sens As Integer = 1)
            If value.zValue = Int32.MinValue Then
                Exit Sub
            ElseIf zValue = Int32.MinValue Then
                zValue = sens * value.zValue
            Else
                zValue = zValue + sens * value.zValue
            End If
        End Sub
#End Region

#Region "Constructeurs"
        Sub New()
            zValue = Int32.MinValue
        End Sub

        Sub New(ByVal value As Integer)
            zValue = Int32.MinValue
            zValue = value
        End Sub

        ''' <summary>
        ''' Unlike GetFromString, an overflowing numeric string throws here instead of becoming
        ''' null.
        ''' </summary>
        Sub New(ByVal value As String)
            zValue = Int32.MinValue
            If Information.IsNumeric(value) Then
                zValue = CType(value, Integer)
            Else
                zValue = Int32.MinValue
            End If
        End Sub
#End Region

#Region "Opérateurs"
        ''' <summary>
        ''' The operators treat null as 0 and return a plain Integer or Boolean, so a null equals an
        ''' instance holding 0.
        ''' </summary>
        Public Shared Operator +(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Integer
            Return val1.ToInt + val2.ToInt
        End Operator
        Public Shared Operator -(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Integer
            Return val1.ToInt - val2.ToInt
        End Operator
        Public Shared Operator *(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Integer
            Return val1.ToInt * val2.ToInt
        End Operator
        Public Shared Operator >(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Boolean
            Return val1.ToInt > val2.ToInt
        End Operator
        Public Shared Operator <(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Boolean
            Return val1.ToInt < val2.ToInt
        End Operator
        Public Shared Operator =(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Boolean
            Return val1.ToInt = val2.ToInt
        End Operator
        Public Shared Operator <>(ByVal val1 As NullIntClass, ByVal val2 As NullIntClass) As Boolean
            Return val1.ToInt <> val2.ToInt
        End Operator
#End Region

    End Class
End Namespace
