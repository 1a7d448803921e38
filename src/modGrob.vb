''' <summary>
''' Holds the state of a cell-based graphic editor and the routines that draw, pick, cut, paste,
''' centre, recolour and type text into it. Region edits write the 1-based grob_cells and
''' grob_colors arrays, set the repaint box dxs, dys, dwid, dhgt and then call Display_Grob, which
''' repaints each cell in the box through Draw_A_Pixel onto the workspace graphics and both preview
''' bitmaps. A zero in pickx0 means no region is picked, and a zero in mpx means no load point is
''' set; the commands check these before acting and clear them afterwards. DrawGrob holds the mouse
''' mode, and Setup_GROBToolBox gives the tool settings their start values.
''' </summary>
Module modGrob

    Public GRID_TOP_LEFT_X As Integer
    Public GRID_TOP_LEFT_Y As Integer
    ''' <summary>
    ''' The grid is 131 by 64 cells. On screen each cell has a 4 by 3 pixel pitch, with the grid
    ''' line on its first pixel column and row and a 3 by 2 filled interior; the code below writes
    ''' these sizes as literals.
    ''' </summary>
    Public Const GRID_X_CELL As Integer = 131
    Public Const GRID_Y_CELL As Integer = 64
    Public Const PIXEL_PER_CELL_X As Integer = 3
    Public Const PIXEL_PER_CELL_Y As Integer = 2

    Public Const NUM_GROB_WS As Integer = 5

    Public egrobhgt As Integer
    Public egrobwid As Integer

    ''' <summary>
    ''' Cell values are 1 for on and 0 for off, indexed from 1 to GRID_X_CELL and from 1 to
    ''' GRID_Y_CELL. Index 0 is declared, but the routines here start at 1. grob_colors holds each
    ''' cell's colour in parallel and is read whenever a cell is repainted.
    ''' </summary>
    Public grob_cells(GRID_X_CELL, GRID_Y_CELL) As Byte
    Public egrob_cells(GRID_X_CELL, GRID_Y_CELL) As Byte

    Public grob_colors(GRID_X_CELL, GRID_Y_CELL) As Color
    Public egrob_colors(GRID_X_CELL, GRID_Y_CELL) As Color

    ''' <summary>
    ''' Clipboard filled by Copy_Grob and Cut_Grob, with the picked region shifted to origin (1,1).
    ''' clipx and clipy give its size, and clipx of 0 means the clipboard is empty.
    ''' </summary>
    Public clip_cells(GRID_X_CELL, GRID_Y_CELL) As Byte
    Public clip_cell_colors(GRID_X_CELL, GRID_Y_CELL) As Color

    Public print_cells(GRID_X_CELL, GRID_Y_CELL) As Byte

    ''' <summary>
    ''' Glyph tables loaded by get_char_file. A glyph inside them is located through csx1 and csy1,
    ''' and its width is cw1.
    ''' </summary>
    Public char1_cells(110, 17) As Byte     'small size characters in grob format
    Public char2_cells(GRID_X_CELL, 23) As Byte 'medium size characters in grob format
    Public char3_cells(GRID_X_CELL, 29) As Byte 'large size characters in grob format

    ''' <summary>
    ''' Indexed by character size (1 to 3) and glyph number (1 to 68). cw1 is the glyph width in
    ''' cells, and csx1, csy1 are the column and row of its top left corner inside the matching
    ''' charN_cells table.
    ''' </summary>
    Public cw1(3, 68), csx1(3, 68), csy1(3, 68) As Integer

    ''' <summary>
    ''' Typing state. lastCW is the width of the last glyph typed, and 0 means there is nothing for
    ''' Backspace to erase. lastdwid and lastdhgt hold that glyph's box, saveCWmpx holds the column
    ''' where it started, and mpxCW0 holds the column that Enter returns to.
    ''' </summary>
    Public lastCW As Integer
    Public lastdwid As Integer
    Public lastdhgt As Integer
    Public saveCWmpx As Integer
    Public mpxCW0 As Integer

    ''' <summary>
    ''' True only after get_char_file has read the glyph file; until then key presses draw nothing.
    ''' </summary>
    Public enableChar As Boolean

    ''' <summary>
    ''' Corners of the picked region in cells, with pickx0 &lt;= pickx1 and picky0 &lt;= picky1. A
    ''' pickx0 of 0 means no region is picked.
    ''' </summary>
    Public pickx0 As Integer
    Public picky0 As Integer
    Public pickx1 As Integer
    Public picky1 As Integer
    Public clipx As Integer
    Public clipy As Integer

    Public dmvx
    Public dmvy
    Public smvx0
    Public smvx1
    Public smvy0
    Public smvy1

    ''' <summary>
    ''' Repaint box for Display_Grob: the top left cell and the size in cells. Callers set all four
    ''' values just before each call.
    ''' </summary>
    Public dxs As Integer
    Public dys As Integer
    Public dwid As Integer
    Public dhgt As Integer

    ''' <summary>
    ''' Set to -1 (True) whenever a cell is drawn or erased. New_Grob's full clear sets it back to
    ''' 0.
    ''' </summary>
    Public grob_dirty As Integer

    ''' <summary>
    ''' Holds one of the MERGE_MODE constants; On_or_off applies it when Paste_Grob writes cells.
    ''' </summary>
    Public grob_merge_mode As Integer

    ''' <summary>
    ''' Load point cell for Paste_Grob and for typed text, where 0 means none. Draw_A_Pixel sets it
    ''' when called in select mode.
    ''' </summary>
    Public mpx As Integer
    Public mpy As Integer

    ''' <summary>
    ''' DrawGrob is the mouse mode. The routines here set 1 for pick up, 2 for select point and 3
    ''' for move, and set 0 when typing runs off the right edge.
    ''' </summary>
    Public DrawPen As Integer
    Public CharSize As Integer
    Public CharHeight As Integer
    Public DrawGrob As Integer
    Public DrawOn As Integer
    Public DrawDown As Integer
    Public centermode As Integer
    Public pixelColor As Integer

    Public Const DRAW_MODE_PIXEL_ON As Integer = 1, DRAW_MODE_PIXEL_OFF As Integer = 2
    Public Const MERGE_MODE_REPL As Integer = 1, MERGE_MODE_GOR As Integer = 2, MERGE_MODE_GXOR As Integer = 3
    Public Const CENTER_MODE_HOR_VER As Integer = 1, CENTER_MODE_HOR As Integer = 2, CENTER_MODE_VER As Integer = 3
    Public Const LINE_WIDTH_1_PIXEL As Integer = 1, LINE_WIDTH_3_PIXELS As Integer = 2
    Public Const CHAR_SIZE_SMALL As Integer = 1, CHAR_SIZE_MEDIUM As Integer = 2, CHAR_SIZE_LARGE As Integer = 3
    Public Const CHAR_HEIGHT_SMALL As Integer = 5, CHAR_HEIGHT_MEDIUM As Integer = 7, CHAR_HEIGHT_LARGE As Integer = 9
    Public Const PIXEL_COLOR_BLACK As Integer = 1, PIXEL_COLOR_RED As Integer = 2, PIXEL_COLOR_GREEN As Integer = 3
    Public Const PIXEL_COLOR_BLUE As Integer = 4, PIXEL_COLOR_YELLOW As Integer = 5, PIXEL_COLOR_PURPLE As Integer = 6
    Public Const GROB_PREVIEW_SIZE_SMALL As Integer = 1, GROB_PREVIEW_SIZE_LARGE As Integer = 2

    ''' <summary>
    ''' Starts as GROB_PREVIEW_SIZE_SMALL. Change_Preview_Size toggles it, and each redraw uses it
    ''' to choose which preview bitmap to show.
    ''' </summary>
    Public previewSize As Integer = 1

    ''' <summary>
    ''' Paints the whole workspace on g: first the grid lines, then each cell's interior in its
    ''' stored colour, while refreshing both preview bitmaps from grob_cells. Display_Grob repaints
    ''' a single region instead.
    ''' </summary>
    Public Sub Setup_GROBSpace(ByVal g As System.Drawing.Graphics)

        'draw the grid

        Dim cellx As Integer
        Dim celly As Integer

        Dim acolor, bcolor As Color
        Dim x1, y1 As Integer

        ' The loops run one past the cell count so the closing line on the right and bottom edges
        ' is drawn. Cell 131 starts at x = 520, and its closing line is at x = 524.
        For cellx = 1 To GRID_X_CELL + 1
            'vertical lines
            x1 = ((cellx - 1) * 4)
            g.DrawLine(hp4xdev2PenGrid, x1, 0, x1, hp4xdev2frm.pictBoxGrobWorkSpace.Height - 3)
        Next cellx

        For celly = 1 To GRID_Y_CELL + 1
            'horizontal lines
            y1 = ((celly - 1) * 3)
            g.DrawLine(hp4xdev2PenGrid, 0, y1, hp4xdev2frm.pictBoxGrobWorkSpace.Width - 3, y1)
        Next celly

        'setup grob in worksheet from grob_cells array
        For cellx = 1 To GRID_X_CELL
            For celly = 1 To GRID_Y_CELL
                x1 = ((cellx - 1) * 4) + 1
                y1 = ((celly - 1) * 3) + 1

                'save on colors
                acolor = grobSpaceBrushPixelOn.Color
                ' The shared brush and pen take this cell's colour for the fill and are put back
                ' afterwards, so the tool's current colour is left as it was.
                grobSpaceBrushPixelOn.Color = grob_colors(cellx, celly)
                bcolor = hp4xdev2PenPixelOn.Color
                hp4xdev2PenPixelOn.Color = grob_colors(cellx, celly)

                ' The preview bitmaps get only black or white. The small one uses one pixel per
                ' cell and the large one a 2 by 2 block per cell, so cell (3,2) maps to pixel
                ' (2,1) in the small bitmap and to pixels x 4..5, y 2..3 in the large one.
                If grob_cells(cellx, celly) <> 0 Then
                    g.FillRectangle(grobSpaceBrushPixelOn, x1, y1, 3, 2)
                    grobSpacePreviewBitMap.SetPixel(cellx - 1, celly - 1, Color.Black)

                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2, (celly - 1) * 2, Color.Black)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2 + 1, (celly - 1) * 2, Color.Black)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2, (celly - 1) * 2 + 1, Color.Black)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2 + 1, (celly - 1) * 2 + 1, Color.Black)
                Else
                    g.FillRectangle(grobSpaceBrushPixelOff, x1, y1, 3, 2)
                    grobSpacePreviewBitMap.SetPixel(cellx - 1, celly - 1, Color.White)

                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2, (celly - 1) * 2, Color.White)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2 + 1, (celly - 1) * 2, Color.White)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2, (celly - 1) * 2 + 1, Color.White)
                    grobSpacePreviewBitMap1.SetPixel((cellx - 1) * 2 + 1, (celly - 1) * 2 + 1, Color.White)
                End If
                'restore colors
                grobSpaceBrushPixelOn.Color = acolor
                hp4xdev2PenPixelOn.Color = bcolor
            Next celly
        Next cellx

        ' Re-assigning Image makes the picture box show the updated bitmap.
        If previewSize = GROB_PREVIEW_SIZE_SMALL Then
            hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap
        Else
            hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap1
        End If

    End Sub

    ''' <summary>
    ''' Resets the tool settings to their defaults: pixel-on drawing, replace merge, no mouse mode,
    ''' centring both ways, 1-pixel pen, small black characters and no typed line start.
    ''' </summary>
    Public Sub Setup_GROBToolBox()

        DrawOn = DRAW_MODE_PIXEL_ON

        grob_merge_mode = MERGE_MODE_REPL
        DrawDown = 0 'false
        DrawGrob = 0
        centermode = CENTER_MODE_HOR_VER
        DrawPen = LINE_WIDTH_1_PIXEL
        CharSize = CHAR_SIZE_SMALL
        CharHeight = CHAR_HEIGHT_SMALL
        pixelColor = PIXEL_COLOR_BLACK
        lastCW = 0
        mpxCW0 = 0

    End Sub

    ''' <summary>
    ''' Maps a pixel x in the workspace to a 1-based cell column using the 4-pixel pitch, and
    ''' returns 0 when the point is off the grid. For example, x = 10 gives 10 \ 4 + 1 = 3. x = 524,
    ''' the closing grid line, gives 132 and is rejected by the second check.
    ''' </summary>
    Public Function Get_cell_x(ByVal xp) As Integer

        Dim i As Integer

        Dim xmax As Integer = GRID_X_CELL * 4

        If (xp >= 0 And xp <= xmax) Then

            i = ((xp \ 4) + 1)
            If i > GRID_X_CELL Then
                Get_cell_x = 0
            Else
                Get_cell_x = i
            End If

        Else
            Get_cell_x = 0
        End If

    End Function

    ''' <summary>
    ''' Same mapping for rows with the 3-pixel pitch. For example, y = 7 gives 7 \ 3 + 1 = 3, while
    ''' y = 192 gives 65, which is beyond GRID_Y_CELL, so the function returns 0.
    ''' </summary>
    Public Function Get_cell_y(ByVal yp) As Integer

        Dim i As Integer

        Dim ymax As Integer = GRID_Y_CELL * 3

        If (yp >= 0 And yp <= ymax) Then 'cell is on grid

            i = ((yp \ 3) + 1)
            If i > GRID_Y_CELL Then ' flaky mouse movement++ exeeded ycell
                Get_cell_y = 0 ' we forget it
            Else
                Get_cell_y = i 'return y cell
            End If

        Else
            Get_cell_y = 0 'no cell found
        End If

    End Function

    ''' <summary>
    ''' Draws one cell. When not_sel_merge is nonzero it sets or clears the cell according to DM and
    ''' updates its stored colour and both preview bitmaps. When it is zero it only outlines the
    ''' cell as the load point and stores it in mpx, mpy. Callers must pass cells inside the grid,
    ''' because no bounds check is made here.
    ''' </summary>
    Public Sub Draw_A_Pixel(ByVal DM, ByVal xcell, ByVal ycell, ByVal not_sel_merge, ByVal colorflag)

        Dim xp As Integer
        Dim yp As Integer
        Dim acolor, bcolor As Color

        ' Top left of the cell's 3 by 2 interior, one pixel inside the grid lines; for example,
        ' cell (2,3) starts at pixel (5,7).
        xp = ((xcell - 1) * 4) + 1
        yp = ((ycell - 1) * 3) + 1

        ' When colorflag is True the cell is repainted in its own stored colour, so writing the
        ' brush colour back into grob_colors below leaves that colour unchanged. When it is False,
        ' as from Draw_Pixel, the current pen colour is drawn and stored.
        If colorflag = True Then
            'set original color of the cell
            acolor = grobSpaceBrushPixelOn.Color
            grobSpaceBrushPixelOn.Color = grob_colors(xcell, ycell)

            bcolor = hp4xdev2PenPixelOn.Color
            hp4xdev2PenPixelOn.Color = grob_colors(xcell, ycell)
        End If

        If not_sel_merge Then 'draw pixels

            ' -1 is the VB value of True.
            grob_dirty = -1

            If DM = DRAW_MODE_PIXEL_ON Then
                grobSpace.FillRectangle(grobSpaceBrushPixelOn, xp, yp, 3, 2)
                grob_cells(xcell, ycell) = 1
                grob_colors(xcell, ycell) = grobSpaceBrushPixelOn.Color

                grobSpacePreviewBitMap.SetPixel(xcell - 1, ycell - 1, Color.Black)

                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2, (ycell - 1) * 2, Color.Black)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2 + 1, (ycell - 1) * 2, Color.Black)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2, (ycell - 1) * 2 + 1, Color.Black)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2 + 1, (ycell - 1) * 2 + 1, Color.Black)

            Else
                grobSpace.FillRectangle(grobSpaceBrushPixelOff, xp, yp, 3, 2)
                grob_cells(xcell, ycell) = 0
                grob_colors(xcell, ycell) = Color.Black

                grobSpacePreviewBitMap.SetPixel(xcell - 1, ycell - 1, Color.White)

                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2, (ycell - 1) * 2, Color.White)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2 + 1, (ycell - 1) * 2, Color.White)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2, (ycell - 1) * 2 + 1, Color.White)
                grobSpacePreviewBitMap1.SetPixel((xcell - 1) * 2 + 1, (ycell - 1) * 2 + 1, Color.White)
            End If

            If previewSize = GROB_PREVIEW_SIZE_SMALL Then
                hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap
            Else
                hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap1
            End If

        Else
            'grobspace draw box
            grobSpace.DrawRectangle(hp4xdev2penSelectPoint, xp - 1, yp - 1, 4, 3)
            ' The outline sits one pixel outside the interior, on the grid lines, so Select_Point
            ' and Paste_Grob erase it by redrawing the same rectangle with the grid pen.
            mpx = xcell
            mpy = ycell
        End If

        ' Restoring the colours keeps the tool's selected colour for later freehand drawing.
        If colorflag = True Then
            'restore colors
            grobSpaceBrushPixelOn.Color = acolor
            hp4xdev2PenPixelOn.Color = bcolor
        End If

    End Sub

    ''' <summary>
    ''' Entry point for mouse clicks and drags. It turns the pointer position into a cell and draws
    ''' that cell; a position off the grid does nothing. With the 3-pixel pen while drawing, it also
    ''' draws the eight neighbours and skips any outside the grid, so a click at cell (1,1) draws
    ''' only the 2 by 2 corner.
    ''' </summary>
    Public Sub Draw_Pixel(ByVal DM As Integer, ByVal X As Single, ByVal Y As Single, ByVal not_sel_merge As Integer)

        'called from mouse click event

        Dim xcell As Integer
        Dim ycell As Integer
        Dim mxp As Integer
        Dim myp As Integer

        ' CInt rounds the Single coordinates to whole pixels before the cell lookup.
        mxp = CInt(X)
        myp = CInt(Y)

        xcell = Get_cell_x(mxp)
        ycell = Get_cell_y(myp)

        If xcell <> 0 And ycell <> 0 Then
            Draw_A_Pixel(DM, xcell, ycell, not_sel_merge, False)

            If (DrawPen = LINE_WIDTH_3_PIXELS And not_sel_merge) Then

                If (xcell - 1 >= 1) Then Draw_A_Pixel(DM, xcell - 1, ycell, not_sel_merge, False) 'left
                If (xcell + 1 <= GRID_X_CELL) Then Draw_A_Pixel(DM, xcell + 1, ycell, not_sel_merge, False) 'right
                If (ycell - 1 >= 1) Then Draw_A_Pixel(DM, xcell, ycell - 1, not_sel_merge, False) 'top
                If (ycell + 1 <= GRID_Y_CELL) Then Draw_A_Pixel(DM, xcell, ycell + 1, not_sel_merge, False) 'bottom

                If ((xcell - 1 >= 1) And (ycell - 1 >= 1)) Then Draw_A_Pixel(DM, xcell - 1, ycell - 1, not_sel_merge, False)
                If ((xcell + 1 <= GRID_X_CELL) And (ycell + 1 <= GRID_Y_CELL)) Then Draw_A_Pixel(DM, xcell + 1, ycell + 1, not_sel_merge, False)

                If ((xcell + 1 <= GRID_X_CELL) And (ycell - 1 >= 1)) Then Draw_A_Pixel(DM, xcell + 1, ycell - 1, not_sel_merge, False)
                If ((xcell - 1 >= 1) And (ycell + 1 <= GRID_Y_CELL)) Then Draw_A_Pixel(DM, xcell - 1, ycell + 1, not_sel_merge, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enters select-point mode. Any existing load point marker is erased by redrawing its outline
    ''' with the grid pen, and mpx, mpy are cleared so the next click sets a new point.
    ''' </summary>
    Public Sub Select_Point()

        DrawGrob = 2
        hp4xdev2frm.pictBoxGrobWorkSpace.Cursor = Cursors.UpArrow

        If mpx <> 0 Then
            grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
            mpx = 0
            mpy = 0
        End If

        hp4xdev2frm.pictBoxSelectPoint.Image = hp4xdev2frm.imgLstGrobToolBox.Images(21)

    End Sub

    ''' <summary>
    ''' Enters pick-up mode, erases the old selection rectangle in the same way, and clears the
    ''' selection and the size label.
    ''' </summary>
    Public Sub Pick_Up_Grob()

        DrawGrob = 1

        If pickx0 <> 0 Then
            ' The rectangle spans whole cells with width (pickx1 - pickx0 + 1) * 4. For example, a
            ' 3-cell-wide pick at column 5 is drawn from x = 16 over 12 pixels.
            grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, ((pickx1 - pickx0 + 1) * 4), ((picky1 - picky0 + 1) * 3))
        End If
        pickx0 = 0
        picky0 = 0
        pickx1 = 0
        picky1 = 0
        hp4xdev2frm.lblDeltaxy.Text = ""

        hp4xdev2frm.pictBoxMoveGrob.Image = hp4xdev2frm.imgLstGrobToolBox.Images(24)
        hp4xdev2frm.pictBoxPickUpGrob.Image = hp4xdev2frm.imgLstGrobToolBox.Images(23)

    End Sub

    ''' <summary>
    ''' Combines a new value pix with the cell already in the grid, according to grob_merge_mode. OR
    ''' keeps existing on cells, XOR flips cells where pix is 1, and any other mode replaces the
    ''' cell. For example, pix 1 over an on cell gives 1 under OR and 0 under XOR.
    ''' </summary>
    Public Function On_or_off(ByVal pix, ByVal xcell, ByVal ycell) As Integer

        Select Case grob_merge_mode

            Case MERGE_MODE_GOR
                On_or_off = pix Or grob_cells(xcell, ycell)

            Case MERGE_MODE_GXOR
                On_or_off = pix Xor grob_cells(xcell, ycell)

            Case Else
                On_or_off = pix

        End Select

    End Function

    ''' <summary>
    ''' Copies the picked region's cells and colours into the clipboard arrays starting at (1,1) and
    ''' records the size. The grid and the selection are left as they are.
    ''' </summary>
    Public Sub Copy_Grob()

        Dim ix, iy As Integer
        Dim title As String

        title = "Copy Selected Region"

        If pickx0 = 0 Then
            MsgBox("No region selected", MsgBoxStyle.Exclamation, title)
        Else
            'save original values
            For ix = 1 To (pickx1 - pickx0 + 1)
                ' Clipboard cell (ix, iy) comes from grid cell (pickx0 + ix - 1, picky0 + iy - 1),
                ' so ix = 1 is the left column of the pick.
                For iy = 1 To (picky1 - picky0 + 1)
                    clip_cells(ix, iy) = grob_cells(pickx0 + ix - 1, picky0 + iy - 1)
                    'save original colors
                    clip_cell_colors(ix, iy) = grob_colors(pickx0 + ix - 1, picky0 + iy - 1)
                Next iy
            Next ix

            clipx = (pickx1 - pickx0 + 1)
            clipy = (picky1 - picky0 + 1)
        End If

    End Sub

    ''' <summary>
    ''' Does the same copy as Copy_Grob, but also turns each source cell off and black, then
    ''' repaints the region.
    ''' </summary>
    Public Sub Cut_Grob()

        Dim ix, iy As Integer
        Dim title As String

        title = "Cut Selected Region"

        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation, title)
        Else
            'save original values and than clear grob
            For ix = 1 To (pickx1 - pickx0 + 1)
                For iy = 1 To (picky1 - picky0 + 1)
                    clip_cells(ix, iy) = grob_cells(pickx0 + ix - 1, picky0 + iy - 1)
                    'save original colors
                    clip_cell_colors(ix, iy) = grob_colors(pickx0 + ix - 1, picky0 + iy - 1)

                    grob_cells(pickx0 + ix - 1, picky0 + iy - 1) = 0
                    'set original color to black
                    grob_colors(pickx0 + ix - 1, picky0 + iy - 1) = Color.Black
                Next iy
            Next ix

            grob_dirty = -1

            ' The repaint box is the picked region, so Display_Grob shows the cleared area.
            dxs = pickx0
            dys = picky0
            dwid = (pickx1 - pickx0 + 1)
            dhgt = (picky1 - picky0 + 1)

            clipx = dwid
            clipy = dhgt

            ' show updated grob and clear select area
            Display_Grob()

            grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, ((pickx1 - pickx0 + 1) * 4), ((picky1 - picky0 + 1) * 3))
            ' In move mode (DrawGrob 3) the selection corners are kept; in any other mode they are
            ' cleared after the rectangle is erased.
            If DrawGrob <> 3 Then
                pickx0 = 0
                pickx1 = 0
                picky0 = 0
                picky1 = 0
                hp4xdev2frm.lblDeltaxy.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the clipboard into the grid with its top left at the load point. Each cell is
    ''' combined through On_or_off, and colours are copied as stored. Both a non-empty clipboard and
    ''' a load point are required.
    ''' </summary>
    Public Sub Paste_Grob()

        Dim ix, iy, nx, ny As Integer

        Dim title As String

        title = "Paste GROB"

        If clipx = 0 Then
            MsgBox("No GROB in clipboard!", MsgBoxStyle.Exclamation, title)
        ElseIf mpx = 0 Then
            MsgBox("No load point selected!", MsgBoxStyle.Exclamation, title)
        Else

            ' The paste is clipped at the right and bottom grid edges. For example, with mpx = 120
            ' and a 20-column clipboard, only 131 - 120 + 1 = 12 columns are written.
            If clipx > GRID_X_CELL - mpx + 1 Then
                nx = GRID_X_CELL - mpx + 1
            Else
                nx = clipx
            End If

            If clipy > GRID_Y_CELL - mpy + 1 Then
                ny = GRID_Y_CELL - mpy + 1
            Else
                ny = clipy
            End If

            For ix = 1 To nx
                For iy = 1 To ny
                    ' Off clipboard cells still go through On_or_off with 0. Under OR and XOR the
                    ' grid cell beneath keeps its value, while replace mode clears it.
                    If clip_cells(ix, iy) Then
                        grob_cells(mpx + ix - 1, mpy + iy - 1) = On_or_off(DRAW_MODE_PIXEL_ON, mpx + ix - 1, mpy + iy - 1)
                    Else
                        grob_cells(mpx + ix - 1, mpy + iy - 1) = On_or_off(0, mpx + ix - 1, mpy + iy - 1)
                    End If
                    'set original color
                    grob_colors(mpx + ix - 1, mpy + iy - 1) = clip_cell_colors(ix, iy)
                Next iy
            Next ix

            grob_dirty = -1

            ' The repaint box uses the same edge clipping as the write loop above.
            dxs = mpx
            dys = mpy
            dwid = clipx
            dhgt = clipy

            If clipx > GRID_X_CELL - mpx + 1 Then dwid = GRID_X_CELL - mpx + 1
            If clipy > GRID_Y_CELL - mpy + 1 Then dhgt = GRID_Y_CELL - mpy + 1

            Display_Grob()

            ' Outside move mode, the load point marker is erased and the point is cleared after
            ' the paste.
            If DrawGrob <> 3 Then
                grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                mpx = 0
                mpy = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Repaints each cell in the box dxs, dys, dwid, dhgt through Draw_A_Pixel in draw mode with
    ''' colorflag True, so on cells show their stored colour and the preview bitmaps follow. A zero
    ''' or negative width or height repaints nothing.
    ''' </summary>
    Public Sub Display_Grob()

        Dim ix, iy, ixend, iyend As Integer

        iyend = (dys + dhgt) - 1

        For iy = dys To iyend
            ixend = (dxs + dwid) - 1
            For ix = dxs To ixend
                If grob_cells(ix, iy) Then
                    Draw_A_Pixel(DRAW_MODE_PIXEL_ON, ix, iy, 1, True)
                Else
                    Draw_A_Pixel(DRAW_MODE_PIXEL_OFF, ix, iy, 1, True)
                End If
            Next ix
        Next iy
    End Sub

    ''' <summary>
    ''' After confirmation, turns off either the picked region, dropping the selection, or the whole
    ''' grid, dropping the selection and the load point. The repaint also sets the cleared cells'
    ''' stored colour to black through Draw_A_Pixel.
    ''' </summary>
    Public Sub New_Grob()

        Dim ix, iy As Integer

        Dim m2 As String

        If pickx0 = 0 Then
            m2 = "Do you want to clear the work space?"
        Else
            m2 = "Do you want to clear the selected display area?"
        End If

        ' Cancel is the default button.
        If MsgBox(m2, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "HP4X GROB Editor") = MsgBoxResult.Ok Then

            If pickx0 <> 0 Then 'display area selected

                For ix = pickx0 To pickx1
                    For iy = picky0 To picky1
                        grob_cells(ix, iy) = 0
                    Next iy
                Next ix

                dxs = pickx0
                dys = picky0
                dwid = ((pickx1 - pickx0) + 1)
                dhgt = ((picky1 - picky0) + 1)

                Display_Grob()
                ' Erases the selection rectangle by redrawing it with the grid pen.
                grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, ((pickx1 - pickx0 + 1) * 4), ((picky1 - picky0 + 1) * 3))

                pickx0 = 0
                picky0 = 0
                pickx1 = 0
                picky1 = 0

            Else

                For iy = 1 To GRID_Y_CELL
                    For ix = 1 To GRID_X_CELL
                        grob_cells(ix, iy) = 0
                    Next ix
                Next iy
                dxs = 1
                dys = 1
                dwid = GRID_X_CELL
                dhgt = GRID_Y_CELL
                Display_Grob()
                pickx0 = 0
                mpx = 0
                mpy = 0
                ' Reset after Display_Grob, which marks the grob dirty as it redraws, so a freshly
                ' cleared workspace counts as unchanged.
                grob_dirty = 0

            End If


        End If


    End Sub

    ''' <summary>
    ''' Draws over the picked region in the pen colour. A one-row or one-column pick is always
    ''' filled as a line. For a larger pick the user is asked, and answering No draws only the
    ''' border rows and columns and sets lbfill so the fill loop below is skipped.
    ''' </summary>
    Public Sub Draw_Line_Box()

        Dim ix, iy As Integer
        Dim lbfill As Boolean
        Dim title As String

        title = "Draw Line/Box"
        lbfill = False

        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation, title)
        Else
            If pickx0 <> pickx1 And picky0 <> picky1 Then
                If MsgBox("Fill box?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, title) = MsgBoxResult.No Then 'NO
                    lbfill = True
                    For ix = pickx0 To pickx1
                        grob_cells(ix, picky0) = 1
                        grob_colors(ix, picky0) = hp4xdev2PenPixelOn.Color
                        grob_cells(ix, picky1) = 1
                        grob_colors(ix, picky1) = hp4xdev2PenPixelOn.Color
                    Next ix
                    For iy = picky0 To picky1
                        grob_cells(pickx0, iy) = 1
                        grob_colors(pickx0, iy) = hp4xdev2PenPixelOn.Color
                        grob_cells(pickx1, iy) = 1
                        grob_colors(pickx1, iy) = hp4xdev2PenPixelOn.Color
                    Next iy
                End If
            End If

            If lbfill = False Then
                For ix = pickx0 To pickx1
                    For iy = picky0 To picky1
                        grob_cells(ix, iy) = 1
                        grob_colors(ix, iy) = hp4xdev2PenPixelOn.Color
                    Next iy
                Next ix
            End If

            grob_dirty = -1

            dxs = pickx0
            dys = picky0
            dwid = ((pickx1 - pickx0) + 1)
            dhgt = ((picky1 - picky0) + 1)

            Display_Grob()

        End If

    End Sub

    ''' <summary>
    ''' After confirmation, gives each on cell in the picked region, or in the whole grid when
    ''' nothing is picked, the pen colour. It then repaints that area and clears the selection.
    ''' </summary>
    Public Sub Change_Color()

        Dim ix, iy As Integer

        If MsgBox("Change the color of grob pixels to selected color?", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "HP4X GROB Editor") = MsgBoxResult.Ok Then

            Dim x1 As Integer = 1
            Dim y1 As Integer = 1
            Dim x2 As Integer = GRID_X_CELL
            Dim y2 As Integer = GRID_Y_CELL

            If pickx0 <> 0 Then
                x1 = pickx0
                y1 = picky0
                x2 = pickx1
                y2 = picky1
            End If

            For ix = x1 To x2
                For iy = y1 To y2
                    ' Off cells keep their stored colour.
                    If grob_cells(ix, iy) = 1 Then
                        grob_colors(ix, iy) = hp4xdev2PenPixelOn.Color
                    End If
                Next iy
            Next ix

            dxs = x1
            dys = y1
            dwid = (x2 - x1) + 1
            dhgt = (y2 - y1) + 1
            Display_Grob()

            grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, ((pickx1 - pickx0 + 1) * 4), ((picky1 - picky0 + 1) * 3))

            pickx0 = 0
            pickx1 = 0
            picky0 = 0
            picky1 = 0
            hp4xdev2frm.lblDeltaxy.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Toggles between the small and large preview, resizing the picture box and showing the
    ''' matching bitmap.
    ''' </summary>
    Public Sub Change_Preview_Size()

        Select Case previewSize
            Case GROB_PREVIEW_SIZE_SMALL
                previewSize = GROB_PREVIEW_SIZE_LARGE
                hp4xdev2frm.pictBoxGrobPreview.Width = 266
                hp4xdev2frm.pictBoxGrobPreview.Height = 132
            Case GROB_PREVIEW_SIZE_LARGE
                previewSize = GROB_PREVIEW_SIZE_SMALL
                hp4xdev2frm.pictBoxGrobPreview.Width = 135
                hp4xdev2frm.pictBoxGrobPreview.Height = 68
        End Select

        If previewSize = GROB_PREVIEW_SIZE_SMALL Then
            hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap
        Else
            hp4xdev2frm.pictBoxGrobPreview.Image = grobSpacePreviewBitMap1
        End If
    End Sub

    ''' <summary>
    ''' Moves the picked region to the grid centre by cutting it and pasting it at a computed load
    ''' point. centermode can limit the centring to across only or down only, and the current merge
    ''' mode applies to the paste.
    ''' </summary>
    Public Sub Center_Grob()

        Dim mpxsave, mpysave, pickx0save, pickx1save, picky0save, picky1save As Integer
        Dim title As String

        title = "Center GROB"

        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation, title)
        Else
            'Save original values
            mpxsave = mpx
            ' Cut_Grob clears the selection outside move mode, so the corners are saved here and
            ' put back after the cut for the position calculation.
            mpysave = mpy
            pickx0save = pickx0
            pickx1save = pickx1
            picky0save = picky0
            picky1save = picky1
            'cut grob and paste in centered position
            Cut_Grob()
            pickx0 = pickx0save
            pickx1 = pickx1save
            picky0 = picky0save
            picky1 = picky1save
            ' 65.5 and 32 are half of GRID_X_CELL and GRID_Y_CELL. A region 21 wide and 10 high
            ' gives mpx = Int(65.5 - 10.5) + 1 = 56 and mpy = Int(32 - 5) + 1 = 28, so it covers
            ' columns 56 to 76 and rows 28 to 37.
            mpx = Int(65.5 - ((pickx1 - pickx0 + 1) / 2)) + 1
            mpy = Int(32 - ((picky1 - picky0 + 1) / 2)) + 1
            ' CENTER_MODE_HOR keeps the original row, and CENTER_MODE_VER keeps the original
            ' column.
            If centermode = CENTER_MODE_HOR Then
                mpy = picky0
            ElseIf centermode = CENTER_MODE_VER Then
                mpx = pickx0
            End If
            Paste_Grob()
            'restore original values
            mpx = mpxsave
            ' The caller's load point is restored even if Paste_Grob cleared it, and the selection
            ' is dropped.
            mpy = mpysave
            pickx0 = 0
            pickx1 = 0
            picky0 = 0
            picky1 = 0
        End If

    End Sub

    ''' <summary>
    ''' Switches to move mode (DrawGrob 3) only when a region is picked. In that mode Cut_Grob and
    ''' Paste_Grob keep the selection and the load point.
    ''' </summary>
    Public Sub Move_Grob()

        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation, "Move GROB")

        Else
            DrawGrob = 3
            hp4xdev2frm.pictBoxMoveGrob.Image = hp4xdev2frm.imgLstGrobToolBox.Images(25)
        End If

    End Sub

    ''' <summary>
    ''' Cycles the pen through the six colours, wrapping from purple back to black, and updates the
    ''' colour icon and the brush to match.
    ''' </summary>
    Public Sub Change_Pen_Color()

        pixelColor = pixelColor + 1
        If pixelColor > PIXEL_COLOR_PURPLE Then pixelColor = PIXEL_COLOR_BLACK

        ' The icons for the colours sit at image list indexes 13 to 18, following PIXEL_COLOR
        ' values 1 to 6.
        hp4xdev2frm.pictBoxPixelColor.Image = hp4xdev2frm.imgLstGrobToolBox.Images(12 + pixelColor)

        Select Case pixelColor
            Case PIXEL_COLOR_BLACK
                hp4xdev2PenPixelOn.Color = Color.Black
            Case PIXEL_COLOR_RED
                hp4xdev2PenPixelOn.Color = Color.Red
            Case PIXEL_COLOR_GREEN
                hp4xdev2PenPixelOn.Color = Color.Green
            Case PIXEL_COLOR_BLUE
                hp4xdev2PenPixelOn.Color = Color.Blue
            Case PIXEL_COLOR_YELLOW
                hp4xdev2PenPixelOn.Color = Color.Yellow
            Case PIXEL_COLOR_PURPLE
                hp4xdev2PenPixelOn.Color = Color.Purple
        End Select

        grobSpaceBrushPixelOn.Color = hp4xdev2PenPixelOn.Color

    End Sub

    ''' <summary>
    ''' Loads the three glyph tables and their metric tables from the file chargrbs in gCurDir.
    ''' Values are read in this order: small glyph cells, small metrics, medium cells, medium
    ''' metrics, large cells, large metrics. Any open or read failure shows a message and leaves
    ''' enableChar False.
    ''' </summary>
    Public Sub get_char_file()

        Dim fchar As String
        Dim ix, iy As Integer

        fchar = gCurDir + "\" + "chargrbs"

        Try

            ' File number 1 is read sequentially with Input, so the reading order below must match
            ' the file exactly. Each cell table is read column by column.
            FileOpen(1, fchar, OpenMode.Input)

            For ix = 1 To 110
                For iy = 1 To 17
                    Input(1, char1_cells(ix, iy))
                Next
            Next

            ' Three values per glyph for 68 glyphs: width, start column and start row.
            For ix = 1 To 68
                Input(1, cw1(1, ix))
                Input(1, csx1(1, ix))
                Input(1, csy1(1, ix))
            Next ix

            For ix = 1 To GRID_X_CELL
                For iy = 1 To 23
                    Input(1, char2_cells(ix, iy))
                Next
            Next ix

            For ix = 1 To 68
                Input(1, cw1(2, ix))
                Input(1, csx1(2, ix))
                Input(1, csy1(2, ix))
            Next ix

            For ix = 1 To GRID_X_CELL
                For iy = 1 To 29
                    Input(1, char3_cells(ix, iy))
                Next
            Next ix

            For ix = 1 To 68
                Input(1, cw1(3, ix))
                Input(1, csx1(3, ix))
                Input(1, csy1(3, ix))
            Next ix

            enableChar = True

        Catch

            ' The file is also closed in Finally; this extra close runs before the message box
            ' appears.
            FileClose(1)
            MsgBox("Characters file 'chargrbs' not found!", MsgBoxStyle.Exclamation)
            enableChar = False
        Finally

            FileClose(1)

        End Try

    End Sub

    ''' <summary>
    ''' Handles a key code typed into the workspace, but only when a load point is set and the
    ''' glyphs are loaded. Printable codes become glyph numbers 1 to 68 and are drawn at the load
    ''' point, Enter starts a new line, and Backspace erases the last glyph.
    ''' </summary>
    Public Sub process_key_press_for_grob_editor(ByVal k As Integer)

        Dim sx, sy, sxf, syf, sxs, sys As Integer

        'handles keyboard entry in grob editor worksheet

        '1) convert lower case to capital letters and special
        'characters, this is neccessary because the character grob file does
        'not include lower case or some special characters
        '2) if the character file is loaded in grob editor, 'a)pressing ENTER
        'will take the mouse to farthest left of picture and one row down,
        'and b)pressing BACKSPACE will delete last printed character


        'enableChar is not initially set when
        'the grob editor starts running on the start form
        If (mpx <> 0 And enableChar = True) Then

            'change pressed key to grob equivalent
            If (k >= 97 And k <= 122) Then
                'changed lower case to upper case smaller font
                k = k - 32 - 31
            ElseIf (k >= 123 And k <= 125) Then
                'changed upper case accented letter to normal counterpart
                'letters in file are capital E, N, O
                k = k - 57
            ElseIf (k >= 32 And k <= 96) Then
                'changed nonletters to respective number in grob file
                'also allows printing of CAPITAL letters
                k = k - 31
            ElseIf k = 8 Or k = 13 Then
                'enter key or backspace pressed

                'make sure at top left corner of drawing area
                'if 2 rows to go, then do it (would draw 3 rows if not)
                If (k = 13 And ((mpy + 2 * CharHeight) <= GRID_Y_CELL)) Then
                    ' Enter moves down only if two more text lines would still fit. The marker is
                    ' erased, and the cursor returns to the line's first column and moves down
                    ' CharHeight + 1 rows, leaving one blank row. For example, with CharHeight 5
                    ' and mpy 50, 50 + 10 <= 64 holds, so the next line starts at row 56.
                    grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                    ' Enter before any character is typed returns to the load point itself.
                    If mpxCW0 = 0 Then mpxCW0 = mpx
                    ' mpxCW0 is set by the first glyph typed and is not reset here, so each later
                    ' line returns to that same column.
                    mpx = mpxCW0
                    mpy = mpy + CharHeight + 1
                    grobSpace.DrawRectangle(hp4xdev2penSelectPoint, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                    ' Clearing lastCW stops Backspace from erasing across the line break.
                    lastCW = 0
                End If

                'should only have to worry about
                'last printed character press
                'should only delete last char printed,
                ' don't move mouse to editing window
                If (k = 8 And lastCW <> 0) Then

                    ' Clears the last glyph's box at saveCWmpx on the current row and repaints it.
                    ' The cursor then moves back to the column where that glyph started.
                    For sx = 1 To lastdwid
                        For sy = 1 To lastdhgt
                            grob_cells(sx + saveCWmpx - 1, sy + mpy - 1) = 0
                            grob_colors(sx + saveCWmpx - 1, sy + mpy - 1) = Color.White
                        Next sy
                    Next sx

                    dxs = saveCWmpx
                    dys = mpy
                    dwid = lastdwid
                    dhgt = lastdhgt
                    Display_Grob()

                    grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                    mpx = saveCWmpx
                    grobSpace.DrawRectangle(hp4xdev2penSelectPoint, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)

                    lastCW = 0 'need more memory to erase past last char printed

                End If

                ' Setting k to 0 here keeps Enter and Backspace from being drawn as glyphs below.
                k = 0
            Else
                'disregard all OTHER KEYS
                k = 0
            End If

            ' After the mapping, codes 32 to 96 give 1 to 65, so 'A' (65) and 'a' (97) both give
            ' 34 and a space gives 1. Codes 123 to 125 give 66 to 68. Glyph numbers 3 and 65 are
            ' never drawn.
            If k <> 0 And k <> 3 And k <> 65 Then 'not an id char

                'locates top lhs of character to process
                sxs = csx1(CharSize, k)
                ' sxs and sys locate the glyph's top left corner in the table for the current
                ' CharSize.
                sys = csy1(CharSize, k)

                ' The glyph is drawn only if its full width and height fit inside the grid from
                ' the load point; otherwise the key is ignored and the cursor stays where it is.
                If (mpx + cw1(CharSize, k) - 1 <= GRID_X_CELL _
                        And mpy + CharHeight - 1 <= GRID_Y_CELL) Then

                    'plot letters onto grob_cells and make grob system color
                    For sxf = 1 To cw1(CharSize, k)
                        ' Copies the glyph cell by cell in the pen colour. Off cells of the glyph
                        ' overwrite whatever was under them.
                        For syf = 1 To CharHeight

                            'populating grob_cells from file based on size
                            If CharSize = CHAR_SIZE_SMALL Then
                                grob_cells(sxf + mpx - 1, syf + mpy - 1) = char1_cells(sxs + sxf - 1, sys + syf - 1)
                            End If

                            If CharSize = CHAR_SIZE_MEDIUM Then
                                grob_cells(sxf + mpx - 1, syf + mpy - 1) = char2_cells(sxs + sxf - 1, sys + syf - 1)
                            End If

                            If CharSize = CHAR_SIZE_LARGE Then
                                grob_cells(sxf + mpx - 1, syf + mpy - 1) = char3_cells(sxs + sxf - 1, sys + syf - 1)
                            End If

                            grob_colors(sxf + mpx - 1, syf + mpy - 1) = hp4xdev2PenPixelOn.Color
                        Next
                    Next

                    dxs = mpx
                    dys = mpy
                    dwid = cw1(CharSize, k)
                    dhgt = CharHeight

                    Display_Grob()

                    ' The first glyph typed fixes the column that Enter returns to.
                    If mpxCW0 = 0 Then
                        mpxCW0 = mpx
                    End If

                    ' Remembered so that a single Backspace can erase this glyph.
                    lastCW = cw1(CharSize, k)
                    lastdwid = dwid
                    lastdhgt = dhgt

                    grob_dirty = -1

                    grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)

                    saveCWmpx = mpx ' to erase when backspace press
                    ' Advances by the glyph width plus one blank column. For example, a 4-wide
                    ' glyph at column 10 moves the cursor to column 15.
                    mpx = mpx + cw1(CharSize, k) + 1 ' moves one space

                    ' When the next column falls past GRID_X_CELL, typing stops. The mode and the
                    ' load point are cleared, so further keys are ignored until a new point is
                    ' selected.
                    If mpx <= GRID_X_CELL Then 'whole character does appear
                        grobSpace.DrawRectangle(hp4xdev2penSelectPoint, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                    Else ' whole character does not appear, shut the cursor off
                        DrawGrob = 0
                        mpx = 0
                        mpy = 0
                    End If
                End If
            End If


        End If

    End Sub

End Module
