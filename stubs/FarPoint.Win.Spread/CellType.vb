' Stand-in for the FarPoint Spread grid control: the cell types that SynSeis's forms give to
' their columns. A cell type turns a cell's value into the text shown and typed text back into a
' value.

Namespace CellType

    ''' <summary>
    ''' What every cell type does: show a value as text, and read typed text back as a value.
    ''' </summary>
    Public MustInherit Class BaseCellType
        Public MustOverride Function Format(ByVal value As Object) As String
        ''' <summary>
        ''' Empty text gives Nothing. Returns False, and leaves value alone, where the text does not
        ''' fit the type.
        ''' </summary>
        Public MustOverride Function TryParse(ByVal text As String, ByRef value As Object) As Boolean
    End Class

    ''' <summary>
    ''' The cell keeps what is typed as text.
    ''' </summary>
    Public Class TextCellType
        Inherits BaseCellType

        Public Overrides Function Format(ByVal value As Object) As String
            Return Convert.ToString(value)
        End Function

        Public Overrides Function TryParse(ByVal text As String, ByRef value As Object) As Boolean
            value = If(text = "", Nothing, text)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The cell holds a number, shown with DecimalPlaces decimals.
    ''' </summary>
    Public Class NumberCellType
        Inherits BaseCellType

        Public Property DecimalPlaces As Integer = 2

        Public Overrides Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse Not IsNumeric(value) Then Return Convert.ToString(value)
            Return CDbl(value).ToString("F" & DecimalPlaces.ToString)
        End Function

        Public Overrides Function TryParse(ByVal text As String, ByRef value As Object) As Boolean
            Dim number As Double
            If text.Trim = "" Then
                value = Nothing
                Return True
            End If
            If Not Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) Then Return False
            value = number
            Return True
        End Function
    End Class

End Namespace
