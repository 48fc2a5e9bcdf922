' Lays out up to four image panes inside an outer area of OuterWidth by OuterHeight, both when the
' area itself changes and when the user drags a divider between panes. ResizeBoxes first records
' every pane's size, then picks a layout from AppState.CurrentFrameTag. Within that layout,
' AppState.CurrentRegionId decides between two paths: one re-derives the dependent pane sizes from
' the outer size (ids 2, 3, 4, or any id except the drag id in layouts 02 and 03), and the other
' shifts the panes on both sides of one divider. Every drag path calls
' ScreenLayout.ClampByCategory before touching any pane and then adds the same delta to a
' per-divider shape offset in AppState. Each layout ends by passing every pane it uses to
' ScalePage with its new-to-old size ratio, and then to FitImageToView.
Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Recomputes pane sizes and positions for the layout in AppState.CurrentFrameTag, then rescales and refits
    ''' every pane that layout uses. deltaX and deltaY are divider drag amounts in pixels and are
    ''' only applied in the drag branches. If Div matches no case (the match is on the exact text,
    ''' so "1" is not "01"), nothing changes.
    ''' </summary>
    Public Sub ResizeBoxes(ByVal deltaX As Integer, ByVal deltaY As Integer)
        ' The sizes are recorded before any change so that ScalePage later gets new size divided
        ' by old size. If they were read after the writes, every ratio would be 1. Because the
        ' divisor is Single, Integer / Single yields a fractional ratio. A recorded size of zero
        ' gives Infinity or NaN rather than an exception.
        Dim Pic1WT, Pic2WT, Pic3WT, Pic4WT As Single
        Dim Pic1HT, Pic2HT, Pic3HT, Pic4HT As Single
        Pic1WT = PictureBox1.Width
        Pic2WT = PictureBox2.Width
        Pic3WT = PictureBox3.Width
        Pic4WT = PictureBox4.Width
        Pic1HT = PictureBox1.Height
        Pic2HT = PictureBox2.Height
        Pic3HT = PictureBox3.Height
        Pic4HT = PictureBox4.Height
        'seperate width = com where outerwidth = sum of pic1 width + pic2 width
        '                               pic1 width = pic2 width
        '                               commonheight = pic1 height = pic2 height =>pic1 width/pic2 width ration = common width /pic2 width
        '                               so if I drag Picture box size, I should compute  value that common width to get  all picturebox size. 
        Select Case AppState.CurrentFrameTag
            Case "01"
                ' With a single pane, the pane fills the whole outer area and CurrentRegionId is not
                ' consulted.
                PictureBox1.Width = OuterWidth
                PictureBox1.Height = OuterHeight
                ' Example: a pane that was 800x600 and now fills a 1000x600 outer area is scaled
                ' by 1.25 horizontally and 1.0 vertically, then refitted.
                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                FitImageToView(Box1Layout, False)
            Case "02"
                ' The two panes sit side by side. Any region except the divider (5) keeps pane 1's
                ' width and gives pane 2 the rest. Example: OuterWidth 1000 with pane 1 at 400
                ' gives pane 2 a width of 600. Pane 2's location is not moved on this path.
                If AppState.CurrentRegionId <> 5 Then
                    PictureBox1.Height = OuterHeight
                    PictureBox2.Height = OuterHeight
                    PictureBox2.Width = OuterWidth - PictureBox1.Width
                Else
                    ' ClampByCategory runs before any pane is changed, so the deltas are used only
                    ' after it returns. In the steps that follow, pane 1 gains exactly what pane 2
                    ' loses, so the total width is kept. Example: pane 1 at 400 and pane 2 at 600
                    ' starting at X 400, with deltaX 50, become 450 and 550, and pane 2 starts at
                    ' X 450.
                    ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                    PictureBox1.Width = PictureBox1.Width + deltaX
                    PictureBox2.Width = PictureBox2.Width - deltaX
                    PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)
                    ' Keeps a running total of this divider's displacement in shared state. It
                    ' grows by exactly the shift just applied to the panes.
                    AppState.Shape02.OffsetX += deltaX
                End If
                ' On the non-drag path, pane 1's width is unchanged, so its horizontal ratio is 1.
                ' Only the changed dimensions actually rescale.
                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
            Case "03"
                ' The panes are stacked, with pane 2 below pane 1. Outside the divider region (6),
                ' both get the full width and pane 2 gets the height left under pane 1, with a
                ' floor of 30 pixels. Example: OuterHeight 500 with pane 1 at 480 leaves 20. That
                ' is under 30, so pane 2 is set to 30 and OuterHeight becomes 510.
                If AppState.CurrentRegionId <> 6 Then
                    PictureBox1.Width = OuterWidth
                    PictureBox2.Width = OuterWidth
                    If OuterHeight - PictureBox1.Height < 30 Then
                        PictureBox2.Height = 30
                        ' This writes the shared OuterHeight field, so later calls lay out against
                        ' the enlarged height rather than the one they were given.
                        OuterHeight = PictureBox1.Height + 30
                    Else
                        PictureBox2.Height = OuterHeight - PictureBox1.Height
                    End If
                Else
                    ' Pane 1 grows downward by deltaY, while pane 2's top moves down by the same
                    ' amount and it shrinks. Their combined height stays the same. Example:
                    ' heights 300 and 200 with deltaY -40 become 260 and 240, and pane 2 starts 40
                    ' pixels higher.
                    ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                    PictureBox1.Height = PictureBox1.Height + deltaY
                    PictureBox2.Location = New Point(PictureBox2.Location.X, PictureBox2.Location.Y + deltaY)
                    PictureBox2.Height = PictureBox2.Height - deltaY
                    AppState.Shape03.OffsetY += deltaY
                    ' Among all the drag branches, this is the only one that resets checkarea to
                    ' NoRegion. The others leave it as it was.
                    AppState.checkarea = AppState.NoRegion
                End If

                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
            Case "04"
                ' Pane 1 spans the full width on top, and panes 2 and 3 share the row below it.
                ' Both lower panes take the height left under pane 1.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox1.Width = OuterWidth
                        ' Pane 2 keeps its width, and pane 3 takes the remainder of the row.
                        PictureBox3.Width = OuterWidth - PictureBox2.Width
                        PictureBox2.Height = OuterHeight - PictureBox1.Height

                        PictureBox3.Height = OuterHeight - PictureBox1.Height

                    ' Vertical divider between panes 2 and 3: pane 2 widens by deltaX, and pane 3
                    ' narrows by the same amount and shifts right, so the row width is kept.
                    Case 8
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox2.Width = PictureBox2.Width + deltaX
                        PictureBox3.Width = PictureBox3.Width - deltaX
                        PictureBox3.Location = New Point(PictureBox3.Location.X + deltaX, PictureBox3.Location.Y)
                        AppState.Shape05.OffsetX += deltaX
                    ' Horizontal divider under pane 1: pane 1 grows by deltaY, and both lower
                    ' panes shrink and move down by the same amount. Example: with deltaY 20, pane
                    ' 1 goes from 300 to 320, and panes 2 and 3 each lose 20 and start 20 lower.
                    Case 7
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox2.Height = PictureBox2.Height - deltaY
                        PictureBox2.Location = New Point(PictureBox2.Location.X, PictureBox2.Location.Y + deltaY)
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox3.Location.Y + deltaY)
                        AppState.Shape04.OffsetY += deltaY
                End Select

                ' A region id with no matching case changes no pane, so all three ratios come out
                ' as 1. The panes are still rescaled and refitted.
                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
            Case "05"
                ' Panes 1 and 2 share the top row, and pane 3 spans the full width underneath.
                ' This is layout 04 turned upside down.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox3.Width = OuterWidth
                        PictureBox2.Width = OuterWidth - PictureBox1.Width
                        ' Only pane 3's height is re-derived from pane 1's height. Pane 2's height
                        ' is left as it was on this path.
                        PictureBox3.Height = OuterHeight - PictureBox1.Height

                    ' Vertical divider between the two top panes: pane 1 widens and pane 2 narrows
                    ' and moves right by the same deltaX.
                    Case 10
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Width = PictureBox1.Width + deltaX
                        PictureBox2.Width = PictureBox2.Width - deltaX
                        PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)
                        AppState.Shape07.OffsetX += deltaX
                    ' Horizontal divider above pane 3: both top panes grow by deltaY, and pane 3
                    ' shrinks and moves down by it. The total height is therefore kept.
                    Case 9
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox2.Height = PictureBox2.Height + deltaY
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox3.Location.Y + deltaY)
                        AppState.Shape06.OffsetY += deltaY
                End Select

                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
            Case "06"
                ' A two-by-two grid, with 1 top-left, 2 top-right, 3 bottom-left and 4
                ' bottom-right. On the non-drag path, each right-hand pane takes the width left
                ' beside its left neighbour, and each bottom pane takes the height left under the
                ' pane above it. Each column thus has its own horizontal split.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox2.Width = OuterWidth - PictureBox1.Width
                        PictureBox4.Width = OuterWidth - PictureBox3.Width
                        PictureBox3.Height = OuterHeight - PictureBox1.Height
                        PictureBox4.Height = OuterHeight - PictureBox2.Height
                    ' Drags the corner of pane 1 in both directions at once. Pane 1 grows by
                    ' deltaX and deltaY, pane 3 below it moves down and shrinks, and pane 2 beside
                    ' it moves right and narrows. Pane 2's height and pane 3's width are not
                    ' changed. Both offsets of this divider are accumulated.
                    Case 11
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox3.Location.Y + deltaY)
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        PictureBox1.Width = PictureBox1.Width + deltaX
                        PictureBox2.Width = PictureBox2.Width - deltaX
                        PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)

                        AppState.Shape08.OffsetX += deltaX
                        AppState.Shape08.OffsetY += deltaY
                    ' Horizontal split of the right column only: pane 2 grows by deltaY, and pane
                    ' 4 moves down and shrinks by it.
                    Case 12
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox2.Height = PictureBox2.Height + deltaY
                        PictureBox4.Location = New Point(PictureBox4.Location.X, PictureBox4.Location.Y + deltaY)
                        PictureBox4.Height = PictureBox4.Height - deltaY
                        AppState.Shape09.OffsetY += deltaY
                    ' Vertical split of the bottom row only: pane 3 widens, and pane 4 narrows and
                    ' shifts right by deltaX.
                    Case 13
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox3.Width = PictureBox3.Width + deltaX
                        PictureBox4.Width = PictureBox4.Width - deltaX
                        PictureBox4.Location = New Point(PictureBox4.Location.X + deltaX, PictureBox4.Location.Y)
                        AppState.Shape10.OffsetX += deltaX
                End Select

                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                ScalePage(Box4Layout, PictureBox4.Width / Pic4WT, PictureBox4.Height / Pic4HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
                FitImageToView(Box4Layout, False)
            Case "07"
                ' The non-drag path uses the same four formulas as layout 06, just in a different
                ' order. The drag handles differ.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox4.Width = OuterWidth - PictureBox3.Width
                        PictureBox2.Width = OuterWidth - PictureBox1.Width
                        PictureBox4.Height = OuterHeight - PictureBox2.Height
                        PictureBox3.Height = OuterHeight - PictureBox1.Height
                    ' Moves the corner at pane 2's lower-left. Pane 2 narrows and shifts right by
                    ' deltaX while growing by deltaY, and pane 1 widens by deltaX. Pane 4 below
                    ' pane 2 moves down and shrinks by deltaY. Pane 1's height and pane 3 are left
                    ' alone.
                    Case 14
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox2.Width = PictureBox2.Width - deltaX
                        PictureBox2.Height = PictureBox2.Height + deltaY
                        PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)
                        PictureBox1.Width = PictureBox1.Width + deltaX
                        PictureBox4.Location = New Point(PictureBox4.Location.X, PictureBox4.Location.Y + deltaY)
                        PictureBox4.Height = PictureBox4.Height - deltaY
                        AppState.Shape11.OffsetX += deltaX
                        AppState.Shape11.OffsetY += deltaY
                    ' Vertical split of the bottom row: pane 3 widens, and pane 4 narrows and
                    ' moves right.
                    Case 16
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox3.Width = PictureBox3.Width + deltaX
                        PictureBox4.Width = PictureBox4.Width - deltaX
                        PictureBox4.Location = New Point(PictureBox4.Location.X + deltaX, PictureBox4.Location.Y)
                        AppState.Shape13.OffsetX += deltaX
                    ' Horizontal split of the left column: pane 1 grows, and pane 3 moves down and
                    ' shrinks by deltaY.
                    Case 15
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox3.Location.Y + deltaY)
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        AppState.Shape12.OffsetY += deltaY
                End Select

                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                ScalePage(Box4Layout, PictureBox4.Width / Pic4WT, PictureBox4.Height / Pic4HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
                FitImageToView(Box4Layout, False)
            Case "08"
                ' Both bottom panes take their height from pane 1. Here a single horizontal split
                ' runs across the whole grid, while each row keeps its own vertical split.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox2.Width = OuterWidth - PictureBox1.Width
                        PictureBox4.Width = OuterWidth - PictureBox3.Width
                        PictureBox3.Height = OuterHeight - PictureBox1.Height
                        PictureBox4.Height = OuterHeight - PictureBox1.Height
                    ' The full-width horizontal divider: both top panes grow by deltaY, and both
                    ' bottom panes shrink by it and are repositioned down.
                    Case 19
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox2.Height = PictureBox2.Height + deltaY
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox4.Location.Y + deltaY)
                        PictureBox4.Height = PictureBox4.Height - deltaY
                        PictureBox4.Location = New Point(PictureBox4.Location.X, PictureBox4.Location.Y + deltaY)
                        AppState.Shape16.OffsetY += deltaY
                    ' Vertical split of the top row: pane 1 widens, and pane 2 narrows and moves
                    ' right by deltaX.
                    Case 17
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Width = PictureBox1.Width + deltaX
                        PictureBox2.Width = PictureBox2.Width - deltaX
                        PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)

                        AppState.Shape14.OffsetX += deltaX

                    ' Vertical split of the bottom row: pane 3 widens, and pane 4 narrows and
                    ' moves right by deltaX.
                    Case 18
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox3.Width = PictureBox3.Width + deltaX
                        PictureBox4.Width = PictureBox4.Width - deltaX
                        PictureBox4.Location = New Point(PictureBox4.Location.X + deltaX, PictureBox4.Location.Y)
                        AppState.Shape15.OffsetX += deltaX


                End Select

                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                ScalePage(Box4Layout, PictureBox4.Width / Pic4WT, PictureBox4.Height / Pic4HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
                FitImageToView(Box4Layout, False)
            Case "09"
                ' Pane 4's width is derived from pane 1's width, not pane 3's, so one vertical
                ' split runs down the whole grid. Pane 3's width is not set on this path. Each
                ' column keeps its own horizontal split.
                Select Case AppState.CurrentRegionId
                    Case 2, 3, 4
                        PictureBox2.Width = OuterWidth - PictureBox1.Width
                        PictureBox4.Width = OuterWidth - PictureBox1.Width
                        PictureBox3.Height = OuterHeight - PictureBox1.Height
                        PictureBox4.Height = OuterHeight - PictureBox2.Height
                    ' The full-height vertical divider: the left panes 1 and 3 widen by deltaX,
                    ' and the right panes 2 and 4 narrow by it and shift right. Example: with
                    ' deltaX -30, left widths 500 become 470, and right widths 500 become 530
                    ' starting 30 pixels further left.
                    Case 20
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Width = PictureBox1.Width + deltaX
                        PictureBox3.Width = PictureBox3.Width + deltaX
                        PictureBox2.Width = PictureBox2.Width - deltaX
                        PictureBox2.Location = New Point(PictureBox2.Location.X + deltaX, PictureBox2.Location.Y)
                        PictureBox4.Width = PictureBox4.Width - deltaX
                        PictureBox4.Location = New Point(PictureBox4.Location.X + deltaX, PictureBox4.Location.Y)
                        AppState.Shape17.OffsetX += deltaX
                    ' Horizontal split of the left column: pane 1 grows, and pane 3 moves down and
                    ' shrinks by deltaY.
                    Case 21
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox1.Height = PictureBox1.Height + deltaY
                        PictureBox3.Height = PictureBox3.Height - deltaY
                        PictureBox3.Location = New Point(PictureBox3.Location.X, PictureBox3.Location.Y + deltaY)
                        AppState.Shape18.OffsetY += deltaY
                    ' Horizontal split of the right column: pane 2 grows, and pane 4 moves down
                    ' and shrinks by deltaY.
                    Case 22
                        ScreenLayout.ClampByCategory(AppState.checkarea, deltaX, deltaY)
                        PictureBox2.Height = PictureBox2.Height + deltaY
                        PictureBox4.Height = PictureBox4.Height - deltaY
                        PictureBox4.Location = New Point(PictureBox4.Location.X, PictureBox4.Location.Y + deltaY)
                        AppState.Shape19.OffsetY += deltaY
                End Select

                ' All four panes are scaled before any is refitted, each by its own ratio against
                ' the recorded size. Panes that no branch touched get a ratio of 1.
                ScalePage(Box1Layout, PictureBox1.Width / Pic1WT, PictureBox1.Height / Pic1HT)
                ScalePage(Box2Layout, PictureBox2.Width / Pic2WT, PictureBox2.Height / Pic2HT)
                ScalePage(Box3Layout, PictureBox3.Width / Pic3WT, PictureBox3.Height / Pic3HT)
                ScalePage(Box4Layout, PictureBox4.Width / Pic4WT, PictureBox4.Height / Pic4HT)
                FitImageToView(Box1Layout, False)
                FitImageToView(Box2Layout, False)
                FitImageToView(Box3Layout, False)
                FitImageToView(Box4Layout, False)
        End Select
    End Sub

End Class
End Namespace
