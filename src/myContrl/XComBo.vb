' Combo box subclass whose shared constructor runs once, before the first XComBo is used, and
' sends code 4071 with flag 0 through InFaceMaxtoCode.
Imports System.ComponentModel
Imports System.Drawing
Namespace myContrl
Public Class XComBo
    Inherits ComboBox


#Region "自绘与修改高度"
    'Component designer variable definition
    Private components As IContainer = Nothing

    'Constant definition
    Const CB_SHOWDROPDOWN As Int32 = &H14F

    Private Shared checkState As Integer

    'Pinvoke definition
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean
    ''' <summary>
    ''' CB_SHOWDROPDOWN is the Win32 combo box message that opens the list for a nonzero wParam and
    ''' closes it for zero.
    ''' </summary>
    Private Declare Function SendMessage Lib _
      "user32.dll" Alias "SendMessageA" (ByVal hwnd _
      As Integer, ByVal wMsg As Integer, ByVal _
      wParam As Integer, ByVal lParam As Integer) _
      As Integer

    Shared Sub New()
        ' This comes first because Update2 passes the cached handle, which is zero until Update1
        ' sets it.
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(4071, 0)
    End Sub

#End Region


End Class
End Namespace
