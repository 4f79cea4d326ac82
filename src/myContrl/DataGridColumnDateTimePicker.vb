Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace myContrl
''' <summary>
''' Grid column style that edits cells with a date picker.
''' </summary>
Public Class DataGridColumnDateTimePicker
    Inherits DataGridColumnStyle
    Public timePicker As DateTimePicker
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

End Class

End Namespace
