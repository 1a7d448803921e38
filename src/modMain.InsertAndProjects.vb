Imports VB = Microsoft.VisualBasic

Partial Module modMain


    'just keep the project recent paths not the name.
    'The names are only showed in menu project






    'display grob if it is one.
    Public Sub Display_Grob_From_Str(ByVal hpline As String, ByVal eflag As Boolean, ByVal fname As String)
        Dim rgb_red, rgb_green, rgb_blue, rgb_transparency As Byte
        Dim trow As Integer
        Dim ch As String
        Dim Col_value As Integer
        Dim pcolor As System.Drawing.Color
        Dim i As Integer
        Dim tmppos As Integer
        Dim gct As Integer
        Dim htrim As Integer
        Dim pixx As Integer
        Dim wtrim As Integer
        Dim y As Integer
        Dim lastRow As Integer
        Dim bit As Integer
        Dim tmpx As Integer
        Dim tmpy As Integer
        Dim numBytes As Integer
        Dim loadedGraphic As Boolean

        'parse out GROB string
        hpline = Mid(hpline, hpline.IndexOf("GROB") + 1, VB.Len(hpline) - hpline.IndexOf("GROB"))
        ' "GROB " is 5 characters, so the width digits start at character 6.
        gct = 6
        tmppos = gct
        Do
            ch = Mid(hpline, tmppos, 1)
            tmppos = tmppos + 1
        Loop While ch <> " "
        ' tmppos ends one past the space, hence the extra -1. "GROB 8 4 ..." gives width 8, then
        ' height 4.
        wtrim = CInt(Mid(hpline, gct, tmppos - gct - 1))
        gct = tmppos
        Do
            ch = Mid(hpline, tmppos, 1)
            tmppos = tmppos + 1
        Loop While ch <> " "
        htrim = CInt(Mid(hpline, gct, tmppos - gct - 1))
        If eflag Then
            egrobhgt = htrim
            egrobwid = wtrim
        End If
        ' Two hex characters per started byte of width: width 10 gives trow 2, so 4 characters per
        ' row.
        trow = wtrim \ 8
        If wtrim - trow * 8 > 0 Then trow = trow + 1
        numBytes = 2 * trow
        If eflag Then
            tmpx = 1
            tmpy = 1
        Else
            ' When mpx is 0 both coordinates fall back to 1; otherwise drawing starts at (mpx,
            ' mpy).
            If mpx = 0 Then tmpx = 1 Else tmpx = mpx
            If mpx = 0 Then tmpy = 1 Else tmpy = mpy
        End If
        ' Rows past 64 are clipped and their data is never read.
        If tmpy + htrim - 1 > GRID_Y_CELL Then
            lastRow = GRID_Y_CELL
        Else
            lastRow = tmpy + htrim - 1
        End If
        For y = tmpy To lastRow
            pixx = tmpx
            For i = 1 To numBytes
                Col_value = Asc(Mid(hpline, tmppos, 1))
                tmppos = tmppos + 1

                'if the column is out of range for a grob, skip processing this column in the grob
                If pixx <= GRID_X_CELL Then
                    ' Each character is one uppercase hex digit: '0'-'9' give 0-9 and 'A'-'F' give
                    ' 10-15 (65 - 55 = 10).
                    If Col_value < 65 Then Col_value = Col_value - 48 Else Col_value = Col_value - 55
                    ' Bit 0 is the leftmost pixel of each group of four, so "1" lights only the
                    ' first of four pixels.
                    For bit = 0 To 3
                        ' Row data is padded to whole bytes. Bits past the width are skipped but
                        ' still advance pixx, so a 10-wide grob reads 4 characters (16 bits) per
                        ' row and ignores the last 6.
                        If pixx - tmpx + 1 <= wtrim Then
                            If (Col_value And System.Math.Pow(2, bit)) Then
                                If pixx <= GRID_X_CELL Then
                                    If eflag = False Then 'load grob cell and display
                                        grob_cells(pixx, y) = On_or_off(1, pixx, y)
                                    Else 'load just the edit grob cell, no display b/c when editing a grob, you always work in the picture box
                                        egrob_cells(pixx, y) = On_or_off(1, pixx, y)
                                    End If
                                End If
                            ElseIf pixx <= GRID_X_CELL Then
                                If eflag = False Then 'load grob cell and display
                                    grob_cells(pixx, y) = On_or_off(0, pixx, y)
                                Else 'load just the edit grob cell, no display b/c when editing a grob, you always work in the picture box
                                    egrob_cells(pixx, y) = On_or_off(0, pixx, y)
                                End If
                            End If
                        End If
                        pixx = pixx + 1
                    Next bit
                End If
            Next i
        Next y
        If Not eflag Then
            grob_dirty = True
            dxs = tmpx
            dys = tmpy
            dwid = wtrim
            dhgt = htrim
            ' The dirty region is clipped to the same limits: tmpx 120 with width 20 gives dwid
            ' 12.
            If tmpx + wtrim - 1 > GRID_X_CELL Then dwid = GRID_X_CELL - tmpx + 1
            If tmpy + htrim - 1 > GRID_Y_CELL Then dhgt = GRID_Y_CELL - tmpy + 1

            If fname = "" Then
                loadedGraphic = False
            Else
                'Try to open the pxc file with the colors of the grob
                Try
                    ' The colour file holds four values per pixel (alpha, red, green, blue), read
                    ' column by column: x outer, y inner. Any read error falls back to the pen
                    ' colour below, but colours already read stay set.
                    FileOpen(1, fname & ".pxc", OpenMode.Input)
                    For i = dxs To dxs + dwid - 1
                        For y = dys To dys + htrim - 1 'rows cut off at the bottom are read and skipped
                            Input(1, rgb_transparency)
                            Input(1, rgb_red)
                            Input(1, rgb_green)
                            Input(1, rgb_blue)
                            pcolor = Color.FromArgb(rgb_transparency, rgb_red, rgb_green, rgb_blue)
                            If y <= GRID_Y_CELL Then grob_colors(i, y) = pcolor
                        Next y
                    Next i
                    loadedGraphic = True
                Catch
                    loadedGraphic = False
                Finally
                    FileClose(1)
                End Try
            End If

            ' Only lit pixels get the pen colour; unlit pixels keep whatever colour grob_colors
            ' already held.
            If Not loadedGraphic Then
                For y = dys To dys + dhgt - 1
                    For i = dxs To dxs + dwid - 1
                        If grob_cells(i, y) = 1 Then
                            grob_colors(i, y) = hp4xdev2PenPixelOn.Color
                        End If
                    Next i
                Next y
            End If
            Display_Grob()
        End If
    End Sub

    'insert text file into active variable editor in cursor position
    Public Sub InsertFile()
        Dim tabIdx As Integer
        Dim rtext As RichTextBox
        Dim fileStr As String
        Dim fname As String
        Dim line As String
        tabIdx = hp4xdev2frm.tabVarEditor.SelectedIndex
        If tabIdx = -1 Then Exit Sub
        If vareditorinfo(tabIdx).isGrob Then Exit Sub
        rtext = hp4xdev2frm.tabVarEditor.TabPages.Item(tabIdx).Controls(0)
        hp4xdev2frm.OpenFileDialogHP4XVar.FileName = ""
        hp4xdev2frm.OpenFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
        hp4xdev2frm.OpenFileDialogHP4XVar.Title = "Open HP4X Variable"
        hp4xdev2frm.OpenFileDialogHP4XVar.ShowDialog()
        If hp4xdev2frm.OpenFileDialogHP4XVar.FileName = "" Then Exit Sub
        fname = hp4xdev2frm.OpenFileDialogHP4XVar.FileName
        Try
            FileOpen(1, fname, OpenMode.Input)

            ' Every line gets CRLF appended, so the inserted text always ends with a line break.
            Do Until EOF(1)
                line = LineInput(1) & vbCrLf
                fileStr &= line
            Loop
        Catch ex As Exception
            ' After an error the text read so far is still inserted below.
            MsgBox("Error opening HP4X variable!", MsgBoxStyle.Exclamation, "Insert Variable")
        Finally
            FileClose(1)
        End Try
        'Take out variable name since it is already part of the variable name in TOOLS
        If Mid(fileStr, 1, 8) = "%%HP: T(" Then
            fileStr = Mid(fileStr, 21, VB.Len(fileStr) - 20)
        End If
        ' Replaces the current selection, or inserts at the cursor when nothing is selected.
        rtext.SelectedText = fileStr
    End Sub

    'Insert a grob into the source code in var editor
    Public Sub InsertGrob()
        Dim tabIdx As Integer
        Dim rtext As RichTextBox
        tabIdx = hp4xdev2frm.tabVarEditor.SelectedIndex
        If tabIdx = -1 Then Exit Sub
        If vareditorinfo(tabIdx).isGrob Then Exit Sub
        rtext = hp4xdev2frm.tabVarEditor.TabPages.Item(tabIdx).Controls(0)
        ' pickx0 of 0 is taken to mean no region has been selected.
        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation, "Insert HP4X GROB")
            Exit Sub
        End If
        rtext.SelectedText = GetGrobStr()
    End Sub

    Public Sub NewProject()

        Dim tprjname As String
        ' Open variables are saved first; if that fails, the current project stays as it is.
        If Not Save_All_Vars() Then Exit Sub
        'check if any open var is not saved
        tprjname = projectName
        If tprjname = "" Then
            tprjname = "New"
        End If
        'check if updatd. save first before proceeding with the new project
        If projectUpdated Then
            ' Only OK or Cancel is offered: OK saves and continues, and a failed save also aborts.
            If MessageBox.Show("Current project '" & tprjname & "' has been change." & vbCrLf & "Save current project first?", "Open Project", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then Exit Sub
            If Not SaveProject(False) Then Exit Sub
        End If
        CloseAllPrjVars(False)
        ' #1/1/1990# marks a project never downloaded; OpenProjectFile shows an empty date for it.
        prj_last_sent_date = #1/1/1990#
        grob_design_file_num = 1
        num_var_var = 0
        num_var_grob = 0
        num_var_grob_ref = 0
        projectName = ""
        projectPath = ""
        projectUpdated = False
        hp4xdev2frm.lblProjectName.Text = "New"
        hp4xdev2frm.lblPrjLastSent.Text = "Project Last Downloaded: "
        SetUpProjectViewNodes()
        SetUpView(PROJECT_VIEW)
    End Sub

    'Open a project HP4XDev2 .hp2 or hp4xdev .hpx
    Public Sub OpenProject(ByVal pfile As String)
        Dim result As DialogResult
        Dim fn As String
        Dim prjname As String
        If Not Save_All_Vars() Then Exit Sub
        'check if any open var is not saved
        prjname = projectName
        If prjname = "" Then
            prjname = "New"
        End If
        'check if updatd. save first before proceeding with the new project
        If projectUpdated Then
            result = MessageBox.Show("Current project '" & prjname & "' has been change." & vbCrLf & "Save current project first?", "Open Project", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Cancel Then Exit Sub
            If Not SaveProject(False) Then Exit Sub
        End If
        ' Variables are closed before the file is chosen, so cancelling the dialog still leaves
        ' them closed.
        CloseAllPrjVars(False)
        fn = ""
        ' A path passed in (from the recent lists) skips the dialog.
        If pfile <> "" Then
            fn = pfile
        Else
            hp4xdev2frm.OpenFileDialogHP4XVar.FileName = ""
            hp4xdev2frm.OpenFileDialogHP4XVar.Filter = "hp4xdev2 Project (*.hp2)|*.hp2|hp4xdev Project (*.hpx)|*.hpx"
            hp4xdev2frm.OpenFileDialogHP4XVar.Title = "Open hp4xdev2 Project"
            hp4xdev2frm.OpenFileDialogHP4XVar.ShowDialog()
            If hp4xdev2frm.OpenFileDialogHP4XVar.FileName <> "" Then
                fn = hp4xdev2frm.OpenFileDialogHP4XVar.FileName
            End If
        End If
        If fn <> "" Then
            OpenProjectFile(fn)
            ' Set whenever a file name was chosen, whether or not reading it succeeded.
            selectDownloadProjectViewForOpenedProject = True
            If oldProj Then
                'the old hpx project will be converted to a new hp2 project
                grob_design_file_num = 1
                ' The converted project is saved as .hp2 beside the old file; every ".hpx" in the
                ' path is replaced.
                projectPath = projectPath.Replace(".hpx", ".hp2")
                Call SaveProject(False)
                'add the coverted .hp2 project to recent project history
                AddToRecentProjectList(projectPath)
            End If
        End If
    End Sub

    Public Sub OpenProjectFile(ByVal fprojName As String)
        ' Nothing is changed if reading the file fails.
        If ReadProjectFile(fprojName) Then
            SetUpProjectViewNodes()
            projectPath = fprojName
            ' Drops the 4-character extension, then keeps what follows the last backslash.
            ' "C:\p\Game.hp2" gives "C:\p\Game", the last "\" is at index 4, startPos is 6, and
            ' the result is "Game". With no backslash the whole string is kept.
            projectName = Mid(fprojName, 1, VB.Len(fprojName) - 4)
            Dim startPos As Integer = projectName.LastIndexOfAny("\/".ToCharArray()) + 2
            projectName = Mid(projectName, startPos, VB.Len(projectName) - startPos + 1)
            hp4xdev2frm.lblProjectName.Text = projectName
            hp4xdev2ToolTip.SetToolTip(hp4xdev2frm.lblProjectName, fprojName)
            Dim sprj_last_sent_date As String
            If prj_last_sent_date = #1/1/1990# Then
                sprj_last_sent_date = ""
            Else
                sprj_last_sent_date = prj_last_sent_date.ToString
            End If
            hp4xdev2frm.lblPrjLastSent.Text = "Project Last Downloaded: " & sprj_last_sent_date
            SetUpView(PROJECT_VIEW)
            'set last envir variable's editor focus the first thing happen
            OpenAllProjectVariables()
            If Not oldProj Then AddToRecentProjectList(fprojName)
        End If
    End Sub

    'Takes a project path name and adds it to the top of the
    'recent projects list
    Public Sub AddToRecentProjectList(ByVal projName As String)
        Dim x As Integer
        Dim iItem As Integer
        Dim i2 As Integer
        Dim mnuRecentProjects As System.Windows.Forms.MenuItem
        Dim rpsubMenItem As System.Windows.Forms.MenuItem
        Dim Name As String

        mnuRecentProjects = hp4xdev2frm.menuItemRecentProjects

        'Check to see if item is already listed in the most recent list if so remove it
        If gNumRecentProjects <> 0 Then
            ' The list is 1-based; element 0 is never used. Matching ignores case, so a path
            ' appears only once.
            For x = 1 To gNumRecentProjects
                If UCase(gRecentProjects(x)) = UCase(projName) Then
                    'Found it
                    'If not last one, shift everything down
                    If x <> gNumRecentProjects Then
                        ' Closes the gap left by the existing entry before it is re-added at the
                        ' top.
                        For iItem = x To gNumRecentProjects - 1
                            'Shift everything down
                            gRecentProjects(iItem) = gRecentProjects(iItem + 1)
                        Next
                    End If

                    gNumRecentProjects = gNumRecentProjects - 1
                    'Redimension array to get rid of last item
                    ReDim Preserve gRecentProjects(gNumRecentProjects)
                    Exit For
                End If
            Next
        End If

        'Add one new item to project list
        gNumRecentProjects = gNumRecentProjects + 1
        ReDim Preserve gRecentProjects(gNumRecentProjects)

        'Now shift everything down by one
        If gNumRecentProjects > 1 Then
            ' Shifts every entry one place down to free slot 1 for the newest project.
            For x = gNumRecentProjects To 2 Step -1
                gRecentProjects(x) = gRecentProjects(x - 1)
            Next
        End If
        'Add path of new project to the recent project list
        gRecentProjects(1) = projName

        'delete exisiting menu items since these items will be replaced
        i2 = mnuRecentProjects.MenuItems.Count
        If i2 Then
            For x = 1 To i2
                mnuRecentProjects.MenuItems.Item(0).Dispose()
            Next
        End If
        'clear menu items
        mnuRecentProjects.MenuItems.Clear()
        'add recent project list to menu
        For x = 1 To gNumRecentProjects
            Name = LTrim(Str(x))
            ' The number becomes the access key. Menu item k must stay in step with
            ' gRecentProjects(k + 1), which rpSubMenuItem_Click relies on.
            rpsubMenItem = New System.Windows.Forms.MenuItem("&" & Name & " " & gRecentProjects(x))
            AddHandler rpsubMenItem.Click, AddressOf rpSubMenuItem_Click
            mnuRecentProjects.MenuItems.Add(rpsubMenItem)
        Next
        If gNumRecentProjects <> 0 Then
            SetUpRecentProjectsPanelView()
        End If
    End Sub

    Public Sub clearRecentProjectHistory()
        Dim i As Integer
        Dim i2 As Integer
        Dim mnuRecentProjects As System.Windows.Forms.MenuItem
        Dim pnlrecentprojects As System.Windows.Forms.Panel

        If MessageBox.Show("Do you want to clear the recent projects history?", "Recent Projects History", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub

        mnuRecentProjects = hp4xdev2frm.menuItemRecentProjects

        'delete recent project list menu items
        i2 = mnuRecentProjects.MenuItems.Count
        If i2 Then
            For i = 1 To i2
                mnuRecentProjects.MenuItems.Item(0).Dispose()
            Next
        End If
        mnuRecentProjects.MenuItems.Clear()

        'delete recent project list buttons and labels
        pnlrecentprojects = hp4xdev2frm.panelRecentProjects
        i2 = pnlrecentprojects.Controls.Count
        If i2 Then
            For i = 1 To i2
                pnlrecentprojects.Controls.Item(0).Dispose()
            Next
        End If
        pnlrecentprojects.Controls.Clear()

        'clear variables controlling number of items in recent project view and menu
        gNumRecentProjects = 0
        ' Leaves only the unused slot 0.
        ReDim Preserve gRecentProjects(gNumRecentProjects)

        'add current project back to recent project history lists
        If projectPath <> "" Then
            AddToRecentProjectList(projectPath)
        End If
    End Sub

    'Project view recent projects code
    Public Sub SetUpRecentProjectsPanelView()

        Dim i As Integer
        Dim i2 As Integer
        Dim ptbox As System.Windows.Forms.PictureBox
        Dim lbl As System.Windows.Forms.Label
        Dim cntr As Integer
        Dim rowOffset As Integer
        Dim Name As String

        rowOffset = 8
        cntr = 0
        Dim objPanelRecentProjects As System.Windows.Forms.Panel = hp4xdev2frm.panelRecentProjects
        'Clean up objPanelRecentProjects
        i2 = objPanelRecentProjects.Controls.Count
        If i2 Then
            For i = 1 To i2
                objPanelRecentProjects.Controls.Item(0).Dispose()
            Next
        End If
        objPanelRecentProjects.Controls.Clear()

        For i = 1 To gNumRecentProjects
            'add buttons one after another from the recent project list
            ptbox = New System.Windows.Forms.PictureBox
            ptbox.Top = rowOffset
            ptbox.Left = 8
            ptbox.Width = 42
            ptbox.Height = 15
            ' Images cycle through indices 0 to 4, so the image list needs at least five images.
            ptbox.Image = hp4xdev2frm.imgLstRecentProjects.Images(cntr)
            ptbox.Tag = gRecentProjects(i)
            cntr = cntr + 1
            If cntr > 4 Then cntr = 0
            'create a label with name of the project
            lbl = New System.Windows.Forms.Label()
            lbl.Top = rowOffset
            lbl.Left = 55
            lbl.Width = 80
            lbl.Height = 15
            lbl.BorderStyle = BorderStyle.FixedSingle
            lbl.BackColor = Color.White
            ' Same name derivation as in OpenProjectFile.
            Name = Mid(gRecentProjects(i), 1, VB.Len(gRecentProjects(i)) - 4)
            i2 = Name.LastIndexOfAny("\/".ToCharArray()) + 2
            Name = Mid(Name, i2, VB.Len(Name) - i2 + 1)
            lbl.TextAlign = ContentAlignment.MiddleLeft
            lbl.Text = Name
            ' Both controls carry the full path, which the double-click handlers pass to
            ' OpenProject.
            lbl.Tag = gRecentProjects(i)
            'add tooltip to path of the project
            hp4xdev2ToolTip.SetToolTip(lbl, gRecentProjects(i))
            ' Rows are 20 pixels apart, starting at 8: 8, 28, 48 and so on.
            rowOffset = rowOffset + 20
            AddHandler ptbox.DoubleClick, AddressOf pictBoxrp_Double_Click
            AddHandler lbl.DoubleClick, AddressOf lblrp_Double_Click
            objPanelRecentProjects.Controls.Add(ptbox)
            objPanelRecentProjects.Controls.Add(lbl)
        Next
    End Sub
    'Project View
    Public Sub lblrp_Double_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objLbl As System.Windows.Forms.Label = sender
        OpenProject(objLbl.Tag)
    End Sub
    'Project View
    Public Sub pictBoxrp_Double_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objpictBox As System.Windows.Forms.PictureBox = sender
        OpenProject(objpictBox.Tag)
    End Sub
    Public Sub rpSubMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Idx As Integer
        Dim menuItemclicked As System.Windows.Forms.MenuItem
        menuItemclicked = sender
        Idx = menuItemclicked.Index
        ' Menu indices are 0-based and the list is 1-based.
        OpenProject(gRecentProjects(Idx + 1))
    End Sub
    Public Sub RemoveSelectedVarFromProject()
        Dim m As String
        Dim i As Integer
        Dim adest As Integer
        Dim inode As System.Windows.Forms.TreeNode
        Dim answer As System.Windows.Forms.DialogResult
        Dim objTreeView As System.Windows.Forms.TreeView = hp4xdev2frm.treeViewProject
        inode = objTreeView.SelectedNode
        If inode Is Nothing Then Exit Sub
        ' Category nodes have no parent and cannot be removed.
        If inode.Parent Is Nothing Then Exit Sub
        m = projectName
        If m = "" Then
            m = "New"
        End If
        answer = MessageBox.Show("Are you sure you want to remove '" & inode.Text & "' from project '" & m & "'?", "Remove variable", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If answer = DialogResult.Cancel Then Exit Sub

        ' These captions must match the category node captions exactly; any other category falls
        ' to the last branch.
        If inode.Parent.Text = "Non-GROB Variables" Then 'non_grob, grob_reference, grob_designs
            ' Tree indices are 0-based and the arrays 1-based.
            adest = inode.Index + 1
            ' Removing the last entry needs no shift, only the shrink below.
            If adest < num_var_var Then
                For i = adest To num_var_var - 1
                    var_path_var(i) = var_path_var(i + 1)
                    var_name_var(i) = var_name_var(i + 1)
                    var_edited_date_var(i) = var_edited_date_var(i + 1)
                Next
            End If
            num_var_var = num_var_var - 1
            ReDim Preserve var_path_var(num_var_var)
            ReDim Preserve var_name_var(num_var_var)
            ReDim Preserve var_edited_date_var(num_var_var)
        Else
            If inode.Parent.Text = "GROB Variables" Then
                ' grobs
                adest = inode.Index + 1
                If adest < num_var_grob Then
                    For i = adest To num_var_grob - 1
                        var_path_grob(i) = var_path_grob(i + 1)
                        var_name_grob(i) = var_name_grob(i + 1)
                        var_edited_date_grob(i) = var_edited_date_grob(i + 1)
                    Next
                End If
                num_var_grob = num_var_grob - 1
                ReDim Preserve var_path_grob(num_var_grob)
                ReDim Preserve var_name_grob(num_var_grob)
                ReDim Preserve var_edited_date_grob(num_var_grob)
            Else
                'grob designs
                adest = inode.Index + 1 'plus one to get the offset of the grob design in the array
                If adest < num_var_grob_ref Then
                    For i = adest To num_var_grob_ref - 1
                        var_path_grob_support(i) = var_path_grob_support(i + 1)
                        var_name_grob_support(i) = var_name_grob_support(i + 1)
                        var_edited_date_grob_support(i) = var_edited_date_grob_support(i + 1)
                    Next
                End If
                num_var_grob_ref = num_var_grob_ref - 1
                ReDim Preserve var_path_grob_support(num_var_grob_ref)
                ReDim Preserve var_name_grob_support(num_var_grob_ref)
                ReDim Preserve var_edited_date_grob_support(num_var_grob_ref)
            End If
            ' The portfolio is redrawn only when a GROB or GROB-design entry was removed.
            Display_Project_Grob_Portfolio()
        End If

        ' Marks the project changed so the next new or open asks to save it.
        projectUpdated = True

        SaveProjectDisplayStatus()
        SetUpProjectViewNodes()
        hp4xdev2frm.treeViewProject.ExpandAll()
    End Sub
End Module
