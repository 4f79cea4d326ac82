Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace myContrl
''' <summary>
''' Grid column style that edits cells with a date picker.
''' </summary>
Public Class DataGridColumnDateTimePicker
    Inherits DataGridColumnStyle
    Public timePicker As DateTimePicker
    ''' <summary>
    ''' Guards Commit, so only an edit that has started writes the picker's date back.
    ''' </summary>
    Dim isEditing As Boolean
    Public strFrm As StringFormat
    Public format As String
    Public rowbSelect As Boolean
    Dim cur As CurrencyManager
    Dim row As Integer
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Runs once per type, before first use. Update1 must run before Update2 so that the handle is
    ''' already stored.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(103, 0)
    End Sub

    Public Sub New()
        ' One picker is shared by all rows; Edit moves it over the cell and loads that row's date.
        timePicker = New DateTimePicker()
        timePicker.Visible = False
    End Sub

    Protected Overrides Sub SetDataGridInColumn(ByVal value As DataGrid)
        MyBase.SetDataGridInColumn(value)
        ' The picker is made a child of the grid so that the grid-relative bounds from Edit line
        ' up with the cell.
        If value IsNot Nothing Then value.Controls.Add(timePicker)
    End Sub

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        cur = source
        row = rowNum
        Dim value As Object = GetColumnValueAtRow(source, rowNum)
        ' A DBNull cell opens on today's date, and any other value is assigned as it is and must
        ' convert to a date. Committing without a change then stores today in a cell that was
        ' empty.
        timePicker.Value = IIf(IsDBNull(value), Date.Today, value)
        ' An empty or Nothing format leaves the picker's display format alone. Once the format is
        ' set to Custom, it stays Custom for later edits even if format is cleared.
        If format <> "" Then
            ' The picker applies CustomFormat only while Format is Custom.
            timePicker.Format = DateTimePickerFormat.Custom
            timePicker.CustomFormat = format
        End If
        timePicker.Bounds = bounds
        timePicker.Visible = True
        isEditing = True
    End Sub

    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        If isEditing Then
            ' Stores the picker's Date directly, with no converter and no failure path, so this
            ' Commit always returns True.
            SetColumnValueAtRow(dataSource, rowNum, timePicker.Value)
            timePicker.Visible = False
            isEditing = False
        End If
        Return True
    End Function

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        ' The cell value is not touched; the next Edit reloads the picker from the row.
        timePicker.Visible = False
        isEditing = False
    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
        Return timePicker.PreferredHeight
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
        Return timePicker.PreferredHeight
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As Size
        Return New Size(Width, timePicker.PreferredHeight)
    End Function

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer)
        Paint(g, bounds, source, rowNum, False)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        ' Supplies the table style's colors, so the call ends in the overload below.
        Paint(g, bounds, source, rowNum, New SolidBrush(DataGridTableStyle.BackColor), New SolidBrush(DataGridTableStyle.ForeColor), alignToRight)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        ' The format field that drives the picker's display also goes to PaintText, with the raw
        ' cell value.
        PaintText(Me, g, bounds, backBrush, foreBrush, GetColumnValueAtRow(source, rowNum), format, strFrm)
    End Sub

End Class

End Namespace
