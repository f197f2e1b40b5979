' Replacement for the maker's library BaseClass, written from its callers: BaseGridview is the
' DataGridView of the program's forms, with the settings their designers give it. Where Mono's grid
' differs from .NET's, it gives the forms what .NET's does: a check box holding the text "True" or
' "False" shows and toggles as ticked or unticked, and CellValidated finds the edited value in the
' cell (Mono raises it before storing that value, then stores it over what the handlers set).
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles

''' <summary>
''' A DataGridView that can number its rows (UseRowCount), tint every other row (UseRowColor; a
''' colour a form gives a row always wins), mark the cells the user has changed (DGEditMode, or a
''' DataGridViewNumber column's own DGEditMode) until ClearPictureEdit, and commits a check-box click
''' at once, so CellEndEdit follows each tick.
''' </summary>
Public Class BaseGridview
    Inherits DataGridView

    Private ReadOnly EditedCells As New HashSet(Of DataGridViewCell)
    Private BeginValue As String = ""
    Private ValidatedCell As DataGridViewCell
    Private ValidatedValue As Object
    Private _useRowColor As Boolean
    Private _useRowCount As Boolean
    Private _visualStyleCell As Boolean = True
    Private _visualStyleRow As Boolean = True

    ''' <summary>The column whose cell shows a row's edit mark; -1: the changed cell itself.</summary>
    Public Property ColIndex As Integer = -1

    ''' <summary>Cells the user changes are marked until ClearPictureEdit.</summary>
    Public Property DGEditMode As Boolean

    Public Property UseRowColor As Boolean
        Get
            Return _useRowColor
        End Get
        Set(ByVal value As Boolean)
            _useRowColor = value
            AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.AliceBlue, Color.Empty)
        End Set
    End Property

    Public Property UseRowCount As Boolean
        Get
            Return _useRowCount
        End Get
        Set(ByVal value As Boolean)
            _useRowCount = value
            NumberRows(0)
        End Set
    End Property

    ''' <summary>The headers are drawn in the system's visual style when either of these is set, and
    ''' from ColumnHeadersDefaultCellStyle and RowHeadersDefaultCellStyle otherwise.</summary>
    Public Property UseVisualStyleRendererCell As Boolean
        Get
            Return _visualStyleCell
        End Get
        Set(ByVal value As Boolean)
            _visualStyleCell = value
            EnableHeadersVisualStyles = _visualStyleCell OrElse _visualStyleRow
        End Set
    End Property

    Public Property UseVisualStyleRendererRow As Boolean
        Get
            Return _visualStyleRow
        End Get
        Set(ByVal value As Boolean)
            _visualStyleRow = value
            EnableHeadersVisualStyles = _visualStyleCell OrElse _visualStyleRow
        End Set
    End Property

    ''' <summary>Removes the edit marks of row rowIndex, or of every row when allRows.</summary>
    Public Sub ClearPictureEdit(ByVal rowIndex As Integer, ByVal allRows As Boolean)
        If allRows Then
            EditedCells.Clear()
        Else
            EditedCells.RemoveWhere(Function(c) c.RowIndex = rowIndex)
        End If
        Invalidate()
    End Sub

    Private Sub NumberRows(ByVal first As Integer)
        For i As Integer = Math.Max(first, 0) To Rows.Count - 1
            If Not Rows(i).IsNewRow Then Rows(i).HeaderCell.Value = If(_useRowCount, CStr(i + 1), Nothing)
        Next
    End Sub

    Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
        MyBase.OnRowsAdded(e)
        If _useRowCount Then NumberRows(e.RowIndex)
    End Sub

    Protected Overrides Sub OnRowsRemoved(ByVal e As DataGridViewRowsRemovedEventArgs)
        MyBase.OnRowsRemoved(e)
        EditedCells.RemoveWhere(Function(c) c.DataGridView Is Nothing)
        If _useRowCount Then NumberRows(e.RowIndex)
    End Sub

    Protected Overrides Sub OnSorted(ByVal e As EventArgs)
        MyBase.OnSorted(e)
        If _useRowCount Then NumberRows(0)
    End Sub

    ''' <summary>A click on a check box toggles it and raises CellContentClick; the tick is then
    ''' committed, which raises CellEndEdit, where the forms colour the row.</summary>
    Protected Overrides Sub OnCellContentClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellContentClick(e)
        If IsCurrentCellInEditMode AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then EndEdit()
    End Sub

    ''' <summary>A check box holding "True" or "False" is toggled from that state, as a Boolean.</summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)
        If e.Cancel Then Return
        Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
        BeginValue = Convert.ToString(cell.Value)
        Dim ticked As Boolean
        If IsTextTick(cell, cell.Value, ticked) Then cell.Value = ticked
    End Sub

    ''' <summary>Whether cell is a check box and value the text "True" or "False"; ticked tells which.</summary>
    Private Shared Function IsTextTick(ByVal cell As DataGridViewCell, ByVal value As Object, ByRef ticked As Boolean) As Boolean
        Return TypeOf cell Is DataGridViewCheckBoxCell AndAlso TypeOf value Is String AndAlso Boolean.TryParse(CStr(value), ticked)
    End Function

    ''' <summary>The edited value is in the cell when CellValidated is raised; what the handlers
    ''' leave there is the cell's value after the edit.</summary>
    Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
        Dim cell As DataGridViewCell = If(IsCurrentCellInEditMode, CurrentCell, Nothing)
        If cell IsNot Nothing AndAlso (cell.RowIndex <> e.RowIndex OrElse cell.ColumnIndex <> e.ColumnIndex) Then cell = Nothing
        If cell IsNot Nothing Then cell.Value = cell.ParseFormattedValue(cell.EditedFormattedValue, cell.InheritedStyle, Nothing, Nothing)
        MyBase.OnCellValidated(e)
        ValidatedCell = cell
        If cell IsNot Nothing Then ValidatedValue = cell.Value
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        If ValidatedCell IsNot Nothing AndAlso ValidatedCell.RowIndex = e.RowIndex AndAlso ValidatedCell.ColumnIndex = e.ColumnIndex Then ValidatedCell.Value = ValidatedValue
        ValidatedCell = Nothing
        MyBase.OnCellEndEdit(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim numberColumn As DataGridViewNumber = TryCast(Columns(e.ColumnIndex), DataGridViewNumber)
        If Not DGEditMode AndAlso Not (numberColumn IsNot Nothing AndAlso numberColumn.DGEditMode) Then Return
        If Convert.ToString(Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = BeginValue Then Return
        Dim column As Integer = If(ColIndex >= 0 AndAlso ColIndex < Columns.Count, ColIndex, e.ColumnIndex)
        EditedCells.Add(Rows(e.RowIndex).Cells(column))
        InvalidateRow(e.RowIndex)
    End Sub

    ''' <summary>A marked cell is drawn as usual with a small triangle in its top right corner; a
    ''' check box holding "True" or "False" is drawn ticked or unticked.</summary>
    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        MyBase.OnCellPainting(e)
        If e.Handled OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim ticked As Boolean
        Dim textTick As Boolean = IsTextTick(Rows(e.RowIndex).Cells(e.ColumnIndex), e.Value, ticked)
        Dim marked As Boolean = EditedCells.Count > 0 AndAlso EditedCells.Contains(Rows(e.RowIndex).Cells(e.ColumnIndex))
        If Not textTick AndAlso Not marked Then Return
        e.Paint(e.ClipBounds, If(textTick, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground, DataGridViewPaintParts.All))
        Dim r As Rectangle = e.CellBounds
        If textTick Then CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2), If(ticked, CheckBoxState.CheckedNormal, CheckBoxState.UncheckedNormal))
        If marked Then
            Using b As New SolidBrush(Color.OrangeRed)
                e.Graphics.FillPolygon(b, New Point() {New Point(r.Right - 8, r.Top + 1), New Point(r.Right - 2, r.Top + 1), New Point(r.Right - 2, r.Top + 7)})
            End Using
        End If
        e.Handled = True
    End Sub
End Class
