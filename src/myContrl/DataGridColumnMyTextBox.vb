Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing


Namespace myContrl
''' <summary>
''' Grid column style whose editor is the text-with-button control myTextBox.
''' </summary>
Public Class DataGridColumnMyTextBox
    Inherits DataGridColumnStyle
    ''' <summary>
    ''' Text of the cell as it was when editing began; Abort writes it back.
    ''' </summary>
    Private oldValue As String
    Public textBox As myTextBox
    ''' <summary>
    ''' Set by Edit; while it is False, Commit neither converts nor writes.
    ''' </summary>
    Dim isEditing As Boolean
    Public strFrm As StringFormat
    Private typeConverter As TypeConverter
    Public format As String
    Dim cur As CurrencyManager
    Dim row As Integer
    Public forward As Integer
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Shared constructor runs once, before first use. Update2 needs the handle that Update1
    ''' stores.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(2774, 0)
    End Sub

    Public Sub New()
        ' One myTextBox is shared by all rows. Only its inner TextBox1 holds the value, while the
        ' outer control is the one that is positioned and shown.
        textBox = New myTextBox()
        textBox.Visible = False
    End Sub

    Protected Overrides Sub SetDataGridInColumn(ByVal value As DataGrid)
        MyBase.SetDataGridInColumn(value)
        ' The editor is a child of the grid, so the bounds handed to Edit place it over the cell.
        If value IsNot Nothing Then value.Controls.Add(textBox)
    End Sub

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        cur = source
        row = rowNum
        ' DBNull and Nothing become an empty string here.
        oldValue = Convert.ToString(GetColumnValueAtRow(source, rowNum))
        textBox.TextBox1.Text = oldValue
        ' Bounds go to the outer control, so the whole control, not just TextBox1, covers the
        ' cell.
        textBox.Bounds = bounds
        textBox.Visible = True
        isEditing = True
    End Sub

    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        If isEditing Then
            ' Conversion follows the bound property's type; in an Integer column, the text "42"
            ' becomes the integer 42 before it is stored.
            typeConverter = TypeDescriptor.GetConverter(PropertyDescriptor.PropertyType)
            Try
                ' Reads TextBox1 and not the outer control's Text.
                SetColumnValueAtRow(dataSource, rowNum, typeConverter.ConvertFromString(textBox.TextBox1.Text))
            Catch
                ' On any conversion or write failure, Abort puts oldValue back and hides the
                ' editor, and returning False reports that nothing was stored.
                Abort(rowNum)
                Return False
            End Try
            textBox.Visible = False
            isEditing = False
        End If
        Return True
    End Function

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        textBox.TextBox1.Text = oldValue
        textBox.Visible = False
        isEditing = False
    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
        ' Row height follows the inner TextBox1, so the outer control is laid out in a row sized
        ' for the text box alone.
        Return textBox.TextBox1.PreferredHeight
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
        Return textBox.TextBox1.PreferredHeight
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As Size
        Return New Size(Width, textBox.TextBox1.PreferredHeight)
    End Function

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer)
        Paint(g, bounds, source, rowNum, False)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        ' Adds the table style's colors, so every overload finishes in the one below.
        Paint(g, bounds, source, rowNum, New SolidBrush(DataGridTableStyle.BackColor), New SolidBrush(DataGridTableStyle.ForeColor), alignToRight)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        ' Paints text through PaintText with the raw value, format and strFrm; the editor itself
        ' is visible only during an edit.
        PaintText(Me, g, bounds, backBrush, foreBrush, GetColumnValueAtRow(source, rowNum), format, strFrm)
    End Sub

End Class
End Namespace
