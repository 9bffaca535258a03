' Stand-in for ComponentOne C1.Win.C1Input: a numeric text box with the members our designers set.
' Value is the number in Text; a value outside every PostValidation interval is refused on Validating.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace C1.Win.C1Input
    Public Enum FormatTypeEnum
        [Default] = 0
    End Enum
    <Flags> Public Enum FormatInfoInheritFlags
        None = 0
    End Enum
    Public Enum DropDownControlButtonFlags
        None = 0
    End Enum

    Public Class FormatInfo
        Public Property FormatType As FormatTypeEnum
        Public Property Inherit As FormatInfoInheritFlags
        Public Property NullText As String = ""
        Public Property EmptyAsNull As Boolean
    End Class

    Public Class ErrorInfo
        Public Property ErrorMessage As String = ""
        Public Property ErrorMessageCaption As String = ""
        Public Property ErrorProvider As ErrorProvider
        Public Property ShowErrorMessage As Boolean = True
    End Class

    ''' <summary>A range of accepted values; Nothing for a bound means unbounded.</summary>
    Public Class ValueInterval
        Private ReadOnly lo, hi As Object, incLo, incHi As Boolean
        Public Sub New(min As Object, max As Object, includeMin As Boolean, includeMax As Boolean)
            lo = min : hi = max : incLo = includeMin : incHi = includeMax
        End Sub
        Public Function Contains(v As Decimal) As Boolean
            If lo IsNot Nothing AndAlso (v < CDec(lo) OrElse (v = CDec(lo) AndAlso Not incLo)) Then Return False
            Return hi Is Nothing OrElse v < CDec(hi) OrElse (v = CDec(hi) AndAlso incHi)
        End Function
    End Class

    Public Class PostValidation
        Public ReadOnly Property Intervals As New List(Of ValueInterval)
    End Class

    Public Class C1NumericEdit
        Inherits TextBox
        Implements ISupportInitialize

        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property ErrorInfo As New ErrorInfo
        Public ReadOnly Property PostValidation As New PostValidation
        Public Property FormatType As FormatTypeEnum
        Public Property NullText As String = ""
        Public Property EmptyAsNull As Boolean
        Public Property DataType As Type = GetType(Decimal)
        Public Property VisibleButtons As DropDownControlButtonFlags

        ''' <summary>The number in Text as DataType; empty text is DBNull when EmptyAsNull, else 0.</summary>
        Public Property Value As Object
            Get
                Dim d As Decimal
                If Decimal.TryParse(Text, d) Then Return Convert.ChangeType(d, DataType)
                If EmptyAsNull Then Return DBNull.Value
                Return Convert.ChangeType(0D, DataType)
            End Get
            Set(v As Object)
                If v Is Nothing OrElse IsDBNull(v) OrElse CStr(v).Trim = "" Then
                    Text = If(EmptyAsNull, "", NullText)
                Else
                    Text = Convert.ChangeType(CDec(v), DataType).ToString()
                End If
            End Set
        End Property

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If Text.Trim = "" AndAlso Not EmptyAsNull Then Text = NullText
            Dim d As Decimal
            Dim ok = Text.Trim = "" OrElse (Decimal.TryParse(Text, d) AndAlso
                (PostValidation.Intervals.Count = 0 OrElse PostValidation.Intervals.Exists(Function(i) i.Contains(d))))
            If ErrorInfo.ErrorProvider IsNot Nothing Then ErrorInfo.ErrorProvider.SetError(Me, If(ok, "", ErrorInfo.ErrorMessage))
            If Not ok Then
                e.Cancel = True
                If ErrorInfo.ShowErrorMessage Then MessageBox.Show(ErrorInfo.ErrorMessage, ErrorInfo.ErrorMessageCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            MyBase.OnValidating(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
