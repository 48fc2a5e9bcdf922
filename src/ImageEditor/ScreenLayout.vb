' Hit-testing and drag/resize limits for the editing surface on MainForm. FindTarget picks the
' HitRegion under a point: the form's three grip regions first, then the shapes that belong to a
' two-digit code. ClampByCategory then sends a drag offset to a horizontal, vertical or two-axis
' clamp, chosen by the region's Id. The clamp shrinks the offset so the region's center stays at
' least 50 pixels inside MainForm.OuterWidth and OuterHeight. The same codes select a button in
' GetButtonByCode and a minimum size in EnforceMinimumSize. FindContainingPanel and IsNearLine are
' point tests against the four panel view boxes and against a line segment.
Namespace ImageEditor

Module ScreenLayout
    ''' <summary>
    ''' Scratch center coordinates shared by the three clamp routines. Each call overwrites them, so
    ''' they only describe the most recent clamp.
    ''' </summary>
    Private xPosition As Integer
    Private yPosition As Integer

    ''''''''''''''''''''''''''''''
    '    Identify Shape
    ''''''''''''''''''''''''''''''
    Public Function FindTarget(ByRef position As Point, ByRef type As String) As HitRegion
        ' The grips are tested before any shape, so a grip that overlaps a shape always wins the
        ' hit.
        If MainForm.CornerGrip.Contains(position) Then
            Return MainForm.CornerGrip
        End If
        If MainForm.EastZone.Contains(position) Then
            Return MainForm.EastZone
        End If

        If MainForm.BottomEdgeRegion.Contains(position) Then
            Return MainForm.BottomEdgeRegion
        End If

        ' Within each code, shapes are tested in the order written and the first hit wins. Code
        ' "01" returns NoRegion without a hit test.
        Select Case type
            Case "01"
                Return AppState.NoRegion

            Case "02"
                If AppState.Shape02.Contains(position) Then
                    Return AppState.Shape02
                End If

            Case "03"
                If AppState.Shape03.Contains(position) Then
                    Return AppState.Shape03
                End If

            Case "04"
                If AppState.Shape04.Contains(position) Then
                    Return AppState.Shape04
                End If
                If AppState.Shape05.Contains(position) Then
                    Return AppState.Shape05
                End If

            Case "05"
                If AppState.Shape06.Contains(position) Then
                    Return AppState.Shape06
                End If
                If AppState.Shape07.Contains(position) Then
                    Return AppState.Shape07
                End If

            Case "06"
                If AppState.Shape08.Contains(position) Then
                    Return AppState.Shape08
                End If
                If AppState.Shape09.Contains(position) Then
                    Return AppState.Shape09
                End If
                If AppState.Shape10.Contains(position) Then
                    Return AppState.Shape10
                End If

            Case "07"
                If AppState.Shape11.Contains(position) Then
                    Return AppState.Shape11
                End If
                If AppState.Shape12.Contains(position) Then
                    Return AppState.Shape12
                End If
                If AppState.Shape13.Contains(position) Then
                    Return AppState.Shape13
                End If

            Case "08"
                If AppState.Shape14.Contains(position) Then
                    Return AppState.Shape14
                End If
                If AppState.Shape15.Contains(position) Then
                    Return AppState.Shape15
                End If
                If AppState.Shape16.Contains(position) Then
                    Return AppState.Shape16
                End If

            Case "09"
                If AppState.Shape17.Contains(position) Then
                    Return AppState.Shape17
                End If
                If AppState.Shape18.Contains(position) Then
                    Return AppState.Shape18
                End If
                If AppState.Shape19.Contains(position) Then
                    Return AppState.Shape19
                End If
        End Select

        ' When nothing is hit or the code is unknown, NoRegion is returned, so this function never
        ' returns Nothing.
        Return AppState.NoRegion
    End Function

    ''''''''''''''''''''''''''''
    '   Set Location
    ''''''''''''''''''''''''''''
    Public Function ClampByCategory(ByRef f As HitRegion, ByRef x As Single, ByRef y As Single) As Boolean
        ' Ids with no Case here leave the offset unchanged, and the function returns True in every
        ' case. The Single arguments go into Integer ByRef parameters, so they are converted,
        ' adjusted and copied back, and the caller's offsets come back as whole numbers.
        Select Case f.Id
            Case 5
                ClampHorizontal(f, x, y)
            Case 6
                ClampVertical(f, x, y)
            Case 7
                ClampVertical(f, x, y)
            Case 8
                ClampHorizontal(f, x, y)
            Case 9
                ClampVertical(f, x, y)
            Case 10
                ClampHorizontal(f, x, y)
            Case 11
                ClampBoth(f, x, y)
            Case 13
                ClampHorizontal(f, x, y)
            Case 12
                ClampVertical(f, x, y)
            Case 14
                ClampBoth(f, x, y)
            Case 15
                ClampVertical(f, x, y)
            Case 16
                ClampHorizontal(f, x, y)
            Case 17
                ClampHorizontal(f, x, y)
            Case 18
                ClampHorizontal(f, x, y)
            Case 19
                ClampVertical(f, x, y)
            Case 20
                ClampHorizontal(f, x, y)
            Case 21
                ClampVertical(f, x, y)
            Case 22
                ClampVertical(f, x, y)
        End Select
        Return True
    End Function
    Public Sub ClampHorizontal(ByRef f As HitRegion, ByRef x As Integer, ByRef y As Integer)
        ' The center is the left edge plus OffsetX plus half the width. For example, Left 10,
        ' OffsetX 0 and Width 30 give 25. With x = 10 the moved center is 35, which is under 50,
        ' so x grows by 15 to 25 and the center lands exactly at 50.
        xPosition = f.Left + f.OffsetX + f.Width / 2
        xPosition += x
        If xPosition < 50 Then
            x += 50 - xPosition
        End If
        ' Both bounds are compared against the center before any adjustment, and y is never
        ' touched here.
        If xPosition > MainForm.OuterWidth - 50 Then
            x += MainForm.OuterWidth - 50 - xPosition
        End If
    End Sub

    ' Set location by height
    Public Sub ClampVertical(ByRef f As HitRegion, ByRef x As Integer, ByRef y As Integer)
        ' This mirrors ClampHorizontal on the vertical axis, using Top, OffsetY, Height and
        ' OuterHeight, and it never changes x.
        yPosition = f.Top + f.OffsetY + f.Height / 2
        yPosition += y
        If yPosition < 50 Then
            y += 50 - yPosition
        End If

        If yPosition > MainForm.OuterHeight - 50 Then
            y += MainForm.OuterHeight - 50 - yPosition
        End If
    End Sub

    ' Set location by height and width
    Public Sub ClampBoth(ByRef f As HitRegion, ByRef x As Integer, ByRef y As Integer)
        ' The horizontal and vertical clamps run independently, so a diagonal drag is limited on
        ' each axis separately.
        xPosition = f.Left + f.OffsetX + f.Width / 2
        xPosition += x
        If xPosition < 50 Then
            x += 50 - xPosition
        End If
        If xPosition > MainForm.OuterWidth - 50 Then
            x += MainForm.OuterWidth - 50 - xPosition
        End If

        yPosition = f.Top + f.OffsetY + f.Height / 2
        yPosition += y
        If yPosition < 50 Then
            y += 50 - yPosition
        End If

        If yPosition > MainForm.OuterHeight - 50 Then
            y += MainForm.OuterHeight - 50 - yPosition
        End If
    End Sub

    ''''''''''''''''''''''''''''
    '       Set Button
    ''''''''''''''''''''''''''''
    Public Function GetButtonByCode(ByVal way As String) As Button
        ' An unknown code falls through to Nothing, so callers must check the result before using
        ' the button.
        Select Case way
            Case "01"
                Return MainForm.Button1

            Case "02"
                Return MainForm.Button2

            Case "03"
                Return MainForm.Button3

            Case "04"
                Return MainForm.Button4

            Case "05"
                Return MainForm.Button5

            Case "06"
                Return MainForm.Button6

            Case "07"
                Return MainForm.Button7

            Case "08"
                Return MainForm.Button8

            Case "09"
                Return MainForm.Button9
        End Select

        Return Nothing
    End Function

    ''''''''''''''''''''''''''''
    '       Set Limit
    ''''''''''''''''''''''''''''
    Public Sub EnforceMinimumSize(ByVal way As String, ByRef x As Integer, ByRef y As Integer)
        Dim yUp As Integer = 150
        Dim xMax As Integer = 600
        Dim yMin As Integer = 150
        Dim yMax As Integer = 600

        ' The 600 caps are applied before the per-code minimums. A minimum can therefore push the
        ' value past 600. For example, under code "02" a PictureBox1 width of 500 raises x to 650.
        If x > xMax Then
            x = xMax
        End If

        If y > yMax Then
            y = yMax
        End If

        ' For an unrecognized code only the 600 caps apply.
        Select Case way
            Case "01"
                If x < yUp Then
                    x = yUp
                End If

                If y < yMin Then
                    y = yMin
                End If

            Case "02"
                ' The minimum width here is PictureBox1's width plus the 150 margin. The height
                ' minimum stays a flat 150.
                If x < MainForm.PictureBox1.Width + yUp Then
                    x = MainForm.PictureBox1.Width + yUp
                End If

                If y < yMin Then
                    y = yMin
                End If

            Case "03"
                If x < yUp Then
                    x = yUp
                End If

                If y < MainForm.PictureBox1.Height + yMin Then
                    y = MainForm.PictureBox1.Height + yMin
                End If

            Case "04"
                ' Code "04" takes its width minimum from PictureBox2 and its height minimum from
                ' PictureBox1.
                If x < MainForm.PictureBox2.Width + yUp Then
                    x = MainForm.PictureBox2.Width + yUp
                End If

                If y < MainForm.PictureBox1.Height + yMin Then
                    y = MainForm.PictureBox1.Height + yMin
                End If

            Case "05", "06"
                If x < MainForm.PictureBox1.Width + yUp Then
                    x = MainForm.PictureBox1.Width + yUp
                End If

                If y < MainForm.PictureBox1.Height + yMin Then
                    y = MainForm.PictureBox1.Height + yMin
                End If

            Case "07"
                If x < MainForm.PictureBox3.Width + yUp Then
                    x = MainForm.PictureBox3.Width + yUp
                End If

                ' The height minimum uses the taller of PictureBox1 and PictureBox2 plus 150. For
                ' example, heights 200 and 320 make y at least 470.
                Dim theTallest As Integer
                If MainForm.PictureBox1.Height > MainForm.PictureBox2.Height Then
                    theTallest = MainForm.PictureBox1.Height
                Else
                    theTallest = MainForm.PictureBox2.Height
                End If

                If y < theTallest + yMin Then
                    y = theTallest + yMin
                End If

            Case "08"
                ' The width minimum uses the wider of PictureBox1 and PictureBox3 plus 150.
                Dim theWidest As Integer
                If MainForm.PictureBox1.Width > MainForm.PictureBox3.Width Then
                    theWidest = MainForm.PictureBox1.Width
                Else
                    theWidest = MainForm.PictureBox3.Width
                End If

                If x < theWidest + yUp Then
                    x = theWidest + yUp
                End If

                If y < MainForm.PictureBox1.Height + yMin Then
                    y = MainForm.PictureBox1.Height + yMin
                End If

            Case "09"
                If x < MainForm.PictureBox1.Width + yUp Then
                    x = MainForm.PictureBox1.Width + yUp
                End If

                Dim theTallest As Integer
                If MainForm.PictureBox1.Height > MainForm.PictureBox2.Height Then
                    theTallest = MainForm.PictureBox1.Height
                Else
                    theTallest = MainForm.PictureBox2.Height
                End If

                If y < theTallest + yMin Then
                    y = theTallest + yMin
                End If
        End Select
    End Sub

    Public Function FindContainingPanel(ByVal o As Object) As AnnotationState
        Dim area As Rectangle

        ' A rectangle is rebuilt from each layout's ViewBox location and size. The boxes are
        ' checked in order 1 to 4, so where areas overlap the lower-numbered layout is returned.
        area = New Rectangle(MainForm.Box1Layout.ViewBox.Location.X, MainForm.Box1Layout.ViewBox.Location.Y, MainForm.Box1Layout.ViewBox.Width, MainForm.Box1Layout.ViewBox.Height)
        If area.Contains(o) Then
            Return MainForm.Box1Layout
        End If

        area = New Rectangle(MainForm.Box2Layout.ViewBox.Location.X, MainForm.Box2Layout.ViewBox.Location.Y, MainForm.Box2Layout.ViewBox.Width, MainForm.Box2Layout.ViewBox.Height)
        If area.Contains(o) Then
            Return MainForm.Box2Layout
        End If

        area = New Rectangle(MainForm.Box3Layout.ViewBox.Location.X, MainForm.Box3Layout.ViewBox.Location.Y, MainForm.Box3Layout.ViewBox.Width, MainForm.Box3Layout.ViewBox.Height)
        If area.Contains(o) Then
            Return MainForm.Box3Layout
        End If

        area = New Rectangle(MainForm.Box4Layout.ViewBox.Location.X, MainForm.Box4Layout.ViewBox.Location.Y, MainForm.Box4Layout.ViewBox.Width, MainForm.Box4Layout.ViewBox.Height)
        If area.Contains(o) Then
            Return MainForm.Box4Layout
        End If

        ' Nothing means the point is outside every view box.
        Return Nothing
    End Function

    Public Function IsNearLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, _
                               ByVal px As Single, ByVal py As Single) As Boolean
        Dim distance As Double
        Dim xa As Double = x2 - x1
        Dim ya As Double = y2 - y1
        Dim xc As Double = px - x1
        Dim yc As Double = py - y1
        Dim xb As Double = -xa
        Dim yb As Double = -ya
        Dim xd As Double = px - x2
        Dim yd As Double = py - y2
        ' The first dot product is negative when the point lies behind the first endpoint. The
        ' second does the same for the second endpoint. Either case returns False, so only points
        ' beside the segment's span can match, even if they sit close to an end.
        If (xa * xc) + (ya * yc) < 0 Then
            Return False
        End If
        ' Example: for a segment from (0,0) to (10,0) and a point at (12,1), xb is -10 and xd is
        ' 2. The dot product is -20, so the result is False.
        If (xb * xd) + (yb * yd) < 0 Then
            Return False
        End If
        ' For a zero-length segment both dot products are 0 and the length is 0. The division then
        ' gives NaN or Infinity, and neither compares below 6, so the result is False.
        Dim length As Double = Math.Sqrt(Math.Pow(xa, 2) + Math.Pow(ya, 2))
        ' The cross product divided by the length gives the perpendicular distance. For the
        ' segment from (0,0) to (10,0) and the point (5,4), this is 40 / 10 = 4, which is under 6,
        ' so the result is True.
        distance = Math.Abs(((xa * yc) - (ya * xc))) / length
        If distance < 6 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
End Namespace
