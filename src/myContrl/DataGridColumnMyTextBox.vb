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
    Private oldValue As String
    Public textBox As myTextBox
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

End Class
End Namespace
