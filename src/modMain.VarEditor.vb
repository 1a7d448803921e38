' Manages the variable editor, a tab control in which each open variable gets one tab: text
' variables are edited in a RichTextBox and graphics objects (grobs) are shown in PictureBoxes.
' Every tab's index also indexes vareditorinfo, which holds its flags; gvarEditorPage counts the
' open tabs. A tab is created by first growing vareditorinfo, then adding the page, selecting it
' and incrementing gvarEditorPage, so the new entry and the new page share one index. Edit
' commands act on the selected tab and return early for grob tabs, because they cast Controls(0)
' to a RichTextBox. Context menus are rebuilt on every popup from clones of the main form's menu
' items.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Partial Module modMain

    Public Sub Paint_Blank_Box()
        Dim si As Integer
        Dim tp As TabPage
        Dim richTextBox1 As RichTextBox
        Dim txt As String

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        ' SelectedIndex is -1 when no tab is open, so there is no editor to insert into.
        If si = -1 Then Exit Sub
        If vareditorinfo(si).isGrob Then
            Exit Sub
        End If

        txt = "Paint Blank Box"
        ' A pickx0 of 0 is taken to mean no region has been picked.
        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, txt)
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        richTextBox1 = CType(tp.Controls.Item(0), RichTextBox)

        ' Picked coordinates are 1-based and inclusive, so the origin is shifted down by one and
        ' the sizes add one. Str puts a space before non-negative numbers: picking (3,5) to (10,8)
        ' gives "PICT {# 2d,# 4d} # 8d # 4d BLANK REPL".
        txt = "PICT {#" & Str(pickx0 - 1) & "d,#" & Str(picky0 - 1) & _
        "d} #" & Str(pickx1 - pickx0 + 1) & "d #" & Str(picky1 - picky0 + 1) & "d BLANK REPL"
        ' Setting SelectedText replaces any selection, or inserts at the caret when nothing is
        ' selected.
        richTextBox1.SelectedText = txt

    End Sub

    Public Sub Insert_Date_Time()
        Dim si As Integer
        Dim tp As TabPage
        Dim richTextBox1 As RichTextBox

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        If si = -1 Then
            Exit Sub
        End If

        If vareditorinfo(si).isGrob Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        richTextBox1 = CType(tp.Controls.Item(0), RichTextBox)
        ' With Option Strict Off, Now is turned into a string in the current culture's date and
        ' time format.
        richTextBox1.SelectedText() = Now

    End Sub

    ''' <summary>
    ''' Works on the selected tab's box rather than on sender. Marking the key as handled stops the
    ''' box's own Tab handling, so a Tab press becomes four spaces.
    ''' </summary>
    Public Sub richtextboxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim richTextBox1 As RichTextBox
        Dim tp As TabPage
        Dim si As Integer

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        richTextBox1 = CType(tp.Controls.Item(0), RichTextBox)

        If e.KeyCode = Keys.Tab Then
            richTextBox1.SelectedText = "    "
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The menu item is created fresh on each popup with Checked copied from the flag, so the flag
    ''' is what persists between popups. This handler only flips the flag and the check mark
    ''' together.
    ''' </summary>
    Public Sub keepOpenMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim si As Integer
        Dim menuItem1 As MenuItem

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        menuItem1 = CType(sender, MenuItem)

        If vareditorinfo(si).keepOpenUntilClosedByCloseVar Then
            menuItem1.Checked = False
            vareditorinfo(si).keepOpenUntilClosedByCloseVar = False
        Else
            menuItem1.Checked = True
            vareditorinfo(si).keepOpenUntilClosedByCloseVar = True
        End If

    End Sub

    ''' <summary>
    ''' The submenu is built in contextmenuPopupEventHandler, and a sub-item's Index is its position
    ''' there. The order of the cases here must therefore match the order in which that handler adds
    ''' the items (0 is IF...THEN...END, 10 is Extract GROB).
    ''' </summary>
    Public Sub typingAidSubMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim txt As String
        Dim menuItem1 As MenuItem
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage
        Dim ii As Integer

        i = hp4xdev2frm.tabVarEditor.SelectedIndex
        If i = -1 Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(i)
        myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)
        menuItem1 = CType(sender, MenuItem)
        ii = menuItem1.Index

        Select Case ii
            Case 0
                ' Templates 0 to 8 start with a line break so the block begins on its own line.
                ' Templates 9 and 10 are inserted inline at the caret.
                myRichTextBox.SelectedText = vbCrLf & "  IF test-clause THEN" & vbCrLf & _
                "    true-clause" & vbCrLf & "  END"
            Case 1
                myRichTextBox.SelectedText = vbCrLf & "  IF test-clause THEN" & _
                vbCrLf & "    true-clause" & vbCrLf & "  ELSE" & vbCrLf & "    false-clause" _
                & vbCrLf & "  END"
            Case 2
                myRichTextBox.SelectedText = vbCrLf & "  CASE" & vbCrLf & _
                "    test-clause1 THEN true-clause1 END" & vbCrLf & _
                "    test-clause2 THEN true-clause2 END" & vbCrLf & _
                "    test-clauseN THEN true-clauseN END" & vbCrLf & _
                "    default-clause (optinal)" & vbCrLf & "  END"
            Case 3
                myRichTextBox.SelectedText = vbCrLf & _
            "  start finish START" & vbCrLf & "    loop-clause" & vbCrLf & "  NEXT"
            Case 4
                myRichTextBox.SelectedText = vbCrLf & _
            "  start finish START" & vbCrLf & "    loop-clause" & vbCrLf & "  increment STEP"
            Case 5
                myRichTextBox.SelectedText = vbCrLf & _
            "  start finish FOR counter" & vbCrLf & "    loop-clause" & vbCrLf & "  NEXT"
            Case 6
                txt = "  start finish FOR counter" & vbCrLf & _
                "    loop-clause" & vbCrLf & "  increment STEP"
                myRichTextBox.SelectedText = vbCrLf & txt
            Case 7
                txt = "  DO" & vbCrLf & "    loop-clause" & vbCrLf & "  UNTIL test-clause END"
                myRichTextBox.SelectedText = vbCrLf & txt
            Case 8
                txt = "  WHILE test-clause REPEAT" & vbCrLf & "    loop-clause" & vbCrLf & _
                "  END"
                myRichTextBox.SelectedText = vbCrLf & txt
            Case 9
                txt = "PICT coordinate grob REPL"
                myRichTextBox.SelectedText = txt
            Case 10
                txt = "grob coordinate1 coordinate2 SUB"
                myRichTextBox.SelectedText = txt
        End Select

    End Sub

    ''' <summary>
    ''' Attached to the Popup event of every editor's context menu, so the items always reflect the
    ''' tab that is selected when the menu opens. The menu is cleared first, so repeated popups
    ''' never pile up duplicate items.
    ''' </summary>
    Public Sub contextmenuPopupEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage
        Dim ii As Integer
        Dim contextmenu1 As ContextMenu
        Dim menuItem1 As MenuItem
        Dim menuItem2 As MenuItem
        Dim pb As PictureBox

        ii = hp4xdev2frm.tabVarEditor.SelectedIndex
        If ii = -1 Then
            Exit Sub
        End If

        ' Grob tabs get only read-only, edit-grob and close items, since the text commands cannot
        ' work on a PictureBox.
        If vareditorinfo(ii).isGrob Then
            tp = hp4xdev2frm.tabVarEditor.TabPages.Item(ii)
            pb = CType(tp.Controls.Item(0), PictureBox)
            contextmenu1 = pb.ContextMenu
            contextmenu1.MenuItems.Clear()

            ' A MenuItem can sit in only one menu, so clones are added here and the main form's
            ' own items stay where they are; the clones carry the same click handlers.
            menuItem1 = hp4xdev2frm.menuItemReadOnly.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            menuItem1 = hp4xdev2frm.menuItemEditGrob.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            menuItem1 = hp4xdev2frm.menuItemCloseVariable.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

        Else
            tp = hp4xdev2frm.tabVarEditor.TabPages.Item(ii)
            myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)
            contextmenu1 = myRichTextBox.ContextMenu
            contextmenu1.MenuItems.Clear()

            'ReadOnly
            menuItem1 = hp4xdev2frm.menuItemReadOnly.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'Keep open
            menuItem2 = New MenuItem()
            menuItem2.Text = "&Keep Variable Open"
            If vareditorinfo(ii).keepOpenUntilClosedByCloseVar Then
                menuItem2.Checked = True
            Else
                menuItem2.Checked = False
            End If
            AddHandler menuItem2.Click, AddressOf keepOpenMenuItem_Click
            contextmenu1.MenuItems.Add(menuItem2)

            'VariableEditorCut
            menuItem1 = hp4xdev2frm.menuItemVarEditorCut.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorCopy
            menuItem1 = hp4xdev2frm.menuItemVarEditorCopy.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorPaste
            menuItem1 = hp4xdev2frm.menuItemVarEditorPaste.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorUndo
            menuItem1 = hp4xdev2frm.menuItemVarEditorUndo.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorRedo
            menuItem1 = hp4xdev2frm.menuItemVarEditorRedo.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'Search
            menuItem1 = hp4xdev2frm.menuItemFind.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'Insert File
            menuItem1 = hp4xdev2frm.menuItemInsertFile.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'User-RPL Commands Typing Aid
            Dim menuItemMain As MenuItem = New MenuItem()
            menuItemMain.Text = "User-RPL Commands &Typing Aid"
            Dim menuItemSub As MenuItem = New MenuItem("IF...THEN...END")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("IF...THEN...ELSE...END")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("CASE...END")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("START...NEXT")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("START...STEP")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("FOR...NEXT")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("FOR...STEP")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("DO...UNTIL...END")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("WHILE...REPEAT...END")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("Display GROB")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            menuItemSub = New MenuItem("Extract GROB")
            AddHandler menuItemSub.Click, AddressOf typingAidSubMenuItem_Click
            menuItemMain.MenuItems.Add(menuItemSub)
            contextmenu1.MenuItems.Add(menuItemMain)

            'VariableEditorInsertSelPoint
            menuItem1 = hp4xdev2frm.menuItemVarEditorInsertSelPoint.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorDrawLineBox
            menuItem1 = hp4xdev2frm.menuItemVarEditorDrawLineBox.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'VariableEditorPaintBlankBox
            menuItem1 = hp4xdev2frm.menuItemVarEditorPaintBlankBox.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'InsertGrob
            menuItem1 = hp4xdev2frm.menuItemInsertGrob.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            'DisplaySelectedGrob
            menuItem1 = hp4xdev2frm.menuItemDisplaySelectedGrob.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

            menuItem1 = hp4xdev2frm.menuItemCloseVariable.CloneMenu
            contextmenu1.MenuItems.Add(menuItem1)

        End If

    End Sub

    Public Sub changeVarEditorFont()
        Dim ii As Integer
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage

        ' The dialog is seeded with the current font and colour so that it opens on them.
        hp4xdev2frm.FontDialogHP4XVar.ShowColor = True
        hp4xdev2frm.FontDialogHP4XVar.Font = varEditorFont
        hp4xdev2frm.FontDialogHP4XVar.Color = varEditorColor
        If hp4xdev2frm.FontDialogHP4XVar.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        ' The choice is kept in the shared fields, which New_Var reads for every tab opened later.
        varEditorFont = hp4xdev2frm.FontDialogHP4XVar.Font
        varEditorColor = hp4xdev2frm.FontDialogHP4XVar.Color

        If gvarEditorPage > 0 Then
            ' Walks every open tab and restyles only the text tabs; grob tabs have no RichTextBox
            ' at Controls(0).
            For ii = 0 To gvarEditorPage - 1
                If Not vareditorinfo(ii).isGrob Then
                    tp = hp4xdev2frm.tabVarEditor.TabPages.Item(ii)
                    myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)
                    myRichTextBox.Font = varEditorFont
                    myRichTextBox.ForeColor = varEditorColor
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Change is detected by comparing the text length with charCnt, the length stored at the last
    ''' detected change, so only edits that alter the length mark the tab updated. For example,
    ''' typing one character into 10 characters gives 11, which differs from 10, so the tab is
    ''' flagged and charCnt becomes 11.
    ''' </summary>
    Public Sub richtextboxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mySelectedIndex As Integer
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage

        mySelectedIndex = hp4xdev2frm.tabVarEditor.SelectedIndex
        If vareditorinfo(mySelectedIndex).isGrob Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(mySelectedIndex)

        myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)
        If myRichTextBox.TextLength <> vareditorinfo(mySelectedIndex).charCnt Then
            vareditorinfo(mySelectedIndex).updated = True
            ' Records which tab was edited last, for use elsewhere in the module.
            gLastChangedEditorSi = mySelectedIndex

            If Not vareditorinfo(mySelectedIndex).fromCalc Then
                ' Tabs holding a variable from the calculator get a different image index when
                ' edited, and the view switches to the download-from-calculator view.
                hp4xdev2frm.tabVarEditor.TabPages.Item(mySelectedIndex).ImageIndex = 1
            Else
                hp4xdev2frm.tabVarEditor.TabPages.Item(mySelectedIndex).ImageIndex = 4
            End If

            If vareditorinfo(mySelectedIndex).fromCalc Then SetUpView(DOWNLOAD_FILE_FROM_CALC_VIEW)

            vareditorinfo(mySelectedIndex).charCnt = myRichTextBox.TextLength

        End If

    End Sub

    Public Sub richtextboxDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            'for now no variables are to be dragged into calculator
            If ((dropDataSource = 1) And (Not (viewMode = DOWNLOAD_FILE_VIEW))) Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.All
                ' In the download-from-calculator view the source is reset to 0, so
                ' richtextboxDragDrop treats the drop as a calculator variable.
                If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
                    dropDataSource = 0
                End If

            End If

        End If

    End Sub

    Public Sub richtextboxDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim i As Integer

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' openCalVar is raised only while the dropped files are opened, so each Open_Var call
            ' below sees it. Both flags are reset afterwards so the next drop starts clean.
            If dropDataSource = 0 Then
                openCalVar = True
            End If
            Dim FileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Each dropped file is opened in turn, presumably as its own tab.
            For i = 0 To FileList.Length - 1
                Open_Var(FileList(i))
            Next
            dropDataSource = 0
            openCalVar = False
        End If

    End Sub

    Public Sub grobPictBoxDoubleClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A picture of the project grobs portfolio carries its file in Tag. That file is opened in
        ' its own tab first, so that Edit_Grob loads it.
        If Not sender.Tag Is Nothing Then Open_Var(sender.Tag)
        Edit_Grob()
    End Sub


    ''' <summary>
    ''' Builds one read-only gallery tab holding a thumbnail and a name label for every project
    ''' grob, followed by every grob reference. Double-clicking a thumbnail opens that grob for
    ''' editing.
    ''' </summary>
    Public Sub Display_Project_Grob_Portfolio()
        Dim i As Integer
        Dim tp As TabPage
        Dim pb As PictureBox
        Dim lbl2 As Label
        Dim lbl1 As Label
        Dim j As Integer
        Dim j1 As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim myVar As String



        'close project grob view if already opened and any other opened variables
        SetToolView(VIEW_VAR_EDITOR)
        ' Closing any existing gallery first means there is never more than one "Project Grobs"
        ' tab.
        For i = 0 To gvarEditorPage - 1
            If hp4xdev2frm.tabVarEditor.TabPages.Item(i).Text = "Project Grobs" Then
                Close_Var(True, i)
                Exit For
            End If
        Next

        ' When the project has no grobs of either kind, no gallery is opened; any earlier gallery
        ' has already been closed.
        If num_var_grob = 0 And num_var_grob_ref = 0 Then Exit Sub
        ReDim Preserve vareditorinfo(gvarEditorPage)
        tp = New TabPage()
        tp.AutoScroll = True
        ' Height uses floating division and is rounded on assignment because Option Strict is Off.
        ' For example, 7 grobs give (7/3 + 1) * 100, about 333. AutoScroll handles any rows beyond
        ' that.
        tp.Height = (((num_var_grob + num_var_grob_ref) / 3) + 1) * 100
        tp.ImageIndex = 6


        hp4xdev2frm.tabVarEditor.TabPages.Add(tp)
        hp4xdev2frm.tabVarEditor.TabPages.Item(gvarEditorPage).Text = "Project Grobs"
        hp4xdev2frm.tabVarEditor.SelectedIndex = gvarEditorPage

        vareditorinfo(gvarEditorPage).updated = False
        vareditorinfo(gvarEditorPage).filePath = ""
        vareditorinfo(gvarEditorPage).searchIndx = -1
        ' Marking the gallery as a grob tab makes the text edit commands skip it.
        vareditorinfo(gvarEditorPage).isGrob = True
        vareditorinfo(gvarEditorPage).isReadOnly = False
        vareditorinfo(gvarEditorPage).keepOpenUntilClosedByCloseVar = False

        gvarEditorPage = gvarEditorPage + 1
        gFindSi = -1
        gFindNew = True

        ' j is the column (0 to 2) and j1 is the running count of thumbnails. The reference loop
        ' below reuses both, so references continue the same three-column grid after the
        ' calculator grobs.
        j = 0
        j1 = 0

        'add in calculator grobs
        If num_var_grob <> 0 Then
            For i = 1 To num_var_grob
                pb = New PictureBox()
                lbl1 = New Label()
                lbl2 = New Label()

                pb.Width = 135
                pb.Height = 68
                ' Three thumbnails per row on a 230 x 120 grid. For example, the fifth thumbnail
                ' (j1=4, j=1) sits 120 down and 240 across from the page origin.
                pb.Top = (j1 \ 3) * 120 + tp.Top
                pb.Left = j * 230 + tp.Left + 10
                j1 = j1 + 1
                j = j + 1
                If j = 3 Then
                    j = 0
                End If
                pb.BorderStyle = BorderStyle.Fixed3D

                lbl2.Top = pb.Top + pb.Height + 10
                lbl2.Left = pb.Left
                lbl2.Width = 120
                lbl2.Height = 16

                lbl1.Top = lbl2.Top + 14
                lbl1.Left = pb.Left
                lbl1.Width = 120
                lbl1.Height = 16

                ' The three controls for each grob are added in the order picture box, label,
                ' label. Because of this, the picture box of thumbnail n (zero-based) is at
                ' Controls index n*3.
                tp.Controls.Add(pb)
                tp.Controls.Add(lbl1)
                tp.Controls.Add(lbl2)

                myVar = var_path_grob(i) & "\" & var_name_grob(i)
                pb.Tag = myVar
                AddHandler pb.DoubleClick, AddressOf grobPictBoxDoubleClicked
                lbl2.Text = " " & var_name_grob(i)
                ' The shared cell buffer is cleared before each grob is read, so pixels left over
                ' from the previous grob cannot show through.
                For k = 1 To 64
                    For k1 = 1 To 131
                        egrob_cells(k1, k) = 0
                    Next
                Next
                Read_GrobData(myVar, True)
                ' j1 has already been incremented, so (j1-1)*3 is the Controls index of this
                ' grob's picture box. For example, the second grob gives index 3. The last
                ' argument is False for calculator grobs and True for references.
                Display_Grob_Var(myVar, False, CObj((j1 - 1) * 3), False)
            Next
        End If

        'add in calculator grobs reference 
        If num_var_grob_ref <> 0 Then
            For i = 1 To num_var_grob_ref
                pb = New PictureBox()
                lbl1 = New Label()
                lbl2 = New Label()

                pb.Width = 135
                pb.Height = 68
                pb.Top = (j1 \ 3) * 120 + tp.Top
                pb.Left = j * 230 + tp.Left + 10
                j1 = j1 + 1
                j = j + 1
                If j = 3 Then
                    j = 0
                End If
                pb.BorderStyle = BorderStyle.Fixed3D

                lbl2.Top = pb.Top + pb.Height + 10
                lbl2.Left = pb.Left
                lbl2.Width = 120
                lbl2.Height = 16

                lbl1.Top = lbl2.Top + 14
                lbl1.Left = pb.Left
                lbl1.Width = 120
                lbl1.Height = 16

                tp.Controls.Add(pb)
                tp.Controls.Add(lbl1)
                tp.Controls.Add(lbl2)

                myVar = var_path_grob_support(i) & "\" & var_name_grob_support(i)
                pb.Tag = myVar
                AddHandler pb.DoubleClick, AddressOf grobPictBoxDoubleClicked
                lbl2.Text = " " & var_name_grob_support(i)
                For k = 1 To 64
                    For k1 = 1 To 131
                        egrob_cells(k1, k) = 0
                    Next
                Next
                Read_GrobData(myVar, True)
                Display_Grob_Var(myVar, False, CObj((j1 - 1) * 3), True)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Opens an empty grob tab whose picture box is Controls(0), which lets the popup handler find
    ''' it there. Its context menu starts empty and is filled on each popup.
    ''' </summary>
    Public Sub New_Var_Grob()
        Dim tp As TabPage
        Dim pb As PictureBox
        Dim lbl1 As Label
        Dim pbcm As ContextMenu

        tp = New TabPage()
        pb = New PictureBox()
        lbl1 = New Label()
        pbcm = New ContextMenu()

        ReDim Preserve vareditorinfo(gvarEditorPage)

        pb.Width = 266
        pb.Height = 132
        ' Centres the 266 x 132 picture in the tab control, using integer rounding of the halved
        ' margins.
        pb.Top = (hp4xdev2frm.tabVarEditor.Height - pb.Height) / 2
        pb.Left = (hp4xdev2frm.tabVarEditor.Width - pb.Width) / 2
        pb.BorderStyle = BorderStyle.Fixed3D
        pb.ContextMenu = pbcm
        lbl1.Top = pb.Top + pb.Height + 10
        lbl1.Left = pb.Left
        lbl1.Width = 120
        lbl1.Height = 16

        tp.Controls.Add(pb)
        tp.Controls.Add(lbl1)

        tp.ImageIndex = 0

        vareditorinfo(gvarEditorPage).updated = False
        vareditorinfo(gvarEditorPage).filePath = ""
        vareditorinfo(gvarEditorPage).searchIndx = -1
        vareditorinfo(gvarEditorPage).isGrob = True
        vareditorinfo(gvarEditorPage).isReadOnly = False
        vareditorinfo(gvarEditorPage).keepOpenUntilClosedByCloseVar = False

        AddHandler pb.DoubleClick, AddressOf grobPictBoxDoubleClicked
        AddHandler pbcm.Popup, AddressOf contextmenuPopupEventHandler

        hp4xdev2frm.tabVarEditor.TabPages.Add(tp)
        hp4xdev2frm.tabVarEditor.SelectedIndex = gvarEditorPage
        gvarEditorPage = gvarEditorPage + 1
        gFindSi = -1
        gFindNew = True

        SetToolView(VIEW_VAR_EDITOR)

    End Sub

    ''' <summary>
    ''' When newVarFlag is True the tab gets a numbered default name; otherwise the caller is left
    ''' to set the title. Str adds a leading space, so the third new variable is titled "Variable
    ''' 3".
    ''' </summary>
    Public Sub New_Var(ByVal newVarFlag As Boolean)
        Dim tp As TabPage
        Dim myRichTextBox As RichTextBox
        Dim cm As ContextMenu

        tp = New TabPage()
        myRichTextBox = New RichTextBox()
        cm = New ContextMenu()

        ReDim Preserve vareditorinfo(gvarEditorPage)

        tp.Size = hp4xdev2frm.tabVarEditor.Size
        If newVarFlag Then
            gNewVarIndx = gNewVarIndx + 1
            tp.Text = "Variable " & Str(gNewVarIndx)
        End If

        myRichTextBox.Top = tp.Top
        myRichTextBox.Left = tp.Left
        ' Dock Fill makes the box track the tab page's size, whatever the other size settings say.
        myRichTextBox.AutoSize = True
        myRichTextBox.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right _
        Or AnchorStyles.Bottom
        myRichTextBox.Dock = DockStyle.Fill
        myRichTextBox.BorderStyle = BorderStyle.None
        myRichTextBox.Multiline = True
        myRichTextBox.WordWrap = False
        ' Without this the Tab key moves the focus and never reaches richtextboxKeyDown.
        myRichTextBox.AcceptsTab = True
        myRichTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Both
        myRichTextBox.Font = varEditorFont
        myRichTextBox.BackColor = Color.White
        myRichTextBox.ForeColor = varEditorColor
        ' Keeps the selection visible while focus is on menus or dialogs such as search.
        myRichTextBox.HideSelection = False
        myRichTextBox.ContextMenu = cm
        myRichTextBox.AllowDrop = True
        ' The new variable starts with the header text, and the caret is placed after it.
        myRichTextBox.Text = hp_header0
        myRichTextBox.SelectionStart = myRichTextBox.TextLength

        tp.Controls.Add(myRichTextBox)
        tp.ImageIndex = 0
        ' The baseline is taken after the header is set, and TextChanged is hooked only below.
        ' Because of this, the header neither counts as an edit nor triggers the handler.
        vareditorinfo(gvarEditorPage).charCnt = myRichTextBox.TextLength
        vareditorinfo(gvarEditorPage).updated = False
        vareditorinfo(gvarEditorPage).filePath = ""
        vareditorinfo(gvarEditorPage).searchIndx = -1
        vareditorinfo(gvarEditorPage).isGrob = False
        vareditorinfo(gvarEditorPage).isReadOnly = False
        vareditorinfo(gvarEditorPage).keepOpenUntilClosedByCloseVar = False

        AddHandler myRichTextBox.TextChanged, AddressOf richtextboxTextChanged
        AddHandler myRichTextBox.KeyDown, AddressOf richtextboxKeyDown
        AddHandler myRichTextBox.DragEnter, AddressOf richtextboxDragEnter
        AddHandler myRichTextBox.DragDrop, AddressOf richtextboxDragDrop
        AddHandler cm.Popup, AddressOf contextmenuPopupEventHandler

        hp4xdev2frm.tabVarEditor.TabPages.Add(tp)
        ' The new tab is selected before the count is incremented, so gvarEditorPage still names
        ' its index. The search state is reset so a later find starts over.
        hp4xdev2frm.tabVarEditor.SelectedIndex = gvarEditorPage
        gvarEditorPage = gvarEditorPage + 1
        gFindSi = -1
        gFindNew = True

        SetToolView(VIEW_VAR_EDITOR)

        ' Focus is given last, after the view switch has made the editor visible.
        myRichTextBox.Focus()


    End Sub

    Public Sub Cut_Var()
        Dim si As Integer
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage


        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        If si = -1 Then
            Exit Sub
        End If

        If vareditorinfo(si).isGrob Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)
        ' With nothing selected there is nothing to cut, so the clipboard is left as it is.
        If myRichTextBox.SelectedText = "" Then
            Exit Sub
        End If
        myRichTextBox.Cut()

    End Sub

    Public Sub Copy_Var()
        Dim si As Integer
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        If si = -1 Then
            Exit Sub
        End If

        If vareditorinfo(si).isGrob Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)

        ' Copies only a non-empty selection, so an empty selection leaves the clipboard unchanged.
        If myRichTextBox.SelectionLength > 0 Then
            myRichTextBox.Copy()
        End If
    End Sub

    Public Sub Paste_Var()
        Dim si As Integer
        Dim myRichTextBox As RichTextBox
        Dim tp As TabPage
        Dim clpbrd As IDataObject

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        If si = -1 Then
            Exit Sub
        End If

        If vareditorinfo(si).isGrob Then
            Exit Sub
        End If

        tp = hp4xdev2frm.tabVarEditor.TabPages.Item(si)
        myRichTextBox = CType(tp.Controls.Item(0), RichTextBox)

        clpbrd = Clipboard.GetDataObject
        ' Pastes only when the clipboard holds text; any other content is ignored.
        If Not clpbrd.GetDataPresent(DataFormats.Text) Then
            Exit Sub
        End If

        ' A selection is kept rather than overwritten: the caret moves to its end so the paste
        ' goes after it. For example, a selection starting at 4 with length 3 sets the caret to 7.
        If myRichTextBox.SelectionLength > 0 Then myRichTextBox.SelectionStart = myRichTextBox.SelectionStart + myRichTextBox.SelectionLength
        ' Asking for the Text format pastes plain text, so clipboard formatting is not carried
        ' into the editor.
        myRichTextBox.Paste(DataFormats.GetFormat(DataFormats.Text))

    End Sub

End Module
