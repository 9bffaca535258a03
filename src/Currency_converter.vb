''' <summary>
''' Keeps one currency string in a private field, exposed through a read-write property that stores
''' and returns it unchanged.
''' </summary>
Public Class Currency_converter
    Private _CurrentCurrency As String

    Public Property CurrentCurrency() As String
        Get
            Return _CurrentCurrency
        End Get
        Set(ByVal Value As String)
            ' Accepts any string, including Nothing, without validation.
            _CurrentCurrency = Value
        End Set
    End Property

    Private Sub btnConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
