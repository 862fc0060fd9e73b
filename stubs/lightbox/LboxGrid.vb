' Stand-in for the grid control LboxGrid of the outside control library "lightbox", which no
' registry serves. It is a plain DataGridView with only the members that IME_Register uses; the
' Db* and Size* properties are kept for the designer and do nothing.
Public Class LboxGrid
    Inherits DataGridView

    Dim currentRowIndex As Integer = -1

    Public Property DbDatabase As String
    Public Property DbDriver As String
    Public Property DbPassword As String
    Public Property DbServer As String
    Public Property DbUser As String
    Public Property SizeBottom As Integer
    Public Property SizeLeft As Integer
    Public Property SizeRight As Integer
    Public Property SizeTop As Integer
    Public Property UseParentFitForm As Boolean

    ' Appends a row and makes it the current row.
    Public Sub AddRow()
        currentRowIndex = Rows.Add()
    End Sub

    ' Sets the named column's cell in the current row.
    Public Sub SetColumnText(ByVal columnName As String, ByVal text As String)
        Rows(currentRowIndex).Cells(columnName).Value = text
    End Sub

    ' The index of the current row: the last one added, -1 when the grid is empty.
    Public Function GetCurrentRow() As Integer
        Return currentRowIndex
    End Function

    ' Removes every row and keeps the columns.
    Public Sub Clear()
        Rows.Clear()
        currentRowIndex = -1
    End Sub
End Class
