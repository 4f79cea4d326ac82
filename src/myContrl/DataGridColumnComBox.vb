Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing


Namespace myContrl
''' <summary>
''' Grid column style that edits cells with a drop-down list.
''' </summary>
Public Class DataGridColumnComBox
    Inherits DataGridColumnStyle
    Private oldValue As String
    Public comBox As ComboBox
    Dim isEditing As Boolean
    Public strFrm As StringFormat
    Private typeConverter As TypeConverter
    Public format As String
    Public rowbSelect As Boolean
    Public bindField As String
    Dim cur As CurrencyManager
    Dim row As Integer
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Runs once, before this type is first used. Update1 only looks the handle up while none is
    ''' stored yet.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(1685, 0)
    End Sub

End Class
End Namespace
