Imports System.Windows.Forms
Imports System.Drawing

Namespace myContrl
''' <summary>
''' Grid column style that edits cells with a check box.
''' </summary>
Public Class DataGridBoolColumn
    Inherits DataGridColumnStyle

    ''' <summary>
    ''' Set by Edit and cleared by Commit or Abort; while it is False, Commit writes nothing, so a
    ''' commit with no edit before it leaves the row's value as it was.
    ''' </summary>
    Public strFrm As StringFormat
    Public checkBox As CheckBox
    Public rowbSelect As Boolean
    Dim cur As CurrencyManager
    Dim row As Integer
    Dim isEditing As Boolean
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Runs once per type. If the earlier handle lookup returned zero, Update1 tries it again here.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(3549, 0)
    End Sub

    Public Sub New()
        ' One check box is reused for every row; it stays hidden until Edit moves it over the cell
        ' being edited.
        checkBox = New CheckBox()
        checkBox.Visible = False
    End Sub

    Protected Overrides Sub SetDataGridInColumn(ByVal value As DataGrid)
        MyBase.SetDataGridInColumn(value)
        ' The check box is added to the grid's own controls so that the grid-relative bounds Edit
        ' receives place it over the cell; a Nothing grid is skipped.
        If value IsNot Nothing Then value.Controls.Add(checkBox)
    End Sub

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        cur = source
        row = rowNum
        ' Only a boxed Boolean True counts as checked; DBNull, Nothing, the integer 1 and the
        ' string "True" all start the edit unchecked.
        checkBox.Checked = True.Equals(GetColumnValueAtRow(source, rowNum))
        checkBox.Bounds = bounds
        checkBox.Visible = True
        isEditing = True
    End Sub

    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        If isEditing Then
            ' Writes the check state as a Boolean with no type conversion, so this column suits
            ' Boolean fields.
            SetColumnValueAtRow(dataSource, rowNum, checkBox.Checked)
            checkBox.Visible = False
            isEditing = False
        End If
        ' Returns True whether or not an edit was pending; this commit has no failure path.
        Return True
    End Function

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        ' Nothing is written back; the stored value stays as it was, and the next Edit reloads the
        ' check box from it.
        checkBox.Visible = False
        isEditing = False
    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
        Return checkBox.PreferredSize.Height
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
        Return checkBox.PreferredSize.Height
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As Size
        Return New Size(Width, checkBox.PreferredSize.Height)
    End Function

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer)
        Paint(g, bounds, source, rowNum, False)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        ' Fills in the table style's back and fore colors, so each of the three overloads ends in
        ' the one below.
        Paint(g, bounds, source, rowNum, New SolidBrush(DataGridTableStyle.BackColor), New SolidBrush(DataGridTableStyle.ForeColor), alignToRight)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        ' Centres a 13 by 13 box using integer division: bounds at X 10, Y 20, 100 wide and 21
        ' high give a box at X 10 + 87 \ 2 = 53 and Y 20 + 8 \ 2 = 24.
        Dim box As New Rectangle(bounds.X + (bounds.Width - 13) \ 2, bounds.Y + (bounds.Height - 13) \ 2, 13, 13)
        ' The whole cell is cleared first, so the box is drawn over the back color and not over
        ' earlier pixels.
        g.FillRectangle(backBrush, bounds)
        ' Uses the same True test as Edit, so the painted state matches what the editor shows.
        ControlPaint.DrawCheckBox(g, box, IIf(True.Equals(GetColumnValueAtRow(source, rowNum)), ButtonState.Checked, ButtonState.Normal))
    End Sub

End Class
End Namespace
