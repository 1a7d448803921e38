' Handles the main window's startup and painting, the toolbox tooltips, keyboard routing, and
' mouse drawing on the grob workspace grid. Toolbox icons cycle shared mode variables (pen on/off,
' pen width, merge mode, center mode, character size). Each click wraps the value, swaps the icon
' from imgLstGrobToolBox and refreshes the tooltip through hp4xdev2SetToolTip(False). Workspace
' mouse events run as a press-drag-release cycle: MouseDown sets DrawDown to -1 and acts on the
' tool in DrawGrob, MouseMove draws pixels or rubber-band outlines while DrawDown is nonzero, and
' MouseUp clears DrawDown and commits a move. The selection corners pickx0..picky1, the select
' point mpx/mpy and the move ghost smvx0..smvy1 are shared state, with zero meaning unset.
' Outlines are drawn on grobSpace with 1-based cells 4 pixels wide and 3 high, and are erased by
' redrawing them with the grid pen.
Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form
#Region " PRIVATE TO THIS FORM BODY:  Window Event Functions "

    Private Sub hp4xdev2Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the saved window position and size from the global settings before building the
        ' toolbox. The tooltips are set up last with initAll True, so every static tip and every
        ' mode tip is assigned once.
        Dim F As Form = sender
        With F
            .Location = New Point(ghp4xdev2frmPosX, ghp4xdev2frmPosY)
            .Width = ghp4xdev2frmWidth
            .Height = ghp4xdev2frmHeight
        End With
        Call Setup_GROBToolBox()
        Call hp4xdev2SetToolTip(True)
    End Sub

    Private Sub hp4xdev2Form_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    End Sub

    Private Sub hp4xdev2Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draws a fixed vertical separator at x = 139 from y = 8 to y = 44 through the shared
        ' hp4xdev2Graphics object rather than e.Graphics.
        hp4xdev2Graphics.DrawLine(hp4xdev2PenLine, 139, 8, 139, 44)
    End Sub

    Private Sub hp4xdev2SetToolTip(ByVal initAll As Boolean)
        ' Static tips depend on nothing and are set only on the full initialisation from Load. The
        ' mode tips below are refreshed on every call, so the cycling click handlers pass False to
        ' update just those.
        If initAll Then
            hp4xdev2ToolTip.SetToolTip(pictBoxPenPosition, "Grob Pen Position")
            hp4xdev2ToolTip.SetToolTip(pictBoxSelectedRegion, "Grob Selected Region Dimension")
            hp4xdev2ToolTip.SetToolTip(pictBoxSaveGrob, "Save Grob To File")
            hp4xdev2ToolTip.SetToolTip(pictBoxOpenGrob, "Open Grob From File")
            hp4xdev2ToolTip.SetToolTip(pictBoxClearGrobWS, "Clear Selected Region|Grob Work Space")
            hp4xdev2ToolTip.SetToolTip(pictBoxCutGrob, "Cut Selected Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxCopyGrob, "Copy Selected Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxPasteGrob, "Paste Selected Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxGrobPreview, "Grob Work Space Preview")
            hp4xdev2ToolTip.SetToolTip(pictBoxSelectPoint, "Select Point")
            hp4xdev2ToolTip.SetToolTip(pictBoxDrawLineBox, "Draw Line/Box")
            hp4xdev2ToolTip.SetToolTip(pictBoxCenterGrob, "Center Selected Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxMoveGrob, "Move Selected Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxPickUpGrob, "Select Region")
            hp4xdev2ToolTip.SetToolTip(pictBoxPixelColor, "Select Pixel Color")
            hp4xdev2ToolTip.SetToolTip(pictBoxChangeColor, "Change Selected Region Color")
            hp4xdev2ToolTip.SetToolTip(pictBoxChangeSize, "Change Preview Image Size")
            hp4xdev2ToolTip.SetToolTip(pictBoxSaveVar, "Save Variable")
            hp4xdev2ToolTip.SetToolTip(pictBoxReadOnly, "Set Variable To Ready Only")
            hp4xdev2ToolTip.SetToolTip(pictBoxOpenVar, "Open Variable")
            hp4xdev2ToolTip.SetToolTip(pictBoxNewVar, "New Variable")
            hp4xdev2ToolTip.SetToolTip(pictBoxCloseVar, "Close Variable")
            hp4xdev2ToolTip.SetToolTip(pictBoxCloseAllVars, "Close All Variables")
            hp4xdev2ToolTip.SetToolTip(pictBoxFind, "Find")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorCut, "Cut")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorCopy, "Copy")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorPaste, "Paste")
            hp4xdev2ToolTip.SetToolTip(pictBoxInsertFile, "Insert File")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorUndo, "Undo")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorRedo, "Redo")
            hp4xdev2ToolTip.SetToolTip(pictBoxSaveAllVars, "Save All Variables")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorSelPoint, "Insert Select Point")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorDrawLineBox, "Draw Line/Box")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorPaintBlankBox, "Paint Blank Box")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorInsertGrob, "Insert Grob")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorDisplaySelectedGrob, "Display Selected Grob")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarEditorEditGrob, "Edit Grob")
            hp4xdev2ToolTip.SetToolTip(pictBoxShowSCBar, "Show special character bar")
            hp4xdev2ToolTip.SetToolTip(pictBoxHideSCBar, "Hide special character bar")
            hp4xdev2ToolTip.SetToolTip(pictBoxViewVarEditor, "Variable Editor")
            hp4xdev2ToolTip.SetToolTip(pictBoxViewGrobEditor, "Grob Editor")
            hp4xdev2ToolTip.SetToolTip(pictBoxProjectView, "Project View")
            hp4xdev2ToolTip.SetToolTip(pictBoxDownloadProjView, "Project View For I/O")
            hp4xdev2ToolTip.SetToolTip(pictBoxDownloadFileView, "File View For I/O")
            hp4xdev2ToolTip.SetToolTip(pictBoxFromToCalcView, "Files Uploaded From Calculator")
            hp4xdev2ToolTip.SetToolTip(pictBoxAddVar, "Add Item To Project")
            hp4xdev2ToolTip.SetToolTip(pictBoxRemoveVar, "Remove Item From Project")
            hp4xdev2ToolTip.SetToolTip(pictBoxOpenAllVar, "Open All Project Items")
            hp4xdev2ToolTip.SetToolTip(pictBoxCloseAllPrjVars, "Close All Project Items")
            hp4xdev2ToolTip.SetToolTip(pictBoxPrjGrobsPort, "Display Project Grobs Portfolio")
            hp4xdev2ToolTip.SetToolTip(pictBoxSaveProject, "Save Project")
            hp4xdev2ToolTip.SetToolTip(pictBoxSetSendVarOption, "Send all variables to HP always")
            ' The registration tip is split over four lines with vbCrLf, so it shows as a
            ' multi-line tooltip.
            hp4xdev2ToolTip.SetToolTip(pictBoxRegister, "Free User-RPL Program" & vbCrLf _
                                                        & "Sampler Pack with    " & vbCrLf _
                                                        & "registration!  Click " & vbCrLf _
                                                        & "for details.")
            hp4xdev2ToolTip.SetToolTip(pictBoxVarFont, "Change Font and Font Size")
        End If
        ' Each Select Case rewrites one control's tip from the current mode value. A value that
        ' matches no Case leaves that control's previous tip in place.
        Select Case DrawOn
            Case DRAW_MODE_PIXEL_ON
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobPen, "Grob Pen Mode Pixel: On")
            Case DRAW_MODE_PIXEL_OFF
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobPen, "Grob Pen Mode Pixel: Off")
        End Select
        Select Case grob_merge_mode
            Case MERGE_MODE_REPL
                hp4xdev2ToolTip.SetToolTip(pictBoxMergeMode, "Grob Merge Mode: REPL")
            Case MERGE_MODE_GOR
                hp4xdev2ToolTip.SetToolTip(pictBoxMergeMode, "Grob Merge Mode: GOR")
            Case MERGE_MODE_GXOR
                hp4xdev2ToolTip.SetToolTip(pictBoxMergeMode, "Grob Merge Mode: GXOR")
        End Select
        Select Case centermode
            Case CENTER_MODE_HOR_VER
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobCenterMode, "Grob Center Mode: Horizontal and Vertical")
            Case CENTER_MODE_HOR
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobCenterMode, "Grob Center Mode: Horizontal")
            Case CENTER_MODE_VER
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobCenterMode, "Grob Center Mode: Vertical")
        End Select
        Select Case DrawPen
            Case LINE_WIDTH_1_PIXEL
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobPenWidth, "Grob Pen Width: 1 pixel")
            Case LINE_WIDTH_3_PIXELS
                hp4xdev2ToolTip.SetToolTip(pictBoxGrobPenWidth, "Grob Pen Width: 3 pixels")
        End Select
        Select Case CharSize
            Case CHAR_SIZE_SMALL
                hp4xdev2ToolTip.SetToolTip(pictBoxCharSize, "Character Size: Small")
            Case CHAR_SIZE_MEDIUM
                hp4xdev2ToolTip.SetToolTip(pictBoxCharSize, "Character Size: Medium")
            Case CHAR_SIZE_LARGE
                hp4xdev2ToolTip.SetToolTip(pictBoxCharSize, "Character Size: Large")
        End Select
    End Sub

    Protected Overloads Overrides Function IsInputKey(ByVal keydata As Keys) As Boolean
        ' Tab is reported as an input key so that it reaches the form's key handlers instead of
        ' moving focus. For any other key the Function ends without a Return, so it yields VB's
        ' default False.
        If keydata = Keys.Tab Then Return True
    End Function

    Private Sub hp4xdev2Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' SelectedIndex is -1 when the variable editor has no tab open, which the ElseIf below
        ' guards against.
        Dim I As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex
        Dim T As RichTextBox
        Try
            ' In grob editor mode the character code goes to the grob editor, and marking it
            ' handled stops any further processing of the key.
            If toolMode = VIEW_GROB_EDITOR Then
                Call process_key_press_for_grob_editor(Asc(e.KeyChar))
                e.Handled = True
                Exit Sub
            ElseIf I <> -1 Then
                ' A read-only variable swallows typed characters by marking them handled. The
                ' caret position is still recorded as the search start point.
                If vareditorinfo(I).isReadOnly Then e.Handled = True
                ' Each editor tab is expected to hold its RichTextBox as its first control. If it
                ' does not, CType throws and the empty Catch drops the keystroke bookkeeping
                ' silently.
                T = CType(hp4xdev2frm.tabVarEditor.TabPages.Item(I).Controls(0), RichTextBox)
                vareditorinfo(I).searchIndx = T.SelectionStart
            End If
        Catch
        End Try
    End Sub

    Private Sub hp4xdev2Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim I As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex
        Dim T As RichTextBox
        Try
            ' Records the caret position as the search start point on every key press in variable
            ' editor mode, including keys such as arrows that raise no KeyPress. Any exception is
            ' swallowed, as in KeyPress.
            If toolMode = VIEW_VAR_EDITOR Then
                If I <> -1 Then
                    T = CType(hp4xdev2frm.tabVarEditor.TabPages.Item(I).Controls(0), RichTextBox)
                    vareditorinfo(I).searchIndx = T.SelectionStart
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub pictBoxGrobWorkSpace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxGrobWorkSpace.Click
        Exit Sub
    End Sub

    Private Sub pictBoxGrobWorkSpace_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictBoxGrobWorkSpace.Paint
        Dim G As Graphics
        ' Hands the paint event's Graphics to Setup_GROBSpace, so the grid workspace is rebuilt on
        ' every repaint of the picture box.
        G = e.Graphics
        Setup_GROBSpace(G)
    End Sub

    Private Sub pictBoxGrobPenWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxGrobPenWidth.Click
        ' The pen width cycles by increment and wraps back to the first value past the last one,
        ' so the width constants must be consecutive integers. The icon index is a fixed offset
        ' plus the width value, so the images must sit in the same order in imgLstGrobToolBox.
        DrawPen += 1
        If DrawPen > LINE_WIDTH_3_PIXELS Then DrawPen = LINE_WIDTH_1_PIXEL
        hp4xdev2frm.pictBoxGrobPenWidth.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(7 + DrawPen)
        Call hp4xdev2SetToolTip(False)
    End Sub

    Private Sub pictBoxMergeMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxMergeMode.Click
        ' Same increment-and-wrap cycle as the pen width, cycling REPL, GOR and GXOR in constant
        ' order. The icon index is offset by the mode value.
        grob_merge_mode += 1
        If grob_merge_mode > MERGE_MODE_GXOR Then grob_merge_mode = MERGE_MODE_REPL
        hp4xdev2frm.pictBoxMergeMode.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(9 + grob_merge_mode)
        Call hp4xdev2SetToolTip(False)
    End Sub

    Private Sub pictBoxGrobCenterMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxGrobCenterMode.Click
        centermode += 1
        If centermode > CENTER_MODE_VER Then centermode = CENTER_MODE_HOR_VER
        ' The icon index is centermode - 1, so the center-mode images begin at index 0 in the
        ' image list.
        hp4xdev2frm.pictBoxGrobCenterMode.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(centermode - 1)
        Call hp4xdev2SetToolTip(False)
    End Sub

    Private Sub pictBoxCharSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxCharSize.Click
        ' Besides cycling the size, this keeps CharHeight in step with CharSize. Any code that
        ' reads CharHeight sees the height for the newly chosen size.
        CharSize += 1
        If CharSize > CHAR_SIZE_LARGE Then CharSize = CHAR_SIZE_SMALL
        Select Case CharSize
            Case CHAR_SIZE_SMALL
                CharHeight = CHAR_HEIGHT_SMALL
            Case CHAR_SIZE_MEDIUM
                CharHeight = CHAR_HEIGHT_MEDIUM
            Case CHAR_SIZE_LARGE
                CharHeight = CHAR_HEIGHT_LARGE
        End Select
        hp4xdev2frm.pictBoxCharSize.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(2 + CharSize)
        Call hp4xdev2SetToolTip(False)
    End Sub

    Private Sub pictBoxGrobPen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxGrobPen.Click
        ' Toggles the pen between pixel-on and pixel-off by the same wrap rule. DrawOn is then
        ' passed to Draw_Pixel on presses and drags.
        DrawOn += 1
        If DrawOn > DRAW_MODE_PIXEL_OFF Then DrawOn = DRAW_MODE_PIXEL_ON
        hp4xdev2frm.pictBoxGrobPen.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(5 + DrawOn)
        Call hp4xdev2SetToolTip(False)
    End Sub

    Private Sub pictBoxGrobWorkSpace_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictBoxGrobWorkSpace.MouseMove
        Dim X, Y, t, d, mvxx, mvyy As Integer
        X = e.X
        Y = e.Y
        ' DrawDown is nonzero only between a MouseDown that left it at -1 and the next MouseUp.
        ' Moves without a held press just update the coordinate label.
        If DrawDown <> 0 Then
            If DrawGrob = 0 Then
                ' Pen tool: every move event while the button is held paints at the cursor, so
                ' fast drags can leave gaps between the painted points.
                Call Draw_Pixel(DrawOn, X, Y, 1)
            ElseIf DrawGrob = 1 Then
                t = Get_cell_x(X)
                d = Get_cell_y(Y)
                ' A zero cell means the cursor is off the grid. The selection grows only right of
                ' and below the anchor pickx0/picky0, so dragging up or left of the anchor is
                ' ignored.
                If t <> 0 And d <> 0 And t >= pickx0 And d >= picky0 Then
                    ' The old rubber band is erased with the grid pen only when the corner cell
                    ' has changed. This avoids flicker while the cursor stays in the same cell.
                    If pickx1 <> 0 And (t <> pickx1 Or d <> picky1) Then
                        grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, (pickx1 - pickx0 + 1) * 4, (picky1 - picky0 + 1) * 3)
                    End If
                    pickx1 = t
                    picky1 = d
                    ' Example: anchor (2,3) and cursor cell (5,4) give a rectangle at x = 4, y =
                    ' 6, width 16, height 6. The label then reads "dx =  4 dy =  2", because Str
                    ' puts a leading space before positive numbers.
                    grobSpace.DrawRectangle(hp4xdev2PenPickUp, (pickx0 - 1) * 4, (picky0 - 1) * 3, (t - pickx0 + 1) * 4, (d - picky0 + 1) * 3)
                    lblDeltaxy.Text = "dx = " & Str(pickx1 - pickx0 + 1) & " dy = " & Str(picky1 - picky0 + 1)
                End If
            ElseIf DrawGrob = 3 Then
                mvxx = Get_cell_x(X)
                mvyy = Get_cell_y(Y)
                If mvxx <> 0 And mvyy <> 0 Then
                    ' dmvx/dmvy hold the offset from the selection's top-left cell to the cell
                    ' grabbed in MouseDown. Subtracting it keeps the region's corner under the
                    ' same relative point, and t/d add the unchanged span to get the bottom-right
                    ' cell.
                    mvxx = mvxx - dmvx
                    mvyy = mvyy - dmvy
                    t = mvxx + (pickx1 - pickx0)
                    d = mvyy + (picky1 - picky0)
                    ' The ghost moves only when the whole region stays inside cells 1..GRID_X_CELL
                    ' and 1..GRID_Y_CELL. Otherwise it stays at its last valid spot.
                    If mvxx >= 1 And mvyy >= 1 And t <= GRID_X_CELL And d <= GRID_Y_CELL Then
                        If smvx0 <> 0 Then grobSpace.DrawRectangle(hp4xdev2PenGrid, (smvx0 - 1) * 4, (smvy0 - 1) * 3, (smvx1 - smvx0 + 1) * 4, (smvy1 - smvy0 + 1) * 3)
                        smvx0 = mvxx : smvy0 = mvyy : smvx1 = t : smvy1 = d
                        grobSpace.DrawRectangle(hp4xdev2PenPickUp, (smvx0 - 1) * 4, (smvy0 - 1) * 3, (smvx1 - smvx0 + 1) * 4, (smvy1 - smvy0 + 1) * 3)
                        ' The original selection outline is redrawn after the ghost because
                        ' erasing the old ghost with the grid pen can wipe edges the two
                        ' rectangles share.
                        grobSpace.DrawRectangle(hp4xdev2PenPickUp, (pickx0 - 1) * 4, (picky0 - 1) * 3, (pickx1 - pickx0 + 1) * 4, (picky1 - picky0 + 1) * 3)
                    End If
                End If
            End If
        End If
        X = Get_cell_x(X)
        Y = Get_cell_y(Y)
        If X <> 0 And Y <> 0 Then
            ' Cells are 1-based internally but shown 0-based. Cell (6,4) displays as "{# 5d,#
            ' 3d}".
            X -= 1 : Y -= 1
            lblCoordinates.Text = "{#" & Str(X) & "d,#" & Str(Y) & "d}"
        Else
            lblCoordinates.Text = ""
        End If
    End Sub

    Private Sub pictBoxGrobWorkSpace_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxGrobWorkSpace.MouseLeave
        lblCoordinates.Text = ""
    End Sub

    Private Sub pictBoxGrobWorkSpace_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictBoxGrobWorkSpace.MouseDown
        Dim X, Y, mvxx, mvyy As Integer
        X = e.X
        Y = e.Y
        ' Marks the button as held. The branches below may reset it to 0 so that the following
        ' drag does nothing.
        DrawDown = -1
        If DrawGrob = 0 Then                            'handle for pen tool
            mpxCW0 = 0
            ' With a selection or a select point present, a pen press only clears them, erasing
            ' their outlines with the grid pen, and draws nothing. Clearing a selection also ends
            ' the press. Clearing only a select point leaves DrawDown at -1, so dragging
            ' afterwards paints.
            If pickx0 <> 0 Or mpx <> 0 Then
                X = Get_cell_x(X)
                Y = Get_cell_y(Y)
                If X <> 0 And Y <> 0 Then
                    If pickx0 <> 0 Then
                        grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, (pickx1 - pickx0 + 1) * 4, (picky1 - picky0 + 1) * 3)
                        pickx0 = 0 : picky0 = 0 : pickx1 = 0 : picky1 = 0
                        lblDeltaxy.Text = ""
                        DrawDown = 0
                    End If
                    If mpx <> 0 Then
                        grobSpace.DrawRectangle(hp4xdev2PenGrid, (mpx - 1) * 4, (mpy - 1) * 3, 4, 3)
                        mpx = 0 : mpy = 0
                    End If
                End If
            Else
                Call Draw_Pixel(DrawOn, X, Y, 1)
            End If
        ElseIf DrawGrob = 1 Then                        'handle for pick up tool
            ' The anchor is set only when no selection exists. A press off the grid gives a zero
            ' cell, which cancels the anchor and the press.
            If pickx0 = 0 Then
                pickx0 = Get_cell_x(X)
                picky0 = Get_cell_y(Y)
                If pickx0 = 0 Or picky0 = 0 Then
                    pickx0 = 0 : picky0 = 0 : DrawDown = 0
                End If
            End If
            hp4xdev2frm.pictBoxPickUpGrob.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(22)
        ElseIf DrawGrob = 2 Then                        'handle for select point
            ' Select point is a single-click tool: it calls Draw_Pixel with 0 as the last argument
            ' instead of 1, ends the press, and restores the arrow cursor and the tool icon.
            Call Draw_Pixel(DrawOn, X, Y, 0)
            DrawDown = 0 : mpxCW0 = 0
            hp4xdev2frm.pictBoxGrobWorkSpace.Cursor = Cursors.Arrow
            hp4xdev2frm.pictBoxSelectPoint.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(20)
        Else
            mvxx = Get_cell_x(X)
            mvyy = Get_cell_y(Y)
            ' Move tool: a press on the grid but outside the current selection drops the
            ' selection, erases its outline and returns to the pen tool. A press inside it records
            ' the grab offset and clears any earlier ghost.
            If mvxx <> 0 And mvyy <> 0 And (mvxx < pickx0 Or mvxx > pickx1 Or mvyy < picky0 Or mvyy > picky1) Then
                grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, (pickx1 - pickx0 + 1) * 4, (picky1 - picky0 + 1) * 3)
                pickx0 = 0 : picky0 = 0 : pickx1 = 0 : picky1 = 0
                DrawGrob = 0
                lblDeltaxy.Text = ""
                hp4xdev2frm.pictBoxMoveGrob.Image = hp4xdev2frm.imgLstGrobToolBox.Images.Item(24)
            Else
                dmvx = mvxx - pickx0 : dmvy = mvyy - picky0
                smvx0 = 0 : smvy0 = 0 : smvx1 = 0 : smvy1 = 0
            End If
        End If
    End Sub

    Private Sub pictBoxGrobWorkSpace_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictBoxGrobWorkSpace.MouseUp
        Dim dx, dy As Integer
        ' A move is committed only if the drag produced a ghost. With smvx0 still 0 the release
        ' changes nothing.
        If DrawGrob = 3 And smvx0 <> 0 Then
            ' Paste_Grob is called while mpx/mpy point at the ghost's top-left cell, then the
            ' saved select point is put back. The region is therefore cut from its old place and
            ' pasted at the new one without losing the user's select point.
            dx = mpx : dy = mpy 'save copy of current mpx mpy
            Call Cut_Grob()
            mpx = smvx0 : mpy = smvy0
            Call Paste_Grob()
            mpx = dx : mpy = dy
            ' After the paste, the old outline is erased and the selection corners take the
            ' ghost's cells, so the moved region stays selected for another drag.
            grobSpace.DrawRectangle(hp4xdev2PenGrid, (pickx0 - 1) * 4, (picky0 - 1) * 3, (pickx1 - pickx0 + 1) * 4, (picky1 - picky0 + 1) * 3)
            pickx0 = smvx0 : pickx1 = smvx1 : picky0 = smvy0 : picky1 = smvy1
        End If
        ' Every release ends the press. Pick-up and select-point are one-shot tools that fall back
        ' to the pen, while move mode stays active until a press outside the selection.
        DrawDown = 0 : If DrawGrob <> 3 Then DrawGrob = 0
    End Sub

    ''' <summary>
    ''' The toolbox buttons below each delegate straight to their grob operation. The mode and icon
    ''' changes live in those routines.
    ''' </summary>
    Private Sub pictBoxSelectPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxSelectPoint.Click
        Call Select_Point()
    End Sub

    Private Sub pictBoxPickUpGrob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxPickUpGrob.Click
        Call Pick_Up_Grob()
    End Sub

    Private Sub pictBoxPixelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxPixelColor.Click
        Call Change_Pen_Color()
    End Sub

    Private Sub pictBoxCutGrob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxCutGrob.Click
        Call Cut_Grob()
    End Sub

    Private Sub pictBoxCopyGrob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxCopyGrob.Click
        Call Copy_Grob()
    End Sub

    Private Sub pictBoxPasteGrob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxPasteGrob.Click
        Call Paste_Grob()
    End Sub

    Private Sub pictBoxClearGrobWS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxClearGrobWS.Click
        Call New_Grob()
    End Sub

    Private Sub pictBoxDrawLineBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxDrawLineBox.Click
        Call Draw_Line_Box()
    End Sub

    Private Sub pictBoxMoveGrob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxMoveGrob.Click
        Call Move_Grob()
    End Sub

#End Region

End Class
