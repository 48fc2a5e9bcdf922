Namespace ImageEditor
''' <summary>
''' A rectangle of the 600x600 work area (canvas coordinates) that reacts to the mouse: the whole
''' area, the outer grips and the dividers between frames. Id tells them apart: 1 the area, 2 to 4
''' the outer grips, 5 to 22 the dividers. OffsetX/OffsetY add up the drags of a divider, so the
''' region follows the divider it stands for.
''' </summary>
Public Class HitRegion
    Public Left As Integer
    Public Top As Integer
    Public Width As Integer
    Public Height As Integer
    Public Id As Integer
    Public CursorName As String
    Public OffsetX As Integer
    Public OffsetY As Integer

    Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal id As Integer, ByVal cursorName As String)
        Left = x
        Top = y
        Width = w
        Height = h
        Me.Id = id
        Me.CursorName = cursorName
    End Sub

    Public Function Contains(ByVal p As Point) As Boolean
        Return New Rectangle(Left + OffsetX, Top + OffsetY, Width, Height).Contains(p)
    End Function

    Public Shared Function Differs(ByVal a As HitRegion, ByVal b As HitRegion) As Boolean
        Return a.Id <> b.Id
    End Function
End Class
End Namespace
