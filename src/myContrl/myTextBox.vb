' Its only code is a shared constructor that runs once, before the first myTextBox use, caches the
' module handle and sends code 2564 with flag 0 through InFaceMaxtoCode.
Namespace myContrl
Public Class myTextBox
    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(2564, 0)
    End Sub

End Class
End Namespace
