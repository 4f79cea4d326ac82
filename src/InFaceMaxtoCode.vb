''' <summary>
''' Looks up the native handle of the module at the executing assembly's path, caches it in m_AB,
''' and passes it with a caller's code and a 0 or 1 flag to an export of mycontrollib.dll, so
''' Update1 must run before Update2.
''' </summary>
Public Class InFaceMaxtoCode
    Private Declare Function FaceMaxtoCode_ Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer
    Private Declare Function FaceMaxtoCode Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B80602A22743" (ByVal FaceMaxInt1 As Integer, ByVal FaceMaxInt2 As Integer, ByVal FaceMaxInt3 As Integer, ByVal FaceMaxInt4 As Integer, ByVal FaceMaxInt5 As Integer) As Boolean
    Shared m_AB As Integer = 0
    Public Shared Sub Update1()
        ' GetModuleHandleA returns zero when no loaded module matches, so a failed lookup leaves
        ' m_AB at zero and the next call tries again.
        If m_AB = 0 Then '如果没有验证 则执行如下代码
            Dim ExecutingPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location
            m_AB = FaceMaxtoCode_(ExecutingPath)
        End If
    End Sub
    Public Shared Sub Update2(ByVal Int1 As Integer, ByVal Int2 As Integer)
        If Int2 = 1 Then
            FaceMaxtoCode(m_AB, Int1, 0, 0, 1)
        Else
            FaceMaxtoCode(m_AB, Int1, 0, 0, 0)
        End If
    End Sub
End Class
