' Loads a saved project file into the module's project arrays, and drives the main form's views
' and editor panels. ReadProjectFile reads two layouts through file number 1: the older ".hpx"
' layout and a newer one. oldProj tells it which fields each record holds and which sections
' exist. The GROB actions read the selected var-editor tab (vareditorinfo, mpx, grob_dirty) and
' call SetToolView to show the GROB editor before loading anything. SetUpView and SetToolView keep
' viewMode and toolMode, and they read the old mode first so its margin picture can be reset
' before the new mode is applied.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security

Partial Module modMain


    ''' <summary>
    ''' Returns True only if every field of every section was read. On any error it shows a message
    ''' and returns False, and the arrays may then be partly filled. The order of the Input calls
    ''' must match the order the file was written in.
    ''' </summary>
    Public Function ReadProjectFile(ByVal fprojName As String) As Boolean
        Dim i As Integer
        Dim ProjectPath2 As String
        Dim D_str As String

        ' Reset first because the Finally block reads oldProj even when FileOpen fails.
        oldProj = False

        Try
            FileOpen(1, fprojName, OpenMode.Input)
            ' The extension check is case-insensitive through LCase. A ".hpx" file has no header,
            ' stores dates as strings, and also stores a path and a comment for each record.
            If Right(LCase(fprojName), 4) = ".hpx" Then
                ' oldProject was formated
            
                oldProj = True
            
                ' Old files carry no last-sent date, so a fixed early date stands in for it.
                prj_last_sent_date = #1/1/1990#
            End If

            'set current path
            i = fprojName.LastIndexOfAny("\/".ToCharArray()) + 2  						' Extract current folder name.
            ' The folder is taken without its trailing separator. For "C:\proj\a.prj" the last '\'
            ' is at zero-based index 7, so i = 9 and Mid(..., 1, 7) gives "C:\proj". A bare name
            ' with no separator makes the length -1, so Mid throws and the Catch reports the
            ' failure.
            ProjectPath2 = Mid(fprojName, 1, i - 2)

            'set project file mod date
            If Not oldProj Then
                ' The new-format header is the last-send date and then the GROB design file
                ' number, both ahead of the first count.
                Input(1, prj_last_sent_date)                'get last send date
                Input(1, grob_design_file_num)            'get number of grob temp file
            End If

            'do project var file
            Input(1, num_var_var)
            ' Each section is a count followed by that many records. The arrays are sized to the
            ' count and filled from index 1, so element 0 is not used.
            If num_var_var <> 0 Then
                'dim project var arrays
                ReDim var_path_var(num_var_var)
                ReDim var_name_var(num_var_var)
                ReDim var_path_hp_var(num_var_var)
                ReDim var_comment_var(num_var_var)
                ReDim var_edited_date_var(num_var_var)
                ReDim var_sent_date_var(num_var_var)
                ReDim var_need_send_var(num_var_var)

                For i = 1 To num_var_var
                    Input(1, var_path_var(i))
                    ' An empty stored path means the file lives in the project's own folder.
                    If var_path_var(i) = "" Then
                        var_path_var(i) = ProjectPath2
                    End If
                    Input(1, var_name_var(i))
                    If oldProj Then
                        Input(1, var_path_hp_var(i))
                        Input(1, var_comment_var(i))
                    End If
                    ' In old files the edited date is text. A blank becomes the fixed early date,
                    ' and text that CDate cannot parse throws into the Catch.
                    If oldProj Then                        'date if storaged as string for old project
                        Input(1, D_str)
                        If D_str = "" Then
                            var_edited_date_var(i) = #1/1/1990#
                        Else
                            var_edited_date_var(i) = CDate(D_str)
                        End If
                        ' Sent date and need-send flag exist only in old records. New-format loads
                        ' leave these arrays at their default values.
                        Input(1, var_sent_date_var(i))
                        Input(1, var_need_send_var(i))
                    Else                                'date if storaged as date for new project
                        ' A new-format record is only path, name and edited date, so three Inputs
                        ' per record.
                        Input(1, var_edited_date_var(i))
                    End If
                Next
            End If

            'do project grob file
            Input(1, num_var_grob)
            ' The GROB section uses the same record layout and the same old/new branching as the
            ' variable section above.
            If num_var_grob <> 0 Then
                'dim project grob arrays
                ReDim var_path_grob(num_var_grob)
                ReDim var_name_grob(num_var_grob)
                ReDim var_path_hp_grob(num_var_grob)
                ReDim var_comment_grob(num_var_grob)
                ReDim var_edited_date_grob(num_var_grob)
                ReDim var_sent_date_grob(num_var_grob)
                ReDim var_need_send_grob(num_var_grob)

                For i = 1 To num_var_grob
                    Input(1, var_path_grob(i))
                    If var_path_grob(i) = "" Then
                        var_path_grob(i) = ProjectPath2
                    End If
                    Input(1, var_name_grob(i))
                    If oldProj Then
                        Input(1, var_path_hp_grob(i))
                        Input(1, var_comment_grob(i))
                    End If
                    If oldProj Then   'date if storaged as string for old project
                        Input(1, D_str)
                        If D_str = "" Then
                            var_edited_date_grob(i) = #1/1/1990#
                        Else
                            var_edited_date_grob(i) = CDate(D_str)
                        End If
                        Input(1, var_sent_date_grob(i))
                        Input(1, var_need_send_grob(i))
                    Else                           'date if storaged as date for new project
                        Input(1, var_edited_date_grob(i))
                    End If
                Next
            End If

            'do variable reference  **Deprecated**
            If oldProj Then
                ' This reference section is present only in old files. Each of its records holds
                ' all seven fields, and no empty-path substitution is done.
                Input(1, num_var_var_ref)
                If num_var_var_ref <> 0 Then
                    'dim project var arrays
                    ReDim var_path_var_support(num_var_var_ref)
                    ReDim var_name_var_support(num_var_var_ref)
                    ReDim var_path_hp_var_support(num_var_var_ref)
                    ReDim var_comment_var_support(num_var_var_ref)
                    ReDim var_edited_date_var_support(num_var_var_ref)
                    ReDim var_sent_date_var_support(num_var_var_ref)
                    ReDim var_need_send_var_support(num_var_var_ref)
                    For i = 1 To num_var_var_ref
                        Input(1, var_path_var_support(i))
                        Input(1, var_name_var_support(i))
                        Input(1, var_path_hp_var_support(i))
                        Input(1, var_comment_var_support(i))
                        Input(1, var_edited_date_var_support(i))
                        Input(1, var_sent_date_var_support(i))
                        Input(1, var_need_send_var_support(i))
                    Next
                End If
            End If

            'do grob reference **Deprecated**
            Input(1, num_var_grob_ref)
            ' Unlike the variable reference section, this count is read for both formats, so new
            ' files must still contain it, even if it is zero. Its records follow the GROB
            ' section's layout.
            If num_var_grob_ref <> 0 Then
                'dim project var arrays
                ReDim var_path_grob_support(num_var_grob_ref)
                ReDim var_name_grob_support(num_var_grob_ref)
                ReDim var_path_hp_grob_support(num_var_grob_ref)
                ReDim var_comment_grob_support(num_var_grob_ref)
                ReDim var_edited_date_grob_support(num_var_grob_ref)
                ReDim var_sent_date_grob_support(num_var_grob_ref)
                ReDim var_need_send_grob_support(num_var_grob_ref)
                For i = 1 To num_var_grob_ref
                    Input(1, var_path_grob_support(i))
                    If var_path_grob_support(i) = "" Then var_path_grob_support(i) = ProjectPath2
                    Input(1, var_name_grob_support(i))
                    If oldProj Then
                        Input(1, var_path_hp_grob_support(i))
                        Input(1, var_comment_grob_support(i))
                    End If
                    If oldProj Then   'date if storaged as string for old project
                        Input(1, D_str)
                        If D_str = "" Then
                            var_edited_date_grob_support(i) = #1/1/1990#
                        Else
                            var_edited_date_grob_support(i) = CDate(D_str)
                        End If
                        Input(1, var_sent_date_grob_support(i))
                        Input(1, var_need_send_grob_support(i))
                    Else                           'date if storaged as date for new project
                        Input(1, var_edited_date_grob_support(i))
                    End If
                Next
            End If

            ' Reached only after the last Input succeeded.
            ReadProjectFile = True

        Catch
            ' Open errors, date conversion errors and reads past the end of the file all end up
            ' here.
            MsgBox("Error opening HP4X project!", MsgBoxStyle.Exclamation, "Open Project")
            ReadProjectFile = False
        Finally
            ' Frees file number 1 on both the success path and the failure path.
            FileClose(1)
            ' Every .hpx load sets projectUpdated, including one that failed.
            If oldProj Then projectUpdated = True
        End Try

    End Function


    ''' <summary>
    ''' Acts only on text tabs. A GROB tab makes the routine do nothing, with no message.
    ''' </summary>
    Public Sub DisplaySelectedGrob()
        Dim sTemp As String
        Dim tabIndex As Integer
        Dim rtb As RichTextBox

        'Get current tab
        tabIndex = hp4xdev2frm.tabVarEditor.SelectedIndex()

        ' SelectedIndex is -1 when the tab control has no pages.
        If tabIndex = -1 Then Exit Sub

        'get info from selected editor tab
        If Not vareditorinfo(tabIndex).isGrob Then
            ' The first control on a text tab is taken to be its RichTextBox. With Option Strict
            ' Off, this assignment is a late-bound cast.
            rtb = hp4xdev2frm.tabVarEditor.TabPages(tabIndex).Controls(0)

            If rtb.SelectedText <> "" Then
                sTemp = rtb.SelectedText
                ' The check is case-sensitive and only looks at the first four characters of the
                ' selection.
                If Mid(sTemp, 1, 4) = "GROB" Then
                    ' The GROB panel is shown before the load-point prompt, so choosing Cancel
                    ' leaves it visible with nothing drawn.
                    SetToolView(VIEW_GROB_EDITOR)
                    ' mpx = 0 is taken to mean no load point was picked. DefaultButton2 makes
                    ' Cancel the default answer.
                    If mpx = 0 Then
                        If MsgBox("Will load at (0,0)", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "No load point selected!") = MsgBoxResult.Cancel Then Exit Sub    ' User chose Cancel.
                    End If
                    Display_Grob_From_Str(sTemp, False, "")                        ''loads col GROB. OK
                Else
                    MsgBox("Selected code not GROB code", MsgBoxStyle.Exclamation, "Display selected GROB")
                    Exit Sub
                End If
            Else
                MsgBox("No code selected", MsgBoxStyle.Exclamation, "Display selected GROB")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the GROB file behind the current tab, but only for GROB tabs that are not the "Project
    ''' Grobs" list and not read-only.
    ''' </summary>
    Public Sub Edit_Grob()
        Dim tabIndex As Integer

        'Get current tab
        tabIndex = hp4xdev2frm.tabVarEditor.SelectedIndex()

        If tabIndex = -1 Then Exit Sub

        'load the grob
        If vareditorinfo(tabIndex).isGrob And Not hp4xdev2frm.tabVarEditor.TabPages(tabIndex).Text = "Project Grobs" AndAlso Not vareditorinfo(tabIndex).isReadOnly Then
            ' The GROB editor is shown before either prompt, so declining a prompt leaves the GROB
            ' panel showing its old contents.
            SetToolView(VIEW_GROB_EDITOR)

                ' In VB, True is -1, so this test matches the True value that the assignment after
                ' loading clears to 0.
                If grob_dirty = -1 Then                        'dirty = 0 available, -1 not available
                    If MessageBox.Show("GROB Space has been edited." & vbCrLf & "OK to load GROB file?", "Load GROB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub    ' User chose No.
                End If

                If mpx = 0 Then
                    If MsgBox("Will load at (0,0)", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "No load point selected!") = MsgBoxResult.Cancel Then Exit Sub    ' User chose Cancel.
                End If

            ' The file is read from the path kept for this tab in vareditorinfo.
            Read_GrobData(vareditorinfo(tabIndex).filePath, False)                  ''load GROB
            ' False stores 0, which marks the GROB space as having no unsaved edits.
            grob_dirty = False                             ''no changes made to grob
        End If


    End Sub

    ''' <summary>
    ''' Writes the logical drive names, and then the subfolders of A:\, to the console. Each step
    ''' has its own handlers, so a failure in the first does not stop the second.
    ''' </summary>
    Public Sub TestFileSystem()
        Dim drives(), dir As String

        Try
            ' Returns an array of strings containing the names of the
            ' logical drives on the computer.
            drives = Directory.GetLogicalDrives()
            For Each dir In drives
                Console.WriteLine(dir)
            Next
        Catch e As System.IO.IOException
            Console.WriteLine("An I/O error occurs.")
        Catch e As SecurityException
            Console.WriteLine("The caller does not have " & _
                "the required permission.")
        End Try

        ' Returns an array of strings containing the subdirectories
        ' in drive A:\.

        Try
            Dim dirs As String()
            ' An absent or empty A: drive makes this call throw, and the general handler below
            ' prints the exception.
            dirs = Directory.GetDirectories("A:\")
            For Each dir In dirs
                Console.WriteLine(dir)
            Next
        Catch e As Exception
            Console.WriteLine("The process failed: {0}", e.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Adds one root node per logical drive except A:\, each with one level of subfolder names. It
    ''' returns False only when the drive list could not be obtained.
    ''' </summary>
    Public Function SetUpDriveDirNodes() As Boolean
        Dim drive As String                    'Variable drive (drive letter) as string
        Dim dirPath As String                  'Path of sub-directory
        Dim dirName As String                  'Parsed dir name
        Dim parseSlash As Integer              'position at which sub-dir name starts
        Dim dirs() As String                   'list of dir name
        Dim drives() As String                   'list of dir name
        Dim drivenum As Integer            'Node order number
        Dim hasSucceeded As Boolean
        Dim success As Boolean

        'Look for drives
        success = True
        Try
            drives = IO.Directory.GetLogicalDrives()
        Catch e As System.IO.IOException
            System.Windows.Forms.MessageBox.Show("An I/O error occurs." & vbCrLf & "HP4XDEV2 will close. Sorry for the inconvenience.", "Find Drives", MessageBoxButtons.OK, MessageBoxIcon.Error)
            success = False
        Catch e As SecurityException
            System.Windows.Forms.MessageBox.Show("Permission denied." & vbCrLf & "HP4XDEV2 will close.  Sorry for the inconvenience.", "Find Drives", MessageBoxButtons.OK, MessageBoxIcon.Error)
            success = False
        Catch e As Exception
            System.Windows.Forms.MessageBox.Show("An unknown exception occurs." & vbCrLf & "HP4XDEV2 will close. Sorry for the inconvenience.", "Find Drives", MessageBoxButtons.OK, MessageBoxIcon.Error)
            success = False
        End Try
        'create a child node for each drive until a successful drive check
        If success Then
            ' Guards the loop in case no exception was raised but no array came back either.
            If drives Is Nothing Then
                System.Windows.Forms.MessageBox.Show("An unknown error occurs." & vbCrLf & "HP4XDEV2 will close. Sorry for the inconvenience.", "Find Drives", MessageBoxButtons.OK, MessageBoxIcon.Error)
                success = False
            Else
                ' drivenum counts only the nodes added here, so Nodes.Item(drivenum) is the node
                ' just added only if the tree started with no root nodes.
                drivenum = 0            'set drive index to zero
                For Each drive In drives
                    If drive <> "A:\" Then
                        hp4xdev2frm.treeViewHP4XDEV2.Nodes.Add(New System.Windows.Forms.TreeNode(drive))
                        hp4xdev2frm.treeViewHP4XDEV2.Nodes.Item(drivenum).ImageIndex = 0
                        hp4xdev2frm.treeViewHP4XDEV2.Nodes.Item(drivenum).SelectedImageIndex = 0


                        'Add dir to each drives
                        Try
                            ' A drive whose folders cannot be listed, such as an empty removable
                            ' drive, still gets its node, just with no children.
                            dirs = IO.Directory.GetDirectories(drive)
                            hasSucceeded = True
                        Catch
                            hasSucceeded = False
                        End Try
                        If hasSucceeded AndAlso dirs.Length <> 0 Then
                            For Each dirPath In dirs

                                'extract dir name
                                parseSlash = dirPath.LastIndexOfAny("\/".ToCharArray()) + 2
                                dirName = Mid(dirPath, parseSlash, Len(dirPath) - parseSlash + 1)

                                'add dir to node
                                hp4xdev2frm.treeViewHP4XDEV2.Nodes.Item(drivenum).Nodes.Add(New System.Windows.Forms.TreeNode(dirName))
                            Next
                        End If
                        ' Incremented only for drives that got a node, which keeps it in step with
                        ' the node indexes.
                        drivenum = drivenum + 1             'increase drive node number
                    End If
                Next
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' Shows the file panel in List style with the tree visible, for browsing files to download.
    ''' </summary>
    Public Sub SetUpListViewForDownloadFile()
        hp4xdev2frm.panelProject.Enabled = False                 'disable panel project
        hp4xdev2frm.panelProject.Visible = False                 'hide panel project
        hp4xdev2frm.panelView.Enabled = True                     'enable panel file
        hp4xdev2frm.panelView.Visible = True                     'show panel file
        hp4xdev2frm.treeViewHP4XDEV2.Visible = True              'show tree view
        hp4xdev2frm.listViewHP4XDEV2.View = System.Windows.Forms.View.List
        hp4xdev2frm.lblViewType.Text = "File View"
    End Sub

    ''' <summary>
    ''' Same panel switch as the file view, but with large icons and the download-project label.
    ''' </summary>
    Public Sub SetUpListViewForDownloadProject()
        hp4xdev2frm.panelProject.Enabled = False    'disable panel project
        hp4xdev2frm.panelProject.Visible = False    'hide panel project
        hp4xdev2frm.panelView.Enabled = True       'enable panel file
        hp4xdev2frm.panelView.Visible = True       'show panel file
        hp4xdev2frm.treeViewHP4XDEV2.Visible = True
        hp4xdev2frm.listViewHP4XDEV2.View = System.Windows.Forms.View.LargeIcon
        hp4xdev2frm.lblViewType.Text = "Download Project View"
    End Sub

    ''' <summary>
    ''' Leaves the tree's visibility alone. SetUpView hides and disables the tree itself for this
    ''' view.
    ''' </summary>
    Public Sub SetUpListViewForDownloadFileFromCalc()
        hp4xdev2frm.panelProject.Enabled = False    'disable panel project
        hp4xdev2frm.panelProject.Visible = False    'hide panel project
        hp4xdev2frm.panelView.Enabled = True        'enable panel file
        hp4xdev2frm.panelView.Visible = True        'show panel file
        hp4xdev2frm.listViewHP4XDEV2.View = System.Windows.Forms.View.LargeIcon
        hp4xdev2frm.lblViewType.Text = "Modified File(s) From Calculator View"
    End Sub

    ''' <summary>
    ''' Swaps in the project panel and shows the tree. The list view's style is not changed here.
    ''' </summary>
    Public Sub SetUpProjectView()
        hp4xdev2frm.panelView.Enabled = False
        hp4xdev2frm.panelView.Visible = False
        hp4xdev2frm.panelProject.Enabled = True
        hp4xdev2frm.panelProject.Visible = True
        hp4xdev2frm.treeViewHP4XDEV2.Visible = True
        hp4xdev2frm.lblViewType.Text = "Project View"

    End Sub

    ''' <summary>
    ''' imgLstView0 holds a pair of pictures for each view, the even index shown when it is not the
    ''' current view and the odd one when it is: 0/1 project, 2/3 download project, 4/5 download
    ''' file, 6/7 from calculator. The first Select must run before viewMode changes, so that the
    ''' previous view's picture is set back.
    ''' </summary>
    Public Sub SetUpView(ByVal viewType As Integer)
        'remove old margin images
        Select Case viewMode
            Case PROJECT_VIEW
                hp4xdev2frm.pictBoxProjectView.Image = hp4xdev2frm.imgLstView0.Images(0)
            Case DOWNLOAD_PROJECT_VIEW
                hp4xdev2frm.pictBoxDownloadProjView.Image = hp4xdev2frm.imgLstView0.Images(2)
            Case DOWNLOAD_FILE_VIEW
                hp4xdev2frm.pictBoxDownloadFileView.Image = hp4xdev2frm.imgLstView0.Images(4)
            Case DOWNLOAD_FILE_FROM_CALC_VIEW
                hp4xdev2frm.pictBoxFromToCalcView.Image = hp4xdev2frm.imgLstView0.Images(6)
        End Select

        viewMode = viewType

        ' Enabled here on every switch because the calculator view disables the tree.
        hp4xdev2frm.treeViewHP4XDEV2.Enabled = True 'enable tree view

        Select Case viewMode
            Case PROJECT_VIEW
                SetUpProjectView()
                hp4xdev2frm.pictBoxProjectView.Image = hp4xdev2frm.imgLstView0.Images(1)
                hp4xdev2frm.lblRecentProjects.Visible = True

            Case DOWNLOAD_PROJECT_VIEW
                hp4xdev2frm.lblRecentProjects.Visible = False
                SetUpListViewForDownloadProject()
                hp4xdev2frm.pictBoxDownloadProjView.Image = hp4xdev2frm.imgLstView0.Images(3)

                ' This one-shot flag is cleared before use, so only the first switch after it is
                ' set selects the opened project in the tree.
                If selectDownloadProjectViewForOpenedProject Then
                    selectDownloadProjectViewForOpenedProject = False
                    If projectPath <> "" Then
                        SetUpProjectViewForLastProject(projectPath)
                    End If
                End If

                ' Refills the list from whatever tree node is now selected, which may be Nothing.
                Display_File_Or_Project_View(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode)

            Case DOWNLOAD_FILE_VIEW
                hp4xdev2frm.lblRecentProjects.Visible = False
                SetUpListViewForDownloadFile()
                hp4xdev2frm.pictBoxDownloadFileView.Image = hp4xdev2frm.imgLstView0.Images(5)
                Display_File_Or_Project_View(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode)
            Case DOWNLOAD_FILE_FROM_CALC_VIEW 'view files modified from calculator
                hp4xdev2frm.lblRecentProjects.Visible = False
                hp4xdev2frm.treeViewHP4XDEV2.Enabled = False
                hp4xdev2frm.treeViewHP4XDEV2.Visible = False
                SetUpListViewForDownloadFileFromCalc()
                hp4xdev2frm.pictBoxFromToCalcView.Image = hp4xdev2frm.imgLstView0.Images(7)
                ' Passes Nothing because this view does not use the tree.
                Display_File_Or_Project_View(Nothing)

        End Select
    End Sub

    ''' <summary>
    ''' Uses the same picture pairing as SetUpView, 10/11 for the var editor and 12/13 for the GROB
    ''' editor. It resets the old tool's picture before toolMode changes, then shows one editor
    ''' panel and hides the other.
    ''' </summary>
    Public Sub SetToolView(ByVal toolType As Integer)
        'remove old margin images
        Select Case toolMode
            Case VIEW_VAR_EDITOR
                hp4xdev2frm.pictBoxViewVarEditor.Image = hp4xdev2frm.imgLstView0.Images(10)
            Case VIEW_GROB_EDITOR
                hp4xdev2frm.pictBoxViewGrobEditor.Image = hp4xdev2frm.imgLstView0.Images(12)
        End Select

        toolMode = toolType

        Select Case toolMode
            Case VIEW_VAR_EDITOR
                hp4xdev2frm.pictBoxViewVarEditor.Image = hp4xdev2frm.imgLstView0.Images(11)
                hp4xdev2frm.panelGrobEditor.Enabled = False                 'disable grob editor
                hp4xdev2frm.panelGrobEditor.Visible = False                 'hide grob editor
                hp4xdev2frm.panelVarEditor.Enabled = True                   'enable var editor
                hp4xdev2frm.panelVarEditor.Visible = True                   'show var editor

                'set to var editor mode
                If gvarEditorPage <> 0 Then
                    Dim tabIndex As Integer
                    tabIndex = hp4xdev2frm.tabVarEditor.SelectedIndex()
                    If tabIndex <> -1 Then
                        hp4xdev2frm.tabVarEditor.TabPages(tabIndex).Controls(0).Focus()
                    End If
                End If

            Case VIEW_GROB_EDITOR
                hp4xdev2frm.pictBoxViewGrobEditor.Image = hp4xdev2frm.imgLstView0.Images(13)
                hp4xdev2frm.panelVarEditor.Enabled = False                 'disable var editor
                hp4xdev2frm.panelVarEditor.Visible = False                 'hide var editor
                hp4xdev2frm.panelGrobEditor.Enabled = True                 'enable grob editor
                hp4xdev2frm.panelGrobEditor.Visible = True                 'show grob editor

        End Select


    End Sub

End Module
