' Holds the per-page editor record and the routines that save and restore application settings,
' fill the download list view, copy calculator variables to disk and decide whether a project
' needs downloading. SaveApplicationInfo and GetApplicationInfo share the sequential layout of
' hp4xdev2.ini and hp4xcmdlst, so a field added to one must be added to the other at the same
' position. The vareditorinfo array is shared throughout and is indexed in step with the editor's
' tab pages. gvarEditorPage gives how many entries are live. LastSaveHp4xdev2 is the exit path: it
' checks calculator files, saves variables and the project, then writes settings.
Option Strict Off
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Module modMain
    
    ''' <summary>
    ''' One entry per open editor page; vareditorinfo(i) describes tab page i, and the loops here
    ''' only read the first gvarEditorPage entries.
    ''' </summary>
    Public Structure hp4xdev2vareditorinfo
        ''' <summary>
        ''' Set when the page has unsaved edits and cleared when the page is made read-only;
        ''' together with fromCalc it decides what the calculator download view lists and whether
        ''' exit shows a warning.
        ''' </summary>
        Dim updated As Boolean
        Dim searchIndx As Integer
        Dim filePath As String
        ''' <summary>
        ''' Marks a page whose content came from the calculator; it picks the read-only tab icon
        ''' and, combined with updated, feeds CheckChangedCalFiles and the calculator view.
        ''' </summary>
        Dim fromCalc As Boolean
        Dim isModified As Boolean
        Dim isGrob As Boolean       'true if it contains grob design, false it contains var, grob source or other text file 
        Dim isReadOnly As Boolean
        Dim continuousCheck As Integer
        Dim isCorrect As Boolean
        Dim lastAccessed As Integer
        Dim disposed As Boolean
        ''' <summary>
        ''' Stored per page in hp4xdev2.ini and put back onto the page after it is reopened at
        ''' startup.
        ''' </summary>
        Dim keepOpenUntilClosedByCloseVar As Boolean
        Dim charCnt As Integer
    End Structure

    ''' <summary>
    ''' Fallback window width used when hp4xdev2.ini cannot be read.
    ''' </summary>
    Public Const HP4XDEV2DEFAULTWIDTH As Integer = 758


    ''' <summary>
    ''' Refills the shared list view according to viewMode: the files of the selected tree folder,
    ''' its .hp2 projects, or the edited pages fetched from the calculator; any other mode leaves
    ''' the list cleared.
    ''' </summary>
    Public Sub Display_File_Or_Project_View(ByVal selNode As TreeNode)
        Dim displayInfo As Boolean = True
        Dim newItem As ListViewItem
        Dim fileFolders() As String
        Dim aFile, toDisplay, outPut As String
        Dim indx, slashIndx As Integer
        Dim varIndx As Integer
        Dim updated_var_cnt As Boolean

        hp4xdev2frm.listViewHP4XDEV2.Enabled = True
        hp4xdev2frm.listViewHP4XDEV2.Visible = True
        hp4xdev2frm.listViewHP4XDEV2.Clear()

        hp4xdev2frm.Cursor = Cursors.WaitCursor

        hp4xdev2frm.listViewHP4XDEV2.BeginUpdate()

        Try
            Select Case viewMode
                Case DOWNLOAD_FILE_VIEW
                    ' FullPath joins node texts with the tree's PathSeparator, a backslash by
                    ' default, so a root whose text already ends in a separator gives a doubled
                    ' one; "C:\" and "x" give "C:\\x", which the replacements turn back into
                    ' "C:\x".
                    fileFolders = System.IO.Directory.GetFiles(selNode.FullPath.Replace("\\", "\").Replace("/\", "/"))
                Case DOWNLOAD_PROJECT_VIEW
                    fileFolders = System.IO.Directory.GetFiles(selNode.FullPath.Replace("\\", "\").Replace("/\", "/"), "*.hp2")
            End Select
        Catch

            ' A missing or unreadable folder leaves the list empty instead of raising; fileFolders
            ' is then not touched because displayInfo is false.
            displayInfo = False

        End Try

        Select Case viewMode
            Case DOWNLOAD_FILE_VIEW, DOWNLOAD_PROJECT_VIEW
                If displayInfo Then

                    If fileFolders.Length <> 0 Then
                        For Each aFile In fileFolders
                            ' LastIndexOfAny is zero-based and Mid is one-based, so adding 2
                            ' starts just after the separator; for "C:\x\abc.hp2" the last
                            ' separator is at 4, indx is 6 and Mid returns the 7 characters
                            ' "abc.hp2".
                            indx = aFile.LastIndexOfAny("\/".ToCharArray()) + 2
                            toDisplay = Mid(aFile, indx, Len(aFile) - indx + 1)
                            newItem = New ListViewItem()
                            newItem.Text = toDisplay
                            Select Case viewMode

                                Case DOWNLOAD_FILE_VIEW
                                    newItem.ImageIndex = 3
                                Case DOWNLOAD_PROJECT_VIEW
                                    ' Opens and parses each project file, so a folder with many
                                    ' .hp2 files costs one read per file; icon 14 marks projects
                                    ' with variables newer than their recorded update time.
                                    If CheckIfNeedToDownloadProject(aFile) Then
                                        newItem.ImageIndex = 14
                                    Else
                                        newItem.ImageIndex = 8
                                    End If
                            End Select
                            hp4xdev2frm.listViewHP4XDEV2.Items.Add(newItem)
                        Next
                    End If

                End If
            ' Only pages that both came from the calculator and have been edited are listed, with
            ' the folder part removed from their path.
            Case DOWNLOAD_FILE_FROM_CALC_VIEW
                If gvarEditorPage <> 0 Then
                    updated_var_cnt = False
                    For varIndx = 0 To gvarEditorPage - 1
                        If vareditorinfo(varIndx).fromCalc And _
                            vareditorinfo(varIndx).updated Then
                            newItem = New ListViewItem()
                            aFile = vareditorinfo(varIndx).filePath
                            slashIndx = aFile.LastIndexOfAny("\/".ToCharArray()) + 2
                            outPut = Mid(aFile, slashIndx, Len(aFile) - slashIndx + 1)

                            'HP4xdev2 save variables fetched from calculator
                            'with or without .txt extensions.  Current code
                            'tries to sort variables with or without .txt
                            'extensions.  Current version of hp4xdev2 does not
                            'differentiate variables with or without .txt extensions
                            'hp4xdev2 and the calculator share variable file space.
                            'here we delete the .txt or if there is a .hp.txt
                            'we delete .txt leaving behind .hp for hp4xdev2 to distinguish
                            'as is the case in hp4xdev2 own variables. To hp4xdev2 the above
                            'variables both without .txt and with .hp.txt extensions will show
                            'up as .hp variables while those with no extensions or .txt extensions
                            'will show up as user variables.

                            If Len(outPut) >= 3 Then
                                ' The ".hp" check comes before ".txt". "PROG.hp" shows as "PROG"
                                ' and "NOTE.txt" as "NOTE". "X.hp.txt" shows as "X.hp" because
                                ' only the final ".txt" is dropped. Names shorter than three
                                ' characters pass unchanged.
                                If StrComp(Mid(outPut, Len(outPut) - 2, 3), ".hp") = 0 Then
                                    outPut = Mid(outPut, 1, Len(outPut) - 3)
                                Else
                                    If Len(outPut) >= 4 Then
                                        If StrComp(Mid(outPut, Len(outPut) - 3, 4), ".txt") = 0 Then
                                            outPut = Mid(outPut, 1, Len(outPut) - 4)
                                        End If
                                    End If
                                End If
                            End If

                            updated_var_cnt = True
                            newItem.Text = outPut
                            newItem.ImageIndex = 9
                            hp4xdev2frm.listViewHP4XDEV2.Items.Add(newItem)
                        End If
                    Next
                End If
        End Select
        hp4xdev2frm.Cursor = Cursors.Default
        hp4xdev2frm.listViewHP4XDEV2.EndUpdate()
        ' In the calculator view an empty result, including the case of no open pages, hides the
        ' list and shows the message label instead; the other branch reverses that so the list
        ' reappears on the next refresh.
        If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
            If Not updated_var_cnt Then
                hp4xdev2frm.listViewHP4XDEV2.Enabled = False
                hp4xdev2frm.listViewHP4XDEV2.Visible = False
                hp4xdev2frm.lblListView.Text = "There is no modified file uploaded from the calculator."
                hp4xdev2frm.lblListView.Enabled = True
                hp4xdev2frm.lblListView.Visible = True
            Else
                hp4xdev2frm.lblListView.Text = ""
                hp4xdev2frm.lblListView.Enabled = False
                hp4xdev2frm.lblListView.Visible = False
                hp4xdev2frm.listViewHP4XDEV2.Enabled = True
                hp4xdev2frm.listViewHP4XDEV2.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a variable file fetched from the calculator into folder toPath under its stripped
    ''' name, reading and writing it as plain text through a hidden RichTextBox.
    ''' </summary>
    Public Sub Save_Var_From_Calc(ByVal sourceFilePath As String, ByVal toPath As String)
        Dim aRichTxtBx As New RichTextBox
        Dim varStream As FileStream
        Dim outPut, fileExist As String
        Dim slashIndx As Integer
        Dim response As DialogResult

        ' Same filename extraction as the list view, so the saved name matches the name the user
        ' saw there.
        slashIndx = sourceFilePath.LastIndexOfAny("\/".ToCharArray()) + 2

        outPut = Mid(sourceFilePath, slashIndx, Len(sourceFilePath) - slashIndx + 1)

        'HP4xdev2 save variables fetched from calculator
        'with or without .txt extensions.  Current code
        'tries to sort variables with or without .txt
        'extensions.  Current version of hp4xdev2 does not
        'differentiate variables with or without .txt extensions
        'hp4xdev2 and the calculator share variable file space.
        'here we delete the .txt or if there is a .hp.txt
        'we delete .txt leaving behind .hp for hp4xdev2 to distinguish
        'as is the case in hp4xdev2 own variables. To hp4xdev2 the above
        'variables both without .txt and with .hp.txt extensions will show
        'up as .hp variables while those with no extensions or .txt extensions
        'will show up as user variables.

        If Len(outPut) >= 3 Then
            ' Mirrors the suffix stripping in Display_File_Or_Project_View; the two must stay
            ' identical for the listed name and the saved file to agree.
            If StrComp(Mid(outPut, Len(outPut) - 2, 3), ".hp") = 0 Then
                outPut = Mid(outPut, 1, Len(outPut) - 3)
            Else
                If Len(outPut) >= 4 Then
                    If StrComp(Mid(outPut, Len(outPut) - 3, 4), ".txt") = 0 Then
                        outPut = Mid(outPut, 1, Len(outPut) - 4)
                    End If
                End If
            End If
        End If

        Try
            ' A read error ends the routine after a message, before anything is written at the
            ' destination.
            varStream = New FileStream(sourceFilePath, FileMode.Open)
            aRichTxtBx.LoadFile(varStream, RichTextBoxStreamType.PlainText)
            varStream.Close()
        Catch ex As Exception
            MessageBox.Show("Error opening HP calculator variable!", "Upload Variable", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Plain concatenation, so toPath has to end with a separator; toPath is passed by value,
        ' so the caller's string is not changed.
        toPath = toPath + outPut
        ' Dir returns an empty string when no file matches, so any other result means the target
        ' exists and the user is asked before it is overwritten.
        fileExist = VB.Dir(toPath)
        If StrComp(fileExist, "") <> 0 Then
            response = MessageBox.Show(toPath + " already exists!" + Chr(13) + Chr(10) + _
                                             "OK to replace file?", "Save File", _
                                                    MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Question, _
                                                    MessageBoxDefaultButton.Button1)
            If response = DialogResult.No Then
                Exit Sub
            End If
        End If
        aRichTxtBx.SaveFile(toPath, RichTextBoxStreamType.PlainText)
        aRichTxtBx.Dispose()

    End Sub

    ''' <summary>
    ''' Hides (hflag True) or shows the special character bar and moves the editor tabs into or out
    ''' of the 72 pixels it takes up, from top 128 to 56 and back.
    ''' </summary>
    Public Sub Show_Special_Char_Bar(ByVal hflag As Boolean)

        If hflag Then

            hp4xdev2frm.groupBoxSpecialCharacters.Enabled = False
            hp4xdev2frm.groupBoxSpecialCharacters.Visible = False
            hp4xdev2frm.tabVarEditor.Top = 56
            hp4xdev2frm.tabVarEditor.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            ' Height changes relative to its current value, so hide and show calls have to
            ' alternate; two hides in a row would grow the tab control by 144 pixels.
            hp4xdev2frm.tabVarEditor.Height = hp4xdev2frm.tabVarEditor.Height + 72
            hp4xdev2frm.pictBoxShowSCBar.Visible = True
            hp4xdev2frm.pictBoxShowSCBar.Enabled = True

        Else    'false


            hp4xdev2frm.pictBoxShowSCBar.Visible = False
            hp4xdev2frm.pictBoxShowSCBar.Enabled = False

            hp4xdev2frm.groupBoxSpecialCharacters.Enabled = True
            hp4xdev2frm.groupBoxSpecialCharacters.Visible = True
            hp4xdev2frm.tabVarEditor.Top = 128
            hp4xdev2frm.tabVarEditor.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            hp4xdev2frm.tabVarEditor.Height = hp4xdev2frm.tabVarEditor.Height - 72

        End If
    End Sub

    ''' <summary>
    ''' Makes the selected editor page read-only, asking first only when it holds unsaved edits.
    ''' </summary>
    Public Sub Set_File_Read_Only()
        Dim indx As Integer
        Dim response As DialogResult

        indx = hp4xdev2frm.tabVarEditor.SelectedIndex

        If indx <> -1 Then
            ' Tabs whose caption begins with "Variable" are left unchanged; the tab index is used
            ' directly as the vareditorinfo index.
            If StrComp(Mid(hp4xdev2frm.tabVarEditor.TabPages.Item(indx).Text, 1, 8), "Variable") <> 0 Then
                If Not vareditorinfo(indx).isReadOnly Then
                    ' Defaulting to Yes lets an unedited page switch without a prompt.
                    response = System.Windows.Forms.DialogResult.Yes
                    If vareditorinfo(indx).updated Then
                        response = MessageBox.Show("Variable has been edited." & Chr(13) & Chr(10) & _
                                                                        "OK to set to read only?", _
                                                                                   "Set Access To Ready Only", _
                                                                                    MessageBoxButtons.YesNo, _
                                                                                    MessageBoxIcon.Question, _
                                                                                    MessageBoxDefaultButton.Button1)
                    End If
                    If response = System.Windows.Forms.DialogResult.Yes Then
                        vareditorinfo(indx).isReadOnly = True
                        ' Clearing updated means the page no longer counts as edited for
                        ' CheckChangedCalFiles or the calculator download view.
                        vareditorinfo(indx).updated = False
                        If Not vareditorinfo(indx).fromCalc Then
                            ' Icon 2 marks a read-only local page, icon 5 a read-only page from
                            ' the calculator.
                            hp4xdev2frm.tabVarEditor.TabPages.Item(indx).ImageIndex = 2
                        Else
                            hp4xdev2frm.tabVarEditor.TabPages.Item(indx).ImageIndex = 5
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the exit sequence and returns False when the user cancels or a save fails; in that case
    ''' nothing is closed and settings are not written.
    ''' </summary>
    Public Function LastSaveHp4xdev2() As Boolean
        Dim res As Boolean
        Dim resp As DialogResult

        res = True
        ' Only a warning: choosing OK goes on with the saves below, while Cancel jumps straight to
        ' the result.
        If CheckChangedCalFiles() Then
            resp = MessageBox.Show("There may be file(s) from calculator updated!" & Chr(13) + Chr(10) + _
                                    "OK to exit hp4xdev2?", "Exit hp4xdev2", _
                                        MessageBoxButtons.OKCancel, _
                                        MessageBoxIcon.Question, _
                                        MessageBoxDefaultButton.Button1)
            If resp = DialogResult.Cancel Then
                res = False
                GoTo end_function
            End If
        End If

        ' The project is saved only after all variables saved, and only when projectUpdated is
        ' set.
        If Not Save_All_Vars() Then
            res = False
        Else
            If projectUpdated Then
                If Not SaveProject(False) Then
                    res = False
                End If
            End If
        End If

        If res Then
            ' Closing pages and writing settings happen only once every save has succeeded.
            exitCloseVar = True
            CloseAllPrjVars(True)
            SaveApplicationInfo()
        End If

end_function:

        LastSaveHp4xdev2 = res
    End Function

    ''' <summary>
    ''' Returns True as soon as any live page is both from the calculator and edited; with no pages
    ''' it returns False.
    ''' </summary>
    Public Function CheckChangedCalFiles() As Boolean
        Dim found As Boolean
        Dim indx As Integer

        found = False
        If gvarEditorPage <> 0 Then
            For indx = 0 To gvarEditorPage - 1
                If vareditorinfo(indx).fromCalc And vareditorinfo(indx).updated Then
                    found = True
                    Exit For
                End If
            Next
        End If
        CheckChangedCalFiles = found
    End Function

    ''' <summary>
    ''' Writes hp4xdev2.ini field for field in the order GetApplicationInfo reads it, with the use
    ''' count one higher, the work space colours in hp4xdev2.pxc and the command list in hp4xcmdlst.
    ''' </summary>
    Public Sub SaveApplicationInfo()
        Dim indx As Integer
        Dim ix, iy As Integer
        Dim x0, y0, x1, y1 As Integer

        Try
            ' Write separates values with commas and quotes strings, so Input in
            ' GetApplicationInfo can read them back field by field.
            FileOpen(2, gCurDir + "\hp4xdev2.ini", OpenMode.Output)
            Write(2, gvarEditorPage)
            ' Six values per open page; the leading True is read back as the save-state flag, and
            ' viewMode and sendOnlyUpdatedVars are repeated in every record.
            For indx = 0 To gvarEditorPage - 1
                Write(2, True)
                Write(2, vareditorinfo(indx).filePath)
                Write(2, viewMode)
                Write(2, sendOnlyUpdatedVars)
                Write(2, vareditorinfo(indx).isReadOnly)
                Write(2, vareditorinfo(indx).keepOpenUntilClosedByCloseVar)
            Next

            Write(2, previewSize)
            Write(2, projectPath)
            Write(2, numTimesUsed + 1)

            ' The whole work space is written, whatever region is selected, and the selection is
            ' put back afterwards.
            x0 = pickx0 : y0 = picky0 : x1 = pickx1 : y1 = picky1
            pickx0 = 1 : picky0 = 1 : pickx1 = GRID_X_CELL : picky1 = GRID_Y_CELL
            Write(2, GetGrobStr())
            pickx0 = x0 : picky0 = y0 : pickx1 = x1 : picky1 = y1
            FileOpen(1, gCurDir + "\hp4xdev2.pxc", OpenMode.Output)
            ' Cells are written x outer, y inner, four bytes each in A, R, G, B order, for
            ' GRID_X_CELL times GRID_Y_CELL cells.
            For ix = 1 To GRID_X_CELL
                For iy = 1 To GRID_Y_CELL
                    Write(1, grob_colors(ix, iy).A) : Write(1, grob_colors(ix, iy).R) : Write(1, grob_colors(ix, iy).G) : Write(1, grob_colors(ix, iy).B)
                Next
            Next

            ' The recent project list is one-based, matching the ReDim and loops in
            ' GetApplicationInfo.
            Write(2, gNumRecentProjects)
            For indx = 1 To gNumRecentProjects
                Write(2, gRecentProjects(indx))
            Next

            Write(2, hp4xdev2frm.Left)
            Write(2, hp4xdev2frm.Top)
            Write(2, hp4xdev2frm.Width)
            Write(2, hp4xdev2frm.Height)

            Write(2, varEditorFont.Name)
            ' Style is stored as its integer flags, which GetApplicationInfo decodes bit by bit.
            Write(2, CInt(varEditorFont.Size))
            Write(2, CInt(varEditorFont.Style))

            Write(2, varEditorColor.A)
            Write(2, varEditorColor.R)
            Write(2, varEditorColor.G)
            Write(2, varEditorColor.B)
        Catch
            ' A failure stops the remaining writes for this file and leaves it truncated, so the
            ' Catch in GetApplicationInfo applies its defaults on the next start.
            MsgBox("Error saving hp4xdev2 settings!", MsgBoxStyle.Exclamation, "Exit hp4xdev2")
        Finally
            ' Both file numbers are closed here so that a failure while writing one still releases
            ' the other.
            FileClose(1, 2)
        End Try

        ' The command list is written in its own Try, so a failure in the settings file still lets
        ' it be saved.
        Try
            FileOpen(2, gCurDir + "\hp4xcmdlst", OpenMode.Output)
            Write(2, numCmdFuncNames)
            For indx = 0 To numCmdFuncNames - 1
                Write(2, hp4xcmdlst(indx))
            Next
        Catch
            MsgBox("Error saving command list!", MsgBoxStyle.Exclamation, "Exit hp4xdev2")
        Finally
            FileClose(2)
        End Try

    End Sub

    ''' <summary>
    ''' Restores what SaveApplicationInfo wrote: saved pages, preview size, work space, recent
    ''' projects menu, window bounds, editor font and colour, then the last project. The command
    ''' list is loaded separately, with a built-in fallback.
    ''' </summary>
    Public Sub GetApplicationInfo()
        Dim indx As Integer
        Dim aVarFile As String
        Dim prjPath As String
        Dim pathStr As String
        Dim aRecentProj As String
        Dim recentMenuItem As MenuItem
        Dim newMenuItem As MenuItem
        Dim newMenuItemTitle As String
        Dim fntSize As Integer
        Dim fntName As String
        Dim fntStyle As Byte
        Dim testBit As Integer
        Dim useFontStyle As FontStyle
        Dim R As Byte
        Dim G As Byte
        Dim B As Byte
        Dim A As Byte
        Dim indx1 As Integer
        Dim keepOpenUntilClosedFlag As Boolean
        Dim sendUpdVarsFlag As Boolean
        Dim readOnlyFlag As Boolean
        Dim windSaveState As Boolean
        Dim viewSaveMode As Integer

        Try
            FileOpen(2, gCurDir + "\hp4xdev2.ini", OpenMode.Input)
            Input(2, indx1)
            ' Every record is read even when its path is empty, keeping the file position aligned
            ' for the fields that follow.
            If indx1 <> 0 Then

                For indx = 0 To indx1 - 1
                    Input(2, windSaveState)    '   =false don't save state; <>false save state
                    Input(2, aVarFile)      'file path
                    Input(2, viewSaveMode)  'file view mode
                    Input(2, sendUpdVarsFlag) 'send only updated variables to hp
                    Input(2, readOnlyFlag) 'read only
                    Input(2, keepOpenUntilClosedFlag)  'keep open
                    If StrComp(aVarFile, "") <> 0 Then  'only open file if it exists at startup
                        Open_Var(aVarFile)              'open the file in the var editor
                        If readOnlyFlag Then            'if "was read only then"
                            ' Relies on Open_Var having added the new page as the last one, so
                            ' gvarEditorPage - 1 is its index.
                            hp4xdev2frm.tabVarEditor.SelectedIndex = gvarEditorPage - 1   'select the file tab in editor
                            Set_File_Read_Only()        'then set the file access to read only
                        End If
                        vareditorinfo(gvarEditorPage - 1).keepOpenUntilClosedByCloseVar = keepOpenUntilClosedFlag
                    End If
                Next
            End If

            Input(2, previewSize)   'preview button state  small or large

            ' The stored size is inverted before Change_Preview_Size is called; any value other
            ' than the small size becomes the small size.
            If previewSize = GROB_PREVIEW_SIZE_SMALL Then
                previewSize = GROB_PREVIEW_SIZE_LARGE
            Else
                previewSize = GROB_PREVIEW_SIZE_SMALL
            End If

            Change_Preview_Size()

            Input(2, prjPath)
            Input(2, numTimesUsed)

            Input(2, pathStr)
            Display_Grob_From_Str(pathStr, False, gCurDir + "\hp4xdev2")    'display grob if there is a grob to display
            ' Loading the work space from the file does not count as a change to it.
            grob_dirty = 0      'grob has not been changed i.e. is not dirty

            Input(2, gNumRecentProjects)
            ' ReDim sizes the array to 0..n and only 1..n is used, so entry 0 stays empty; a count
            ' of 0 gives a single unused slot.
            ReDim gRecentProjects(gNumRecentProjects)
            If gNumRecentProjects <> 0 Then
                recentMenuItem = hp4xdev2frm.menuItemRecentProjects
                For indx = 1 To gNumRecentProjects
                    Input(2, gRecentProjects(indx))
                Next
                For indx = 1 To gNumRecentProjects
                    aRecentProj = LTrim(Str(indx))
                    ' Each title starts with "&" and its number, e.g. "&2 C:\p\x.hp2", giving
                    ' keyboard access by digit.
                    newMenuItemTitle = "&" + aRecentProj + " " + gRecentProjects(indx)
                    newMenuItem = New MenuItem(newMenuItemTitle)
                    AddHandler newMenuItem.Click, AddressOf rpSubMenuItem_Click
                    recentMenuItem.MenuItems.Add(newMenuItem)
                Next
            End If

            ' Bounds are stored in the globals only; this routine does not move or resize the
            ' form.
            Input(2, ghp4xdev2frmPosX)
            Input(2, ghp4xdev2frmPosY)
            Input(2, ghp4xdev2frmWidth)
            Input(2, ghp4xdev2frmHeight)

            Input(2, fntName)
            Input(2, fntSize)
            Input(2, fntStyle)

            useFontStyle = FontStyle.Regular
            ' Bits match FontStyle's own values (1 Bold, 2 Italic, 4 Underline, 8 Strikeout) as
            ' written by CInt(Style), so a saved 5 yields Bold plus Underline; each flag is added
            ' at most once, so addition acts as a bitwise Or.
            testBit = fntStyle And 1
            If CType(testBit, Boolean) Then
                useFontStyle = useFontStyle + FontStyle.Bold
            End If
            testBit = fntStyle And 2
            If CType(testBit, Boolean) Then
                useFontStyle = useFontStyle + FontStyle.Italic
            End If
            testBit = fntStyle And 0
            If CType(testBit, Boolean) Then
                useFontStyle = useFontStyle + FontStyle.Regular
            End If
            testBit = fntStyle And 8
            If CType(testBit, Boolean) Then
                useFontStyle = useFontStyle + FontStyle.Strikeout
            End If
            testBit = fntStyle And 4
            If CType(testBit, Boolean) Then
                useFontStyle = useFontStyle + FontStyle.Underline
            End If

            varEditorFont = New Font(fntName, fntSize, useFontStyle)

            Input(2, A)
            Input(2, R)
            Input(2, G)
            Input(2, B)

            ' Bytes come back in the A, R, G, B order they were written.
            varEditorColor = Color.FromArgb(A, R, G, B)

            ' A saved project path reopens that project; otherwise the recent projects panel is
            ' shown when there are entries.
            If StrComp(prjPath, "") <> 0 Then
                OpenProjectFile(prjPath)
            Else
                'project path is ""
                If gNumRecentProjects <> 0 Then
                    SetUpRecentProjectsPanelView()
                End If
            End If

        Catch
            ' Any read error lands here; values already read and pages already reopened stay in
            ' place, while the editor colour and preview size keep whatever they held before.
            projectPath = ""
            projectName = ""
            numTimesUsed = 0
            gNumRecentProjects = 0
            ghp4xdev2frmPosX = 300
            ghp4xdev2frmPosY = 60
            ghp4xdev2frmWidth = HP4XDEV2DEFAULTWIDTH
            ghp4xdev2frmHeight = 780
            varEditorFont = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

        Finally
            FileClose(2)
        End Try


        Try
            FileOpen(2, gCurDir + "\hp4xcmdlst", OpenMode.Input)
            Input(2, numCmdFuncNames)
            ' A count of 0 gives ReDim hp4xcmdlst(-1), an empty array.
            ReDim hp4xcmdlst(numCmdFuncNames - 1)
            For indx = 0 To numCmdFuncNames - 1
                Input(2, hp4xcmdlst(indx))
            Next
            SortHP4xCmdLstInReverseOrder()
        Catch
            'internal file must be modified or missing
            ReDim hp4xcmdlst(hp4xcmdlst0.Length - 1)
            For indx = 0 To hp4xcmdlst0.Length - 1
                hp4xcmdlst(indx) = hp4xcmdlst0(indx)
            Next
            numCmdFuncNames = hp4xcmdlst0.Length
            SortHP4xCmdLstInReverseOrder()
        Finally
            FileClose(2)
        End Try

    End Sub


    ''' <summary>
    ''' Swaps its arguments before a case-insensitive comparison, giving descending order, e.g.
    ''' "sin", then "COS", then "abs".
    ''' </summary>
    Public Class myReverserClass
        Implements IComparer

        Function Compare(x As Object, y As Object) As Integer _
                        Implements System.Collections.IComparer.Compare
            Return New CaseInsensitiveComparer().Compare(y, x)
        End Function

    End Class 'myReverserClass

    Public Sub SortHP4xCmdLstInReverseOrder()

        ' Sorts in place with the comparer held in myComparer; both load paths in
        ' GetApplicationInfo call this after filling the list.
        Array.Sort(hp4xcmdlst, myComparer)

    End Sub

    ''' <summary>
    ''' Walks the folder tree down the path of the last project, selecting and expanding one node
    ''' per folder.
    ''' </summary>
    Public Sub SetUpProjectViewForLastProject(ByVal prjPath As String)
        Dim idx As Integer
        Dim pathStr As String
        Dim leftPath As String
        Dim rightPath As String
        Dim nodeCount As Integer
        Dim indx As Integer
        Dim aNode As TreeNode


        ' For "C:\a\b\p.hp2", idx is 2, leftPath is "C:\" (the root node text, separator included)
        ' and rightPath is "a\b\p.hp2".
        idx = prjPath.IndexOfAny("\/".ToCharArray())
        leftPath = Mid(prjPath, 1, idx + 1)
        rightPath = Mid(prjPath, Len(leftPath) + 1, Len(prjPath) - idx - 1)

        'don't be confused leftPath current contains the root node name!!
        'and the rightpath contains the rest of the path unprocessed!!!!

        nodeCount = hp4xdev2frm.treeViewHP4XDEV2.GetNodeCount(False)
        For indx = 0 To nodeCount - 1
            pathStr = hp4xdev2frm.treeViewHP4XDEV2.Nodes.Item(indx).Text
            If StrComp(pathStr, leftPath) = 0 Then
                hp4xdev2frm.treeViewHP4XDEV2.SelectedNode = hp4xdev2frm.treeViewHP4XDEV2.Nodes.Item(indx)
                hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.Expand()
                Exit For
            End If
        Next

        Dim okay As Boolean
        okay = True

        ' Each pass peels off one folder: "a\b\p.hp2" gives "a" with rest "b\p.hp2", then "b" with
        ' rest "p.hp2"; with no separator left the loop stops, so the file name itself is never
        ' selected.
        Do
            idx = rightPath.IndexOfAny("\/".ToCharArray())
            If idx = -1 Then
                okay = False
                'done no more "\ to process and if not found something is wrong
            Else

                aNode = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode   'get selected root node
                leftPath = Mid(rightPath, 1, idx)
                rightPath = Mid(rightPath, Len(leftPath) + 2, Len(rightPath) - idx)

                nodeCount = aNode.GetNodeCount(False)
                For indx = 0 To nodeCount - 1
                    pathStr = aNode.Nodes.Item(indx).Text
                    ' When a folder name is not found, the selection stays on the parent and the
                    ' next name is looked for under it.
                    If StrComp(pathStr, leftPath) = 0 Then
                        'found something!
                        hp4xdev2frm.treeViewHP4XDEV2.SelectedNode = aNode.Nodes.Item(indx)
                        leftPath = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/")
                        hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.Expand()
                        Exit For
                    End If
                Next
            End If

        Loop While okay

    End Sub

    ''' <summary>
    ''' Builds the calculator transfer header in hp_header0 from the translate, angle and fraction
    ''' mark settings.
    ''' </summary>
    Public Sub set_hp_header()
        Dim angleStr As String
        Dim fractionMarkStr As String

        ' 0, 1 and 2 give D, R and G; other values leave angleStr empty in the header.
        Select Case angle
            Case 0
                angleStr = "D"
            Case 1
                angleStr = "R"
            Case 2
                angleStr = "G"
        End Select

        Select Case fraction_mark
            Case 0

                fractionMarkStr = ","
            Case 1
                fractionMarkStr = "."
        End Select

        ' With translate 3, angle 1 and fraction_mark 1 the result is "%%HP: T(3)A(R)F(.);"
        ' followed by CR LF.
        hp_header0 = "%%HP: T(" & translate & ")A(" & angleStr & ")F(" & fractionMarkStr & ");" & Chr(13) & Chr(10)
    End Sub

    ''' <summary>
    ''' Switches between sending all variables and only updated ones, changing the icon and tooltip
    ''' to show the new state.
    ''' </summary>
    Public Sub SetSendVarToHPOption()

        If sendOnlyUpdatedVars Then
            sendOnlyUpdatedVars = False
            hp4xdev2frm.pictBoxSetSendVarOption.Image = hp4xdev2frm.imgLstSaveProject.Images.Item(3)
            hp4xdev2ToolTip.SetToolTip(hp4xdev2frm.pictBoxSetSendVarOption, "Send all variables to HP always")
        Else
            sendOnlyUpdatedVars = True
            hp4xdev2frm.pictBoxSetSendVarOption.Image = hp4xdev2frm.imgLstSaveProject.Images.Item(2)
            hp4xdev2ToolTip.SetToolTip(hp4xdev2frm.pictBoxSetSendVarOption, "Send only updated variables to HP")
        End If

    End Sub

    ''' <summary>
    ''' Returns True when a project file lists variables changed after its recorded update time;
    ''' .hpx files always return True.
    ''' </summary>
    Public Function CheckIfNeedToDownloadProject(ByVal prjFile As String) As Boolean
        Dim numFiles As Integer
        Dim indx As Integer
        Dim prjVarUpdTime As Date
        Dim numFilesCalc As Integer
        Dim indxCalc As Integer
        Dim aVarFile(0) As String
        Dim aVarFileT(0) As String
        Dim aVarFileTime(0) As Date
        Dim aVarFileCalc(0) As String
        Dim aVarFileCalcT(0) As String
        Dim aVarFileTimeCalc(0) As Date
        Dim needToDownload As Boolean

        needToDownload = False
        Try
            FileOpen(1, prjFile, OpenMode.Input)
            ' Jumping to the label from inside the Try still runs Finally, so file 1 is closed.
            If StrComp(Mid(prjFile, Len(prjFile) - 3, 4), ".hpx") = 0 Then
                needToDownload = True
                GoTo end_function
            End If
            ' The .hp2 file begins with the update time and a calculator count. Next comes the
            ' local file count, followed by triples of two strings and a time. The calculator list
            ' follows in the same form.
            Input(1, prjVarUpdTime)
            Input(1, numFilesCalc)
            Input(1, numFiles)
            If numFiles <> 0 Then
                ReDim aVarFile(numFiles)
                ReDim aVarFileT(numFiles)
                ReDim aVarFileTime(numFiles)

                For indx = 1 To numFiles
                    Input(1, aVarFile(indx))
                    Input(1, aVarFileT(indx))
                    Input(1, aVarFileTime(indx))
                    ' An update time of 1/1/1990 is treated as never updated, so any file then
                    ' counts as newer.
                    If aVarFileTime(indx).Ticks > prjVarUpdTime.Ticks Or prjVarUpdTime = #1/1/1990# Then
                        needToDownload = True
                        Exit For
                    End If
                Next
            End If
            ' The calculator list is read only when no local file has already forced a download.
            If Not needToDownload Then
                Input(1, numFiles)
                If numFiles <> 0 Then
                    ReDim aVarFileCalc(numFiles)
                    ReDim aVarFileCalcT(numFiles)
                    ReDim aVarFileTimeCalc(numFiles)
                    For indxCalc = 1 To numFiles
                        Input(1, aVarFileCalc(indxCalc))  'file path for hp4xdev2 to store on calculator
                        Input(1, aVarFileCalcT(indxCalc))  'file path for hp4xdev2 to store on calculator
                        Input(1, aVarFileTimeCalc(indxCalc))  'file updating time for hp4xdev2 to store on calculator
                        If aVarFileTimeCalc(indxCalc).Ticks > prjVarUpdTime.Ticks Or prjVarUpdTime = #1/1/1990# Then
                            needToDownload = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch
            ' On a read error the message is shown and the result is whatever had been set: False,
            ' unless a newer file was already found.
            MsgBox("Error opening HP4X project!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Open Project")
        Finally
            FileClose(1)
        End Try

end_function:

        CheckIfNeedToDownloadProject = needToDownload

    End Function

End Module
