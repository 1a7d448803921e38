' Event handlers for the main form that send menu and toolbar clicks to the grob and variable
' editor routines, fill the folder tree on demand, and run drag-and-drop between the file list,
' the editor panel and outside programs. The module-level viewMode chooses how a drag out of the
' list builds its file list and which drops are accepted. dropDataSource is set to 1 while a drag
' started in the list is in progress, so the drop targets can tell it apart from drops coming from
' elsewhere. openCalVar is raised only for the length of a panel drop. Most controls are reached
' through the hp4xdev2frm instance rather than Me.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The toolbar picture boxes for the grob editor call their routine directly. The matching menu
    ''' items below first switch the tool view.
    ''' </summary>
    Private Sub pictBoxCenterGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxCenterGrob.Click
        Center_Grob()
    End Sub
    Private Sub pictBoxChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxChangeColor.Click
        Change_Color()
    End Sub
    ''' <summary>
    ''' Each grob menu item calls SetToolView(VIEW_GROB_EDITOR) before its action, so the grob
    ''' editor is the shown view when the action runs.
    ''' </summary>
    Private Sub menuItemCutGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemCutGrob.Click
        SetToolView(VIEW_GROB_EDITOR)
        Cut_Grob()
    End Sub
    Private Sub menuItemCopyGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemCopyGrob.Click
        SetToolView(VIEW_GROB_EDITOR)
        Copy_Grob()
    End Sub
    Private Sub menuItemPasteGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemPasteGrob.Click
        SetToolView(VIEW_GROB_EDITOR)
        Paste_Grob()
    End Sub
    Private Sub menuItemClearWorkSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemClearWorkSpace.Click
        SetToolView(VIEW_GROB_EDITOR)
        New_Grob()
    End Sub
    Private Sub menuItemSelectPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSelectPoint.Click
        SetToolView(VIEW_GROB_EDITOR)
        Select_Point()
    End Sub
    Private Sub menuItemSelectRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSelectRegion.Click
        SetToolView(VIEW_GROB_EDITOR)
        Pick_Up_Grob()
    End Sub
    Private Sub menuItemMoveGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemMoveGrob.Click
        SetToolView(VIEW_GROB_EDITOR)
        Move_Grob()
    End Sub
    Private Sub menuItemCenterGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemCenterGrob.Click
        SetToolView(VIEW_GROB_EDITOR)
        Center_Grob()
    End Sub
    Private Sub menuItemDrawLineBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemDrawLineBox.Click
        SetToolView(VIEW_GROB_EDITOR)
        Draw_Line_Box()
    End Sub
    Private Sub menuItemNewVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemNewVar.Click
        New_Var(True)
    End Sub
    ''' <summary>
    ''' Passes an empty path to Open_Var. The panel drop handler calls the same routine with each
    ''' dropped file's path instead.
    ''' </summary>
    Private Sub menuItemOpenVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemOpenVar.Click
        Open_Var("")
    End Sub
    Private Sub tabVarEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabVarEditor.Click
        ' SelectedIndex is -1 when the tab control has no selected page, and indexing TabPages
        ' with -1 would throw.
        If hp4xdev2frm.tabVarEditor.SelectedIndex = -1 Then Exit Sub
        ' Gives focus to the first control on the selected page. The KeyDown handler below treats
        ' that control as the page's RichTextBox.
        hp4xdev2frm.tabVarEditor.TabPages.Item(hp4xdev2frm.tabVarEditor.SelectedIndex).Controls(0).Focus()
    End Sub
    Private Sub pictBoxVarEditorCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorCut.Click
        Cut_Var()
    End Sub
    Private Sub pictBoxVarEditorCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorCopy.Click
        Copy_Var()
    End Sub
    Private Sub pictBoxVarEditorPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorPaste.Click
        Paste_Var()
    End Sub
    Private Sub pictBoxNewVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxNewVar.Click
        New_Var(True)
    End Sub
    ''' <summary>
    ''' Each special-character picture box passes its position in the set, from 0 to 37, to
    ''' insertSpecialChar. The number in the control name is not the argument: for example,
    ''' pictBoxSC159 passes 30 and pictBoxSC247 passes 37.
    ''' </summary>
    Private Sub pictBoxSC128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC128.Click
        insertSpecialChar(0)
    End Sub
    Private Sub tabVarEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabVarEditor.KeyDown
        Dim tabIndex As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex
        Dim txtBox As Windows.Forms.RichTextBox
        ' If no page is selected (index -1), or the page's first control is not a RichTextBox, the
        ' lookup or the CType throws. The empty Catch then lets the key through unchanged.
        Try
            txtBox = CType(hp4xdev2frm.tabVarEditor.TabPages.Item(tabIndex).Controls(0), Windows.Forms.RichTextBox)
            If e.KeyCode = Keys.Tab Then
                ' Assigning SelectedText replaces any selected text with four spaces. Setting
                ' e.Handled stops the Tab key from getting its default handling.
                txtBox.SelectedText = "    "
                e.Handled = True
            End If
        Catch
        End Try
    End Sub
    Private Sub pictBoxSC129_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC129.Click
        insertSpecialChar(1)
    End Sub
    Private Sub pictBoxSC130_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC130.Click
        insertSpecialChar(2)
    End Sub
    Private Sub pictBoxSC131_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC131.Click
        insertSpecialChar(3)
    End Sub
    Private Sub pictBoxSC132_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC132.Click
        insertSpecialChar(4)
    End Sub
    Private Sub pictBoxSC133_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC133.Click
        insertSpecialChar(5)
    End Sub
    Private Sub pictBoxSC134_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC134.Click
        insertSpecialChar(6)
    End Sub
    Private Sub pictBoxSC135_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC135.Click
        insertSpecialChar(7)
    End Sub
    Private Sub pictBoxSC136_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC136.Click
        insertSpecialChar(8)
    End Sub
    Private Sub pictBoxSC137_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC137.Click
        insertSpecialChar(9)
    End Sub
    Private Sub pictBoxSC138_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC138.Click
        insertSpecialChar(10)
    End Sub
    Private Sub pictBoxSC139_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC139.Click
        insertSpecialChar(11)
    End Sub
    Private Sub pictBoxSC140_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC140.Click
        insertSpecialChar(12)
    End Sub
    Private Sub pictBoxSC141_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC141.Click
        insertSpecialChar(13)
    End Sub
    Private Sub pictBoxSC142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC142.Click
        insertSpecialChar(14)
    End Sub
    Private Sub pictBoxSC143_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC143.Click
        insertSpecialChar(15)
    End Sub
    Private Sub pictBoxSC144_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC144.Click
        insertSpecialChar(16)
    End Sub
    Private Sub pictBoxSC145_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC145.Click
        insertSpecialChar(17)
    End Sub
    Private Sub pictBoxSC146_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC146.Click
        insertSpecialChar(18)
    End Sub
    Private Sub pictBoxSC147_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC147.Click
        insertSpecialChar(19)
    End Sub
    Private Sub pictBoxSC148_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC148.Click
        insertSpecialChar(20)
    End Sub
    Private Sub pictBoxSC149_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC149.Click
        insertSpecialChar(21)
    End Sub
    Private Sub pictBoxSC150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC150.Click
        insertSpecialChar(22)
    End Sub
    Private Sub pictBoxSC151_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC151.Click
        insertSpecialChar(23)
    End Sub
    Private Sub pictBoxSC152_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC152.Click
        insertSpecialChar(24)
    End Sub
    Private Sub pictBoxSC153_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC153.Click
        insertSpecialChar(25)
    End Sub
    Private Sub pictBoxSC154_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC154.Click
        insertSpecialChar(26)
    End Sub
    Private Sub pictBoxSC155_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC155.Click
        insertSpecialChar(27)
    End Sub
    Private Sub pictBoxSC156_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC156.Click
        insertSpecialChar(28)
    End Sub
    Private Sub pictBoxSC157_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC157.Click
        insertSpecialChar(29)
    End Sub
    Private Sub pictBoxSC159_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC159.Click
        insertSpecialChar(30)
    End Sub
    Private Sub pictBoxSC171_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC171.Click
        insertSpecialChar(31)
    End Sub
    Private Sub pictBoxSC176_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC176.Click
        insertSpecialChar(32)
    End Sub
    Private Sub pictBoxSC181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC181.Click
        insertSpecialChar(33)
    End Sub
    Private Sub pictBoxSC187_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC187.Click
        insertSpecialChar(34)
    End Sub
    Private Sub pictBoxSC215_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC215.Click
        insertSpecialChar(35)
    End Sub
    Private Sub pictBoxSC216_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC216.Click
        insertSpecialChar(36)
    End Sub
    Private Sub pictBoxSC247_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSC247.Click
        insertSpecialChar(37)
    End Sub
    ''' <summary>
    ''' The menu items in the variable editor call the same routines as the matching picture boxes,
    ''' so both entry points behave the same.
    ''' </summary>
    Private Sub menuItemVarEditorCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorCut.Click
        Cut_Var()
    End Sub
    Private Sub menuItemVarEditorCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorCopy.Click
        Copy_Var()
    End Sub
    Private Sub menuItemVarEditorPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorPaste.Click
        Paste_Var()
    End Sub
    Private Sub menuItemVarEditorInsertSelPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorInsertSelPoint.Click
        Insert_Select_Point()
    End Sub
    Private Sub pictBoxVarEditorSelPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorSelPoint.Click
        Insert_Select_Point()
    End Sub
    Private Sub pictBoxOpenVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxOpenVar.Click
        Open_Var("")
    End Sub
    Private Sub pictBoxVarEditorDrawLineBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorDrawLineBox.Click
        Insert_Draw_Line_Box()
    End Sub
    Private Sub menuItemVarEditorDrawLineBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorDrawLineBox.Click
        Insert_Draw_Line_Box()
    End Sub
    Private Sub menuItemVarEditorPaintBlankBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorPaintBlankBox.Click
        Paint_Blank_Box()
    End Sub
    Private Sub pictBoxVarEditorPaintBlankBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorPaintBlankBox.Click
        Paint_Blank_Box()
    End Sub
    Private Sub menuItemVarEditorInsertTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorInsertTimeDate.Click
        Insert_Date_Time()
    End Sub
    Private Sub menuItemVarEditorUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorUndo.Click
        Undo_Var()
    End Sub
    Private Sub pictBoxVarEditorUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorUndo.Click
        Undo_Var()
    End Sub
    Private Sub menuItemVarEditorRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemVarEditorRedo.Click
        Redo_Var()
    End Sub
    Private Sub pictBoxVarEditorRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorRedo.Click
        Redo_Var()
    End Sub
    Private Sub menuItemFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemFind.Click
        find()
    End Sub
    Private Sub menuItemFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemFindNext.Click
        findText()
    End Sub
    Private Sub pictBoxFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxFind.Click
        find()
    End Sub
    Private Sub pictBoxSaveVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSaveVar.Click
        ' Save_Var(False) is the plain save. The Save As menu item below passes True.
        Save_Var(False)
    End Sub
    Private Sub menuItemSaveVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSaveVar.Click
        Save_Var(False)
    End Sub
    Private Sub menuItemSaveVarAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSaveVarAs.Click
        Save_Var(True)
    End Sub
    Private Sub pictBoxSaveAllVars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSaveAllVars.Click
        Save_All_Vars()
    End Sub
    Private Sub pictBoxSaveGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSaveGrob.Click
        SaveGrob()
    End Sub
    Private Sub pictBoxOpenGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxOpenGrob.Click
        OpenGrob()
    End Sub
    Private Sub menuItemInsertFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemInsertFile.Click
        InsertFile()
    End Sub
    Private Sub menuItemOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemOpenProject.Click
        ' Passes an empty path, the same pattern Open_Var uses for the open commands.
        OpenProject("")
    End Sub
    Private Sub menuItemInsertGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemInsertGrob.Click
        InsertGrob()
    End Sub
    Private Sub menuItemDisplaySelectedGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemDisplaySelectedGrob.Click
        DisplaySelectedGrob()
    End Sub
    Private Sub pictBoxInsertFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxInsertFile.Click
        InsertFile()
    End Sub
    Private Sub pictBoxVarEditorInsertGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorInsertGrob.Click
        InsertGrob()
    End Sub
    Private Sub pictBoxVarEditorDisplaySelectedGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorDisplaySelectedGrob.Click
        DisplaySelectedGrob()
    End Sub
    Private Sub menuItemNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemNewProject.Click
        NewProject()
    End Sub
    ''' <summary>
    ''' Fills a tree node's children only when it is about to expand. It lists the subfolders of the
    ''' node's path and also adds each subfolder's own subfolders as grandchildren, so every child
    ''' that has subfolders shows an expand marker. Expanding that child later runs this handler
    ''' again, which clears and rebuilds its children.
    ''' </summary>
    Private Sub treeViewHP4XDEV2_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeViewHP4XDEV2.BeforeExpand
        Dim nodeSource As System.Windows.Forms.TreeNode = e.Node

        Dim expandOk As Boolean = True

        Dim str As String

        Dim directories() As String
        Dim subDirectories() As String

        Dim y, lenstr As Integer
        y = 0

        Dim nodes As TreeNodeCollection
        nodes = nodeSource.Nodes

        ' The wait cursor and BeginUpdate are undone at the end of the method, after all nodes are
        ' added, so the tree repaints once.
        hp4xdev2frm.Cursor = Cursors.WaitCursor

        hp4xdev2frm.treeViewHP4XDEV2.BeginUpdate()

        ' Children are always cleared first, so a failed listing below leaves the node with no
        ' children instead of stale ones.
        nodeSource.Nodes.Clear()

        Try
            ' FullPath joins the node texts with the tree's separator. A root text that already
            ' ends in a separator produces a doubled "\\" or "/\", and the Replace calls collapse
            ' it. For example, root "C:\" plus child "data" gives "C:\\data", which becomes
            ' "C:\data".
            directories = System.IO.Directory.GetDirectories(nodeSource.FullPath.Replace("\\", "\").Replace("/\", "/"))

        Catch ex As System.IO.IOException
            expandOk = False
        Catch ex As System.Security.SecurityException
            expandOk = False
        Catch
            expandOk = False
        End Try

        ' expandOk is tested first, so directories is read only after a successful listing. With
        ' Option Strict Off, a non-zero Length counts as True.
        If expandOk AndAlso directories.Length Then
            For Each folder As String In directories
                ' lenstr is the 1-based position just after the last separator, so Mid returns
                ' only the folder's own name. For example, "C:\a\b" has its last separator at
                ' index 4, so lenstr is 6 and Mid(folder, 6, 1) gives "b".
                lenstr = folder.LastIndexOfAny("\/".ToCharArray()) + 2

                str = VB.Mid(folder, lenstr, Len(folder) - lenstr + 1)

                nodeSource.Nodes.Add(New TreeNode(str))

                ' The flag is reset for each folder, so an unreadable subfolder only stops its own
                ' grandchildren from being added.
                expandOk = True

                Try
                    subDirectories = System.IO.Directory.GetDirectories(folder)
                Catch ex As System.IO.IOException
                    expandOk = False
                Catch ex As System.Security.SecurityException
                    expandOk = False
                Catch
                    expandOk = False
                End Try

                If (expandOk AndAlso subDirectories.Length) Then
                    For Each folder2 As String In subDirectories
                        lenstr = folder2.LastIndexOfAny("\/".ToCharArray()) + 2

                        str = VB.Mid(folder2, lenstr, Len(folder2) - lenstr + 1)

                        ' y is the index of the child added in this pass. It stays in step because
                        ' the node's children were cleared before the loop.
                        nodeSource.Nodes(y).Nodes.Add(New TreeNode(str))
                    Next
                End If

                y = y + 1
            Next
        End If

        hp4xdev2frm.Cursor = Cursors.Default

        hp4xdev2frm.treeViewHP4XDEV2.EndUpdate()

    End Sub
    Private Sub treeViewHP4XDEV2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeViewHP4XDEV2.AfterSelect
        Dim nodeSelected As TreeNode = e.Node
        ' Refreshes the list view for the newly selected tree node.
        Display_File_Or_Project_View((nodeSelected))
    End Sub
    Private Sub pictBoxProjectView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxProjectView.Click
        ' SetUpView sets the mode that the drag handlers later read from viewMode.
        SetUpView(PROJECT_VIEW)
    End Sub
    Private Sub pictBoxDownloadProjView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxDownloadProjView.Click
        SetUpView(DOWNLOAD_PROJECT_VIEW)
    End Sub
    Private Sub pictBoxDownloadFileView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxDownloadFileView.Click
        SetUpView(DOWNLOAD_FILE_VIEW)
    End Sub
    ''' <summary>
    ''' Starts a drag out of the list view. The file paths it carries depend on viewMode: the
    ''' selected files in a folder, the variables listed in a project file, or editor tabs saved to
    ''' disk. After a drop is reported as valid, it updates the project's download record or clears
    ''' the editor tabs' updated marks.
    ''' </summary>
    Private Sub listViewHP4XDEV2_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles listViewHP4XDEV2.ItemDrag
        ' The comparison is on the exact type name, so only a plain ListViewItem starts a drag.
        If e.Item.GetType().ToString = "System.Windows.Forms.ListViewItem" Then ' Check that the dragged item is a ListViewItem
            Dim itm As ListViewItem = e.Item
            Dim fileList(0) As String
            Dim drgDropObj As Windows.Forms.DataObject
            drgDropObj = New Windows.Forms.DataObject
            Dim okToDrag As Boolean = True
            Dim downloadProjectPath As String
            Dim rTxtBox As Windows.Forms.RichTextBox
            Dim i, y As Integer
            ' Marks the drag as started in the list view. The DragEnter handlers check this to
            ' refuse drops back onto the list or the panel, and it is reset to 0 once DoDragDrop
            ' returns.
            dropDataSource = 1 ' Sets the source of the drop.
            Dim selectedItems As ListView.SelectedListViewItemCollection
            Dim x As Integer
            Dim Last_Modified As Date
            Dim Calc_File_Count As Integer
            Dim lenStr As Integer
            Dim fileName As String
            Dim str As String
            Dim projectName As String
            Dim vDate As String
            Dim updatedCount As Integer
            ' These arrays start with one slot. fileList grows with ReDim Preserve, and y is
            ' always the next free index.
            Dim updatedVarFullName(0) As String
            Dim updatedVarName(0) As String
            Dim updatedVarPath(0) As String
            Dim updatedVarDate(0) As Date
            Dim updatedVarFullPath(0) As String

            selectedItems = hp4xdev2frm.listViewHP4XDEV2.SelectedItems
            y = 0
            x = 0
            ' Build a list of all files being dragged

            Select Case viewMode
                Case DOWNLOAD_FILE_VIEW
                    For Each itm In selectedItems
                        ' In the folder view, each selected item becomes the selected folder's
                        ' path plus "\" plus the item text.
                        fileName = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/") & "\" & itm.Text
                        ' ReDim Preserve fileList(y) keeps the earlier entries and adds one slot.
                        ' For example, three selected files fill indexes 0, 1 and 2.
                        ReDim Preserve fileList(y)
                        fileList(y) = fileName
                        y = y + 1
                    Next itm

                Case DOWNLOAD_PROJECT_VIEW
                    ' In the project view, only the first selected item is read as the project
                    ' file.
                    downloadProjectPath = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/") & "\" & selectedItems.Item(0).Text
                    ' The drag is off until at least one entry in the project file qualifies, so a
                    ' project with nothing to send starts no drag.
                    okToDrag = False
                    Try
                        ' File number 1 is closed in Finally. That covers the normal end, the Exit
                        ' Try for old projects, and any read error.
                        FileOpen(1, downloadProjectPath, OpenMode.Input)


                        ' Mid with start Len-3 and length 4 takes the last four characters. For
                        ' example, "work.hpx" gives ".hpx".
                        If Mid(downloadProjectPath, Len(downloadProjectPath) - 3, 4) = ".hpx" Then ' Old project format
                            Last_Modified = #1/1/1990#
                            Calc_File_Count = 0
                            MessageBox.Show("Old Project Verson:" & vbNewLine & "Please open and save as new .hp2 project first.", _
                            "Download Project To HP", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' Exit Try leaves okToDrag False, so an old-format project is never
                            ' dragged.
                            Exit Try
                        End If

                        ' Dragging the project that is open with unsaved changes sends nothing, so
                        ' stale files are not downloaded. The tree joins its path with "\" while a
                        ' dialog under Mono gives "/", so both are compared with "\".
                        If downloadProjectPath.Replace("/", "\") = projectPath.Replace("/", "\") And projectUpdated = True Then
                            MessageBox.Show("Please save project first!", "Download Project To HP", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else

                            ' For example, for "C:\p\x.hp2" the last separator is at index 4, so
                            ' lenStr is 6 and Mid(path, 1, 4) gives "C:\p". That is the project's
                            ' folder without a trailing separator.
                            lenStr = downloadProjectPath.LastIndexOfAny("\/".ToCharArray()) + 2 ' Get the project's folder from the file path
                            projectName = Mid(downloadProjectPath, 1, lenStr - 2)

                            ' Get date and time the project was last saved to calculator + file count
                            Input(1, Last_Modified)
                            ' The reads must stay in file order: last download date, file count,
                            ' the variable section, then the text section. The file count is read
                            ' even though only its position matters here.
                            Input(1, Calc_File_Count)

                            ' =================================================
                            ' UPDATED VAR FILES
                            ' =================================================
                            ' Read in updated hp var info from Calculator project
                            Input(1, updatedCount)
                            ' A zero count skips the section. The arrays are sized to the count
                            ' and filled from index 1, so index 0 is not used.
                            If updatedCount Then
                                ReDim updatedVarFullName(updatedCount)
                                ReDim updatedVarName(updatedCount)
                                ReDim updatedVarDate(updatedCount)
                                For i = 1 To updatedCount ' Get all Updated Var Names
                                    Input(1, updatedVarFullName(i))
                                    ' An empty folder field means the file sits in the project's
                                    ' own folder.
                                    If updatedVarFullName(i) = "" Then updatedVarFullName(i) = projectName
                                    Input(1, updatedVarName(i))
                                    Input(1, updatedVarDate(i))

                                    vDate = updatedVarDate(i)

                                    ' An entry is sent if its date is later than the stored
                                    ' download date, if sendOnlyUpdatedVars is False, or if the
                                    ' stored date equals the same fixed sentinel date used for old
                                    ' projects. For example, with a stored time of 10:00 and
                                    ' sendOnlyUpdatedVars True, an entry dated 11:00 is sent and
                                    ' one dated 09:00 is skipped.
                                    If updatedVarDate(i).Ticks > Last_Modified.Ticks Or sendOnlyUpdatedVars = False Or Last_Modified = #1/1/1990# Then
                                        fileName = updatedVarFullName(i) & "\" & updatedVarName(i)

                                        ReDim Preserve fileList(y)
                                        fileList(y) = fileName
                                        y = y + 1
                                        okToDrag = True
                                    End If
                                Next
                            End If

                            ' Get all Updated TXT Var Names
                            Input(1, updatedCount)
                            ' The text-variable section has the same layout: a count, then folder,
                            ' file name and date for each entry.
                            If updatedCount Then
                                ReDim updatedVarPath(updatedCount)
                                ReDim updatedVarFullPath(updatedCount)
                                ReDim updatedVarDate(updatedCount)
                                For i = 1 To updatedCount
                                    Input(1, updatedVarPath(i))
                                    If updatedVarPath(i) = "" Then updatedVarPath(i) = projectName
                                    Input(1, updatedVarFullPath(i))
                                    Input(1, updatedVarDate(i))
                                    vDate = updatedVarDate(i)

                                    If updatedVarDate(i).Ticks > Last_Modified.Ticks Or sendOnlyUpdatedVars = False Or Last_Modified = #1/1/1990# Then
                                        fileName = updatedVarPath(i) & "\" & updatedVarFullPath(i)

                                        ReDim Preserve fileList(y)
                                        fileList(y) = fileName
                                        y = y + 1
                                        okToDrag = True
                                    End If
                                Next
                            End If
                            ' Reached when the file read cleanly but no entry passed the date
                            ' test.
                            If okToDrag = False Then MessageBox.Show("Download project to HP operation skipped!" & vbNewLine & _
                            "Project is up-to-date in calculator", "Download Project To HP", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    Catch
                        ' Any error while opening or reading the project file shows this message
                        ' and cancels the drag.
                        MsgBox("Error opening HP4X project!", MsgBoxStyle.Exclamation, "Open Project")
                        okToDrag = False
                    Finally
                        FileClose(1)
                    End Try
                ' =================================================
                ' TEXT FILE OPTION
                ' =================================================
                Case DOWNLOAD_FILE_FROM_CALC_VIEW
                    ' In the calculator-file view, each selected item is matched to an open editor
                    ' tab that came from the calculator and has unsaved changes.
                    For Each itm In selectedItems
                        For x = 0 To gvarEditorPage - 1
                            If vareditorinfo(x).fromCalc = True And vareditorinfo(x).updated = True Then
                                fileName = vareditorinfo(x).filePath
                                lenStr = fileName.LastIndexOfAny("\/".ToCharArray()) + 2
                                str = VB.Mid(fileName, lenStr, Len(fileName) - lenStr + 1)
                                ' The file name is compared without its ".hp" or ".txt" extension.
                                ' For example, "C:\v\PRG.hp" becomes "PRG".
                                If Len(str) >= 3 Then
                                    If Mid(str, Len(str) - 2, 3) = ".hp" Then
                                        str = Mid(str, 1, Len(str) - 3)
                                    ElseIf Len(str) >= 4 Then
                                        If Mid(str, Len(str) - 3, 4) = ".txt" Then
                                            str = Mid(str, 1, Len(str) - 4)
                                        End If
                                    End If
                                End If

                                ' Exit For leaves x at the index of the matching tab, and the
                                ' following lines use that index.
                                If str = itm.Text Then Exit For
                            End If
                        Next
                        rTxtBox = CType(hp4xdev2frm.tabVarEditor.TabPages.Item(x).Controls(0), Windows.Forms.RichTextBox)
                        ' The tab's current text is written to its file before the drag, so the
                        ' dragged file carries the edits.
                        rTxtBox.SaveFile(fileName, RichTextBoxStreamType.PlainText)
                        ReDim Preserve fileList(y)
                        fileList(y) = fileName
                        y = y + 1
                    Next itm
            End Select

            ' =================================================
            ' Do Drag and Drop
            ' =================================================
            If okToDrag = True Then
                ' The paths are stored as a string array in the FileDrop format, which is the
                ' format drop targets read for file lists.
                drgDropObj.SetData(DataFormats.FileDrop, fileList) ' Store the list of files

                ' DoDragDrop does not return until the drop finishes or is cancelled, so the code
                ' below runs after the outcome is known.
                listViewHP4XDEV2.DoDragDrop(drgDropObj, DragDropEffects.All) ' Do the drag/drop operation

                If gDragDropValidDrop = True Then
                    If viewMode = DOWNLOAD_PROJECT_VIEW Then
                        ' After a valid project drop, the project's download record is updated,
                        ' then the list and the project nodes are refreshed to show it.
                        UpdateLastDownloadProjectFile(downloadProjectPath)
                        Display_File_Or_Project_View(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode)
                        SetUpProjectViewNodes()
                    End If

                    If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
                        ' Each var sent is no longer marked as updated
                        For x = 0 To gvarEditorPage - 1
                            ' Array.IndexOf matches exact path strings, so only tabs whose files
                            ' went into fileList lose their updated flag.
                            If Array.IndexOf(fileList, vareditorinfo(x).filePath) >= 0 Then
                                vareditorinfo(x).updated = False
                                hp4xdev2frm.tabVarEditor.TabPages.Item(x).ImageIndex = 3
                            End If
                        Next
                        Display_File_Or_Project_View(Nothing)
                    End If
                End If
            End If

            ' Resets the flag so that later drops from outside are not taken for list-view drags.
            dropDataSource = 0
        End If
    End Sub
    Private Sub listViewHP4XDEV2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listViewHP4XDEV2.DoubleClick
        processListViewHP4XDEV2_Item1()
    End Sub
    Private Sub listViewHP4XDEV2_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles listViewHP4XDEV2.DragEnter
        ' The list accepts only file drops from outside, and only in the folder view. Its own
        ' drags have dropDataSource 1 and are refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True And dropDataSource = 0 And viewMode = DOWNLOAD_FILE_VIEW Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub listViewHP4XDEV2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles listViewHP4XDEV2.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim FileListArray() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim path As String
            Dim i As Integer
            For i = 0 To FileListArray.Length - 1
                ' Each dropped file is passed to Save_Var_From_Calc with the selected folder as
                ' its destination. The list is refreshed once after the loop.
                path = treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/") & "\"
                Save_Var_From_Calc(FileListArray(i), path)
            Next
            Display_File_Or_Project_View(treeViewHP4XDEV2.SelectedNode)
        End If
    End Sub
    Private Sub panelVarEditor_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelVarEditor.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Drags from the list view are refused on the panel except in the folder view. Drops
            ' from outside are always accepted.
            If dropDataSource = 1 And viewMode <> DOWNLOAD_FILE_VIEW Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.All
                If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
                    dropDataSource = 0
                End If
            End If

        End If
    End Sub
    Private Sub panelVarEditor_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelVarEditor.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' openCalVar is raised only for drops from outside the list view. Both flags are
            ' cleared after every file is opened, so later Open_Var calls are not affected.
            If dropDataSource = 0 Then openCalVar = True
            Dim FileListArray() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim i As Integer
            For i = 0 To FileListArray.Length - 1
                Open_Var(FileListArray(i))
            Next
            dropDataSource = 0
            openCalVar = False
        End If
    End Sub
    Private Sub pictBoxFromToCalcView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxFromToCalcView.Click
        SetUpView(DOWNLOAD_FILE_FROM_CALC_VIEW)
    End Sub
    Private Sub pictBoxVarEditorEditGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxVarEditorEditGrob.Click
        Edit_Grob()
    End Sub
End Class
