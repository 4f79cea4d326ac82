' Owner-drawn combo box that draws each item as side-by-side columns: cols names the member each
' column reads from the item, and colWidths gives each column's pixel width. The shared
' constructor sends code 4224 through InFaceMaxtoCode.
Imports System.ComponentModel

Namespace myContrl
Public Class multiComboBox
    Inherits ComboBox
    'Component designer variable definition
    Private components As IContainer = Nothing

    Private Shared checkState As Integer
    Private Declare Function GetModuleHandleA Lib "kernel32" (ByVal lpModuleName As String) As Integer
    Private Declare Function CheckModule Lib "mycontrollib.dll" Alias "F1B0C9B05CF2496c8873B60602A22743" (ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer) As Boolean

    Shared Sub New()
        InFaceMaxtoCode.Update1()
        InFaceMaxtoCode.Update2(4224, 0)
    End Sub

    Public Sub New()
        DrawMode = DrawMode.OwnerDrawFixed
    End Sub

    Private colWidth() As Integer
    Private col() As String
    ''' <summary>
    ''' Comma-separated widths of the columns; the drop-down is as wide as all of them.
    ''' </summary>
    Public WriteOnly Property colWidths() As String
        Set(ByVal Value As String)
            ' Integer.Parse throws on an empty or non-numeric piece. For example, "60,100" gives
            ' widths 60 and 100 and a 160-pixel drop-down.
            colWidth = Array.ConvertAll(Value.Split(","c), AddressOf Integer.Parse)
            DropDownWidth = colWidth.Sum()
        End Set
    End Property
    ''' <summary>
    ''' Comma-separated names of the members that each item shows side by side.
    ''' </summary>
    Public WriteOnly Property cols() As String
        Set(ByVal Value As String)
            col = Value.Split(","c)
        End Set
    End Property

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        ' Index is -1 when there is no item to draw, and until cols is set only the background and
        ' focus rectangle are drawn.
        If e.Index >= 0 AndAlso col IsNot Nothing Then
            Dim x As Integer = e.Bounds.X
            Using fore As New SolidBrush(e.ForeColor)
                For i As Integer = 0 To col.Length - 1
                    e.Graphics.DrawString(Convert.ToString(FilterItemOnProperty(Items(e.Index), col(i))), e.Font, fore, x, e.Bounds.Y)
                    ' Widths pair with names by position, so colWidths must have at least as many
                    ' entries as cols.
                    x += colWidth(i)
                Next
            End Using
        End If
        e.DrawFocusRectangle()
    End Sub
End Class
End Namespace
