Imports System.ComponentModel

Namespace myContrl
Public Class multiComboBox
    Inherits ComboBox
    'Component designer variable definition
    Private components As IContainer = Nothing

    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    ''' <summary>
    ''' Runs once, before the first instance or shared member is used. Update1 must come first so
    ''' Update2 passes a stored handle.
    ''' </summary>
    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(4224, 0)
    End Sub

    Private colWidth() As Integer
    Private col() As String
    Public WriteOnly Property colWidths() As String
        Set(ByVal Value As String)
        End Set
    End Property
    Public WriteOnly Property cols() As String
        Set(ByVal Value As String)
        End Set
    End Property
End Class
End Namespace
