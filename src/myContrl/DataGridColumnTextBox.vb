Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing


Namespace myContrl
''' <summary>
''' myBrush is passed by reference so a handler can swap the brush used for that row's cell.
''' </summary>
Public Delegate Sub CellColorEventHandler(ByVal rowNum As Integer, ByVal dataGridTableStyle As DataGridTableStyle, ByRef myBrush As System.Drawing.Brush)
Public Class DataGridColumnTextBox
    Inherits DataGridColumnStyle
    Public Event CheckCellColor As CellColorEventHandler
    Private oldValue As String
    Public textBox As TextBox
    Dim isEditing As Boolean
    Public strFrm As StringFormat
    Private typeConverter As TypeConverter
    Public format As String
    Public rowbSelect As Boolean
    Dim cur As CurrencyManager
    Dim row As Integer
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Registers this type once, before first use. Update1 fills the shared handle that Update2
    ''' then passes on.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(662, 0)
    End Sub

End Class
End Namespace
