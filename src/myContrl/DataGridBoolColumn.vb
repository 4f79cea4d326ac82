Imports System.Windows.Forms
Imports System.Drawing

Namespace myContrl
''' <summary>
''' Grid column style that edits cells with a check box.
''' </summary>
Public Class DataGridBoolColumn
    Inherits DataGridColumnStyle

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

End Class
End Namespace
