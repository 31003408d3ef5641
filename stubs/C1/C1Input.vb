' Stand-in for ComponentOne's C1Input (C1.Win.C1Input): the text box with a typed Value that the form
' uses, written from the program's calls. Not the maker's code.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    Public Enum FormatTypeEnum
        DefaultFormat = 0
    End Enum

    Public Enum FormatInfoInheritFlags
        None = 0
    End Enum

    Public Enum NumericInputKeyFlags
        None = 0
    End Enum

    Public Class FormatInfo
        Public Property FormatType As FormatTypeEnum
        Public Property Inherit As FormatInfoInheritFlags
    End Class

    Public Class ErrorInfo
        Public Property ShowErrorMessage As Boolean = True
    End Class

    ''' <summary>
    ''' A TextBox whose Value converts the text to DataType under the current culture. The text is
    ''' never reformatted: it stays as typed or set.
    ''' </summary>
    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Property DataType As Type = GetType(String)
        Public Property EmptyAsNull As Boolean
        Public Property FormatType As FormatTypeEnum
        Public Property NumericInputKeys As NumericInputKeyFlags
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property ErrorInfo As New ErrorInfo

        ''' <summary>Kept as set; the length of what is typed is not limited by it.</summary>
        Public Shadows Property MaxLength As Integer

        Public Property Value As Object
            Get
                If Text = "" Then
                    If EmptyAsNull Then Return DBNull.Value
                    Return Nothing
                End If
                If DataType Is GetType(String) Then Return Text
                Dim Zahl As Double = Double.Parse(Text, NumberStyles.Number, CultureInfo.CurrentCulture)
                Return Convert.ChangeType(Zahl, DataType, CultureInfo.CurrentCulture)
            End Get
            Set(ByVal wert As Object)
                If wert Is Nothing OrElse TypeOf wert Is DBNull Then
                    Text = ""
                Else
                    Text = Convert.ToString(wert, CultureInfo.CurrentCulture)
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout()
        End Sub
    End Class

End Namespace
