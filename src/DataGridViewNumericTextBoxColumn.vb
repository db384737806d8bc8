''' <summary>
''' A text box column whose editing box lets through only digits and control keys, a decimal
''' point when AllowDecimal and a minus sign when AllowMinus.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean
    Public Property AllowMinus As Boolean

    Public Sub New()
        CellTemplate = New NumericTextBoxCell
    End Sub

    ''' <summary>
    ''' Filters the keys of the editing box while it edits this cell.
    ''' </summary>
    Private Class NumericTextBoxCell
        Inherits DataGridViewTextBoxCell

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            AddHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
        End Sub

        Public Overrides Sub DetachEditingControl()
            RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
            MyBase.DetachEditingControl()
        End Sub

        Private Sub FilterKey(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim col = DirectCast(OwningColumn, DataGridViewNumericTextBoxColumn)
            e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse
                (e.KeyChar = "."c AndAlso col.AllowDecimal) OrElse (e.KeyChar = "-"c AndAlso col.AllowMinus))
        End Sub
    End Class
End Class
