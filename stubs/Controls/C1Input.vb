' Stand-in for the ComponentOne C1Input library (C1.Win.C1Input: C1TextBox, C1NumericEdit), which no
' package registry serves. Written from p3_gui's calls (the GL forms and bank_account), not from
' the vendor's: a Windows Forms text box whose Value is its text read as DataType, and which shows a
' Value written to it as currency or as a whole number when FormatType asks for that.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    Public Enum FormatTypeEnum
        NumericInput
        [Integer]
        Currency
    End Enum

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Event ValueChanged As EventHandler

        Public Property DataType As Type = GetType(String)
        Public Property FormatType As FormatTypeEnum
        Public Property AllowDbNull As Boolean = True
        Public Property NullText As String = ""

        ''' <summary>
        ''' The text read as DataType (a number may carry currency signs and separators). Empty or
        ''' unreadable text gives DBNull where AllowDbNull, else Nothing.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim s As String = Text.Trim
                If s.Length = 0 Then s = NullText
                Try
                    If s.Length > 0 AndAlso DataType IsNot GetType(String) Then
                        Dim code As TypeCode = Type.GetTypeCode(DataType)
                        If code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal Then
                            Return Convert.ChangeType(Decimal.Parse(s, NumberStyles.Any, CultureInfo.CurrentCulture), DataType)
                        End If
                        Return Convert.ChangeType(s, DataType, CultureInfo.CurrentCulture)
                    End If
                    If s.Length > 0 Then Return s
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
                End Try
                Return If(AllowDbNull, DBNull.Value, Nothing)
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse IsDBNull(value) Then
                    Text = ""
                ElseIf FormatType = FormatTypeEnum.Currency AndAlso IsNumeric(value) Then
                    Text = CDec(value).ToString("c", CultureInfo.CurrentCulture)
                ElseIf FormatType = FormatTypeEnum.Integer AndAlso IsNumeric(value) Then
                    Text = CLng(value).ToString(CultureInfo.CurrentCulture)
                Else
                    Text = Convert.ToString(value, CultureInfo.CurrentCulture)
                End If
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A C1TextBox that holds a number unless told otherwise.</summary>
    Public Class C1NumericEdit
        Inherits C1TextBox

        Public Sub New()
            DataType = GetType(Decimal)
        End Sub
    End Class

End Namespace
