' Manages the tabbed variable editor: opening files into tabs, saving them with command words
' upper-cased, closing tabs, and searching text. Each tab's state sits in vareditorinfo at the
' same index as its tab page, and gvarEditorPage counts the open tabs. Closing shifts later
' entries down so the array and the pages stay aligned. Open_Var calls New_Var or New_Var_Grob and
' then fills index gvarEditorPage - 1, so the new tab must be the last one. Close_Var and
' Close_All_Vars hand each tab to Close_One_Var, which sets the disposed flag to report whether
' the tab really closed.
Partial Module modMain

    ''' <summary>
    ''' Acts on the editor recorded in gLastChangedEditorSi rather than the selected one, and
    ''' selects that tab first; -1 means there is no editor to act on.
    ''' </summary>
    Public Sub Undo_Var()
        Dim si As Integer
        Dim rtb As RichTextBox

        si = gLastChangedEditorSi
        If si = -1 Then
            Exit Sub
        End If
        hp4xdev2frm.tabVarEditor.SelectedIndex = si
        ' Each text tab holds its RichTextBox as its first control.
        rtb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
        If rtb.CanUndo Then
            rtb.Undo()
        End If
    End Sub

    Public Sub Redo_Var()
        Dim si As Integer
        Dim rtb As RichTextBox

        si = gLastChangedEditorSi
        If si = -1 Then
            Exit Sub
        End If
        hp4xdev2frm.tabVarEditor.SelectedIndex = si
        rtb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
        If rtb.CanRedo Then
            ' A pending redo named "Delete" is skipped and stays on the redo stack.
            If rtb.RedoActionName = "Delete" Then
                Exit Sub
            End If
            rtb.Redo()
        End If
    End Sub

    Public Sub Open_Var(ByVal fn As String)
        Dim fnfull As String
        Dim p As String
        Dim ffound As Boolean
        Dim fs As System.IO.FileStream
        Dim ir As Integer
        Dim rtb As RichTextBox
        Dim iggrob As Boolean

        ' ffound stays True unless the path is already open, so True here means a new tab is
        ' needed.
        ffound = True
        iggrob = False
        ' An empty fn shows the open dialog; cancelling leaves FileName empty, and nothing is
        ' opened.
        If fn = "" Then
            hp4xdev2frm.OpenFileDialogHP4XVar.FileName = ""
            hp4xdev2frm.OpenFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
            hp4xdev2frm.OpenFileDialogHP4XVar.Title = "Open HP4X Variable"
            hp4xdev2frm.OpenFileDialogHP4XVar.ShowDialog()
            fn = hp4xdev2frm.OpenFileDialogHP4XVar.FileName
        End If

        If fn <> "" Then
            p = fn
            fnfull = p
            ' An already open path, compared case-insensitively with either slash, only brings its
            ' existing tab forward.
            If gvarEditorPage <> 0 Then
                For ir = 0 To gvarEditorPage - 1
                    If UCase(vareditorinfo(ir).filePath).Replace("/", "\") = UCase(fnfull).Replace("/", "\") Then
                        ffound = False
                        SetToolView(VIEW_VAR_EDITOR)
                        hp4xdev2frm.tabVarEditor.SelectedIndex = ir
                        Exit For
                    End If
                Next
            End If
            If ffound Then
                Try
                    ' Grob files get a grob tab and are drawn later by Display_Grob_Var; other
                    ' files get a text tab and a stream that is read after the tab is titled.
                    If CheckIfGrob(p) Then
                        New_Var_Grob()
                        vareditorinfo(gvarEditorPage - 1).isGrob = True
                        iggrob = True
                    Else
                        New_Var(False)
                        vareditorinfo(gvarEditorPage - 1).isGrob = False
                        fs = New System.IO.FileStream(p, System.IO.FileMode.Open)
                    End If
                    ' Adding 2 turns the 0-based index of the last separator into the 1-based Mid
                    ' start just after it: for C:\a\x.hp the last \ is at 4, ir is 6 and p becomes
                    ' x.hp. With no separator the index is -1, ir is 1 and the whole name stays.
                    ir = p.LastIndexOfAny("\/".ToCharArray()) + 2
                    p = Mid(p, ir, Len(p) - ir + 1)
                    ' A trailing .hp or .txt is removed from the tab title only, and the match is
                    ' case-sensitive: x.hp gives the title x, while x.HP stays as it is.
                    If Len(p) >= 3 Then
                        If Mid(p, Len(p) - 2, 3) = ".hp" Then
                            p = Mid(p, 1, Len(p) - 3)
                        ElseIf Len(p) >= 4 Then
                            If Mid(p, Len(p) - 3, 4) = ".txt" Then
                                p = Mid(p, 1, Len(p) - 4)
                            End If
                        End If
                    End If
                    hp4xdev2frm.tabVarEditor.TabPages(gvarEditorPage - 1).Text = p
                    If iggrob Then
                        Display_Grob_Var(fnfull, True, 0, False)
                    Else
                        rtb = hp4xdev2frm.tabVarEditor.TabPages(gvarEditorPage - 1).Controls.Item(0)
                        rtb.LoadFile(fs, RichTextBoxStreamType.PlainText)
                        fs.Close()
                        ' charCnt records the loaded length.
                        vareditorinfo(gvarEditorPage - 1).charCnt = rtb.TextLength
                    End If
                    ' A freshly loaded file counts as unedited, so closing it right away asks
                    ' nothing.
                    vareditorinfo(gvarEditorPage - 1).updated = False
                    vareditorinfo(gvarEditorPage - 1).filePath = fnfull
                    ' Tabs opened from the calculator get image 3 and fromCalc, which forces
                    ' Save_Var to ask for a new path.
                    If openCalVar Then
                        hp4xdev2frm.tabVarEditor.TabPages(gvarEditorPage - 1).ImageIndex = 3
                        vareditorinfo(gvarEditorPage - 1).fromCalc = True
                    Else
                        hp4xdev2frm.tabVarEditor.TabPages(gvarEditorPage - 1).ImageIndex = 0
                        vareditorinfo(gvarEditorPage - 1).fromCalc = False
                    End If
                    hp4xdev2frm.tabVarEditor.TabPages(gvarEditorPage - 1).ToolTipText = fnfull
                Catch ex As Exception
                    ' Any failure inside the block, such as an unreadable file, ends in this one
                    ' message.
                    MsgBox("Error opening HP4X variable!", MsgBoxStyle.Exclamation, "Open Variable")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works on the selected tab. It returns True when the user declines, the tab is read-only, or
    ''' the write starts. It returns False on Cancel, on an empty path, or for a grob tab.
    ''' </summary>
    Public Function Save_Var(ByVal saveAsFlag As Boolean) As Boolean
        Dim rtb As RichTextBox
        Dim selst As Integer
        Dim si As Integer
        Dim p As String
        Dim fullpath As String
        Dim ans As DialogResult
        Dim c As String
        Dim ir As Integer
        Dim varFileName As String
        Dim varFolder As String
        Dim tmpProjectName As String

        si = hp4xdev2frm.tabVarEditor.SelectedIndex
        If si = -1 Then
            Exit Function
        End If
        ' Grob tabs are not saved here; leaving before any assignment returns False.
        If vareditorinfo(si).isGrob Then
            Exit Function
        End If
        If vareditorinfo(si).isReadOnly Then
            Return True
        End If

        fullpath = vareditorinfo(si).filePath
        If fullpath = "" Then
            ans = MessageBox.Show("Save current variable?", "Save Variable", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            ir = fullpath.LastIndexOfAny("\/".ToCharArray()) + 2
            fullpath = Mid(fullpath, ir, Len(fullpath) - ir + 1)
            ans = MessageBox.Show("Save '" & fullpath & "'?", "Save Variable", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
        ' No returns True without writing anything, and Cancel returns False.
        If ans = DialogResult.No Then
            Return True
        ElseIf ans = DialogResult.Cancel Then
            Return False
        End If

        ' Tabs from the calculator and tabs that were never saved always go through the Save
        ' dialog.
        If vareditorinfo(si).fromCalc Then
            saveAsFlag = True
        End If
        If vareditorinfo(si).filePath = "" Then
            saveAsFlag = True
        End If

        If Not saveAsFlag Then
            fullpath = vareditorinfo(si).filePath
        Else
            hp4xdev2frm.SaveFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
            hp4xdev2frm.SaveFileDialogHP4XVar.Title = "Save HP4X Variable"
            If hp4xdev2frm.SaveFileDialogHP4XVar.ShowDialog() = DialogResult.OK And hp4xdev2frm.SaveFileDialogHP4XVar.FileName.Length > 0 Then
                fullpath = hp4xdev2frm.SaveFileDialogHP4XVar.FileName
            Else
                fullpath = ""
            End If
        End If
        ' The result stays False until the write begins, so an empty path from the dialog exits
        ' with False.
        Save_Var = False
        If fullpath = "" Then
            Exit Function
        End If
        hp4xdev2frm.Cursor = Cursors.WaitCursor

        rtb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
        ' The caret position is kept and restored after the text is replaced further down.
        selst = rtb.SelectionStart
        rtb.SelectionStart = 0
        Save_Var = True
        ' The file is written as plain text first, then read back line by line to upper-case
        ' command names, then written again.
        rtb.SaveFile(fullpath, RichTextBoxStreamType.PlainText)

        ' Capitalize any commands
        FileOpen(1, fullpath, OpenMode.Input)
        c = ""
        Dim i1 As Integer
        Dim inQuote As Boolean
        Dim numWord As Integer
        Dim words() As String
        Dim wc() As String
        Dim iSpaceAtStart As Integer
        ' hp4xcmdlst is filled from hp4xcmdlst0 only when it is empty, and is then sorted by
        ' SortHP4xCmdLstInReverseOrder.
        If hp4xcmdlst.Length = 0 Then
            ReDim hp4xcmdlst(hp4xcmdlst0.Length - 1)
            For ir = 0 To hp4xcmdlst0.Length - 1
                hp4xcmdlst(ir) = hp4xcmdlst0(ir)
            Next
            numCmdFuncNames = hp4xcmdlst0.Length
            SortHP4xCmdLstInReverseOrder()
        End If

        ' Lines starting with @ are copied unchanged.
        While Not EOF(1)
            ' LineInput drops the line ending, so vbCrLf is added back before the line is
            ' appended.
            p = LineInput(1) & vbCrLf
            ' Check if it is a comment
            If Mid(p, 1, 1) <> "@" Then
                ' A line with a double quote is rebuilt word by word so that quoted text is not
                ' upper-cased.
                If p.IndexOf("""") <> -1 Then
                    ' There is a string in this line - donot capitalize within strings
                    ' find the number of spaces at the start of line
                    iSpaceAtStart = 0
                    ' Leading spaces are counted because the split and rejoin below lose them.
                    For ir = 1 To p.Length
                        If Mid(p, ir, 1) = " " Then
                            iSpaceAtStart = iSpaceAtStart + 1
                        Else
                            Exit For
                        End If
                    Next
                    ' Empty pieces are dropped, so runs of inner spaces collapse to one when the
                    ' words are rejoined.
                    wc = p.Split(New Char() {" ", vbCr, vbLf})
                    numWord = 0
                    For ir = 0 To wc.Length - 1
                        If wc(ir).TrimEnd() <> "" Then
                            ReDim Preserve words(numWord)
                            words(numWord) = wc(ir)
                            numWord = numWord + 1
                        End If
                    Next
                    inQuote = False
                    p = ""
                    For ir = 0 To numWord - 1
                        ' A word starting with a quote opens quoting, a lone quote closes it, and
                        ' a longer word ending in a quote closes it after that word. In PRINT "hi
                        ' there" x, PRINT and x are changed, and "hi and there" are not.
                        If inQuote And words(ir) = """" Then
                            inQuote = False
                        ElseIf Mid(words(ir), 1, 1) = """" Then
                            inQuote = True
                        End If
                        For i1 = 0 To hp4xcmdlst.Length - 1
                            If Not inQuote Then
                                ' Replace matches the listed text exactly, anywhere inside the
                                ' word.
                                words(ir) = words(ir).Replace(hp4xcmdlst(i1), UCase(hp4xcmdlst(i1)))
                            End If
                        Next
                        If Mid(words(ir), Len(words(ir)), 1) = """" Then
                            If words(ir) <> """" Then
                                inQuote = False
                            End If
                        End If
                        p = p & words(ir)
                        If ir <> numWord - 1 Then
                            p = p & " "
                        End If
                    Next
                    ' The counted leading spaces are put back to keep the indentation.
                    If iSpaceAtStart <> 0 Then
                        For ir = 1 To iSpaceAtStart
                            p = " " & p
                        Next
                    End If
                    p = p & vbCrLf
                Else
                    ' No string in line - capitalize all commands
                    For ir = 0 To hp4xcmdlst.Length - 1
                        ' With no quotes, every listed command is replaced across the whole line.
                        p = p.Replace(hp4xcmdlst(ir), UCase(hp4xcmdlst(ir)))
                    Next
                End If
            End If
            c = c & p
        End While
        FileClose(1)
        ' The rebuilt text overwrites the file just saved.
        FileOpen(1, fullpath, OpenMode.Output)
        Print(1, c)
        FileClose(1)
        ' The editor then shows the capitalized text.
        rtb.Text = c
        rtb.SelectionStart = selst
        ' After saving, the tab counts as unedited and as a normal file tab, with fromCalc cleared
        ' and image 0.
        vareditorinfo(si).updated = False
        vareditorinfo(si).filePath = fullpath
        vareditorinfo(si).fromCalc = False
        hp4xdev2frm.tabVarEditor.TabPages(si).ImageIndex = 0
        hp4xdev2frm.tabVarEditor.TabPages(si).ToolTipText = fullpath
        ir = fullpath.LastIndexOfAny("\/".ToCharArray()) + 2
        fullpath = Mid(fullpath, ir, Len(fullpath) - ir + 1)
        hp4xdev2frm.tabVarEditor.TabPages(si).Text = fullpath

        ' Project variables, kept in 1-based arrays, that match the saved path get a new edited
        ' date, and the project view is rebuilt.
        If num_var_var <> 0 Then
            For ir = 1 To num_var_var
                If UCase(vareditorinfo(si).filePath).Replace("/", "\") = UCase(var_path_var(ir) & "\" & var_name_var(ir)).Replace("/", "\") Then
                    projectUpdated = True
                    var_edited_date_var(ir) = Date.Now
                    SaveProjectDisplayStatus()
                    SetUpProjectViewNodes()
                End If
            Next
        End If
        ' Add new file to project
        If saveAsFlag Then
            ' After a Save As the user is offered to add the file to the project; an empty project
            ' name is shown as "New".
            tmpProjectName = projectName
            If tmpProjectName = "" Then
                tmpProjectName = "New"
            End If
            ans = MessageBox.Show("Add file to project '" & tmpProjectName & "'? ", "Save Variable", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If ans = DialogResult.Yes Then
                fullpath = vareditorinfo(si).filePath
                ir = fullpath.LastIndexOfAny("\/".ToCharArray()) + 2
                varFileName = Mid(fullpath, ir, Len(fullpath) - ir + 1)
                ' The folder is the text before the last separator: for C:\a\x.hp, ir is 6 and
                ' Mid(fullpath, 1, 4) gives C:\a.
                varFolder = Mid(fullpath, 1, ir - 2)
                Add_Var(varFolder, varFileName)
            End If
        End If

        ' The wait cursor set before writing is reset here.
        hp4xdev2frm.Cursor = Cursors.Default
        Exit Function
    End Function


    ''' <summary>
    ''' ii indexes vareditorinfo and si indexes the tab pages; they differ in Close_All_Vars, where
    ''' closed pages shift the later ones down. disposed tells the caller whether the tab really
    ''' closed.
    ''' </summary>
    Public Sub Close_One_Var(ByVal ii As Integer, ByVal si As Integer)
        'Close a variable file from an individual editor
        Dim msg As String
        Dim ans As DialogResult
        Dim ir As Integer
        Dim rtb As RichTextBox
        Dim lb As Label
        Dim pb As PictureBox
        Dim ct As Control

        msg = ""
        ' A tab marked keepOpenUntilClosedByCloseVar survives, with disposed False.
        If vareditorinfo(ii).keepOpenUntilClosedByCloseVar Then
            vareditorinfo(ii).disposed = False
            Exit Sub
        End If

        ' The prompt about unsaved edits is skipped for grob tabs and when exitCloseVar is set.
        If Not vareditorinfo(ii).isGrob And Not exitCloseVar Then
            ans = DialogResult.Yes
            If vareditorinfo(ii).updated Then
                msg = vareditorinfo(ii).filePath
                If msg = "" Then
                    msg = "Variable"
                End If
                ans = MessageBox.Show(msg & " has been edited." & vbCrLf & _
                                      "OK to close variable?", "Close Var", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            End If
            If ans = DialogResult.No Then
                vareditorinfo(ii).disposed = False
                Exit Sub
            End If
        End If
        If vareditorinfo(ii).isGrob = False Then
            ' Text tab: the context menu, the RichTextBox and the page are disposed.
            rtb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
            rtb.ContextMenu.Dispose()
            rtb.Dispose()
            hp4xdev2frm.tabVarEditor.TabPages(si).Dispose()
        Else
            ' Disposing a control removes it from Controls, so item 0 is always the next one; the
            ' loop count is fixed when the loop starts.
            If hp4xdev2frm.tabVarEditor.TabPages(si).Text = "Project Grobs" Then
                For ir = 1 To hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Count
                    ct = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
                    ct.Dispose()
                Next
                hp4xdev2frm.tabVarEditor.TabPages(si).Dispose()
            Else
                ' Other grob tabs hold a PictureBox first and a Label second.
                pb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0)
                lb = hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(1)
                pb.ContextMenu.Dispose()
                pb.Dispose()
                lb.Dispose()
                hp4xdev2frm.tabVarEditor.TabPages(si).Dispose()

            End If
        End If
        vareditorinfo(ii).disposed = True
    End Sub
    ''' <summary>
    ''' With sflag False the selected tab is closed, and its keepOpenUntilClosedByCloseVar flag is
    ''' cleared first so it can close; with sflag True the tab at indx is closed.
    ''' </summary>
    Public Sub Close_Var(ByVal sflag As Boolean, ByVal indx As Integer)
        Dim si As Integer
        Dim ir As Integer

        ' if sflag is False then close the selected variable
        If Not sflag Then
            si = hp4xdev2frm.tabVarEditor.SelectedIndex
            If si <> -1 Then vareditorinfo(si).keepOpenUntilClosedByCloseVar = False
        Else
            si = indx
        End If
        If si = -1 Then
            Exit Sub
        End If
        Close_One_Var(si, si)
        ' If the user declined or the tab was kept open, nothing shifts.
        If Not vareditorinfo(si).disposed Then
            Exit Sub
        End If

        ' Later entries move down one place to match the pages: closing tab 1 of 4 copies 2 to 1
        ' and 3 to 2, leaving 3 open.
        If si <> gvarEditorPage - 1 Then
            For ir = si To gvarEditorPage - 2
                vareditorinfo(ir) = vareditorinfo(ir + 1)
            Next
        End If
        gvarEditorPage = gvarEditorPage - 1
        ' Find restarts from the first tab after any close.
        gFindSi = -1
        gFindNew = True
        ' The last changed editor shifts with the later tabs, and Undo has none once it is closed.
        If gLastChangedEditorSi = si Then gLastChangedEditorSi = -1
        If gLastChangedEditorSi > si Then gLastChangedEditorSi = gLastChangedEditorSi - 1
        ' With no tabs left the upper bound is -1, which gives an empty array.
        ReDim Preserve vareditorinfo(gvarEditorPage - 1)

        If gvarEditorPage <> 0 Then
            ' Focus goes to the first control of whichever tab is now selected.
            si = hp4xdev2frm.tabVarEditor.SelectedIndex
            If si <> -1 Then
                hp4xdev2frm.tabVarEditor.TabPages(si).Controls.Item(0).Focus()
            End If
        End If
    End Sub
    Public Sub Close_All_Vars()
        Dim ir As Integer
        Dim dq As Integer
        Dim dv As Integer

        If gvarEditorPage = 0 Then
            Exit Sub
        End If
        ' dq is the page index of the next tab to close: kept tabs stay in front, so with tabs A,
        ' B, C where A is kept, B closes at page 1 and C then moves to page 1.
        dq = 0
        For ir = 0 To gvarEditorPage - 1
            Close_One_Var(ir, dq)
            If vareditorinfo(ir).disposed = False Then
                dq = dq + 1
            End If
        Next

        'Compress array for only open variables
        dv = 0
        ' Only entries still open are kept, in order, so they stay aligned with the remaining
        ' pages.
        For ir = 0 To gvarEditorPage - 1
            If vareditorinfo(ir).disposed = False Then
                vareditorinfo(dv) = vareditorinfo(ir)
                dv = dv + 1
            End If
        Next
        gvarEditorPage = dv
        gFindSi = -1
        gFindNew = True
        ' Every index-based state is reset.
        gLastChangedEditorSi = -1
        ReDim Preserve vareditorinfo(gvarEditorPage - 1)
    End Sub
    Public Sub CloseAllPrjVars(ByVal cflag As Boolean)
        'Check any open project variables and close those that are not edited, or all of them when the full project is closed
        'cflag: true if the entire project is closed
        Dim ii As Integer
        Dim jj As Integer

        If gvarEditorPage = 0 Then
            Exit Sub
        End If
        ' The "Project Grobs" tab is closed first; Exit For is needed because closing shifts the
        ' indices.
        For ii = 0 To gvarEditorPage - 1
            If hp4xdev2frm.tabVarEditor.TabPages(ii).Text = "Project Grobs" Then
                Close_Var(True, ii)
                Exit For
            End If
        Next
        If gvarEditorPage = 0 Then
            Exit Sub
        End If

        If num_var_var <> 0 Then
            For ii = 1 To num_var_var
                For jj = 0 To gvarEditorPage - 1
                    If UCase(vareditorinfo(jj).filePath).Replace("/", "\") = UCase(var_path_var(ii) & "\" & var_name_var(ii)).Replace("/", "\") Then
                        ' The entry is kept only when it has been edited and the whole project is
                        ' not closing.
                        If Not (vareditorinfo(jj).updated = False Or cflag) Then
                            Exit For
                        End If
                        ' Close_Var shifts the entries, so the inner loop stops at once and the
                        ' next project entry searches again.
                        Close_Var(True, jj)
                        Exit For
                    End If
                Next
                ' Stop once no tabs are left.
                If gvarEditorPage = 0 Then
                    Exit For
                End If
            Next
        End If
        If gvarEditorPage = 0 Then
            Exit Sub
        End If

        ' Same pass for project grobs.
        If num_var_grob <> 0 Then
            For ii = 1 To num_var_grob
                For jj = 0 To gvarEditorPage - 1
                    If UCase(vareditorinfo(jj).filePath).Replace("/", "\") = UCase(var_path_grob(ii) & "\" & var_name_grob(ii)).Replace("/", "\") Then
                        If Not (vareditorinfo(jj).updated = False Or cflag) Then
                            Exit For
                        End If
                        Close_Var(True, jj)
                        Exit For
                    End If
                Next
                If gvarEditorPage = 0 Then
                    Exit For
                End If
            Next
        End If
        If gvarEditorPage = 0 Then
            Exit Sub
        End If

        ' Same pass for the grob support files, counted by num_var_grob_ref.
        If num_var_grob_ref <> 0 Then
            For ii = 1 To num_var_grob_ref
                For jj = 0 To gvarEditorPage - 1
                    If UCase(vareditorinfo(jj).filePath).Replace("/", "\") = UCase(var_path_grob_support(ii) & "\" & var_name_grob_support(ii)).Replace("/", "\") Then
                        If Not (vareditorinfo(jj).updated = False Or cflag) Then
                            Exit For
                        End If
                        Close_Var(True, jj)
                        Exit For
                    End If
                Next
                If gvarEditorPage = 0 Then
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each edited tab is selected because Save_Var works on the selected tab. The result is False
    ''' if any save returned False, and the rest are still tried.
    ''' </summary>
    Public Function Save_All_Vars() As Boolean
        Dim ir As Integer
        Dim jrv As Boolean

        jrv = True
        If gvarEditorPage <> 0 Then
            For ir = 0 To gvarEditorPage - 1
                If vareditorinfo(ir).updated Then
                    hp4xdev2frm.tabVarEditor.SelectedIndex = ir
                    If Not Save_Var(False) Then
                        jrv = False
                    End If
                End If
            Next
        End If
        Save_All_Vars = jrv
    End Function

    ''' <summary>
    ''' Returns 1 for the current variable, 2 for opened variables and 3 otherwise, the same numbers
    ''' used for the gFindScope cases in findText.
    ''' </summary>
    Public Function Check_Find_Radio_Buttons()
        If hp4xdev2Findfrm.radioButtonCurrentVar.Checked Then
            Return 1
        ElseIf hp4xdev2Findfrm.radioButtonOpenedVars.Checked Then
            Return 2
        Else
            Return 3
        End If
    End Function
    Public Sub findText()
        Dim showMsg As Boolean
        Dim ir As Integer
        Dim rtb As RichTextBox
        Dim foundText As Boolean

        foundText = True
        ' An empty search text does nothing.
        If hp4xdev2Findfrm.txtBoxFindText.Text = "" Then
            Exit Sub
        End If

        ' Scope 3 does nothing here.
        Select Case gFindScope
            Case 3
                ' project variables
                Exit Select
            Case 2
                ' opened variables
                If gvarEditorPage <> 0 Then
                    ' gFindNew False means a search is already running, so it continues in the
                    ' current tab.
                    If gFindNew = False Then
                        GoTo FindNext
                    End If
                    showMsg = True
                    ' Moves gFindSi to the next text tab; if none is left it resets to -1 and
                    ' reports that all tabs were searched.
                    For ir = gFindSi + 1 To gvarEditorPage - 1
                        If Not vareditorinfo(ir).isGrob Then
                            gFindSi = ir
                            showMsg = False
                            Exit For
                        End If
                    Next
                    If showMsg Then
                        gFindSi = -1
                        MsgBox("Find reached the starting point of the search of all variables!", MsgBoxStyle.Exclamation, "Find")
                        Exit Sub
                    End If
                    hp4xdev2frm.tabVarEditor.SelectedIndex = gFindSi
                    rtb = hp4xdev2frm.tabVarEditor.TabPages(gFindSi).Controls.Item(0)
                    rtb.Focus()
FindNext:
                    ' Search_Current_Var is called until it returns False.
                    While foundText
                        foundText = Search_Current_Var(hp4xdev2Findfrm.txtBoxFindText.Text)
                    End While
                    ' When gFindEnd is set, the next call starts in the following tab.
                    If gFindEnd Then
                        gFindNew = True
                    End If
                End If
            Case 1
                ' current variable
                While foundText
                    foundText = Search_Current_Var(hp4xdev2Findfrm.txtBoxFindText.Text)
                End While
        End Select
    End Sub

End Module
