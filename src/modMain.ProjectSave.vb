' Manages the project tree view and the project file. It builds three category nodes from the
' module's 1-based name, path and edited-date arrays, opens variables when one node or the whole
' project is chosen, and saves the project in a sequential text format. SetUpProjectViewNodes must
' run first, because the other routines depend on its root-node order (non-GROB, GROB, GROB
' designs) and on each child's position equalling its array slot minus one. SaveProject picks the
' file name and passes the writing to SaveProjectFile. UpdateLastDownloadProjectFile rewrites an
' existing file with only the last-sent time changed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing
Partial Module modMain

	''' <summary>
	''' Opens every variable listed in the tree, then refreshes the GROB portfolio display. The
	''' order is GROB design support files, then GROB variables, then non-GROB variables. The cursor
	''' shows a wait cursor during the loads.
	''' </summary>
	Public Sub OpenAllProjectVariables()
		Dim indx As Integer
		Dim TN As TreeNode
		With hp4xdev2frm.treeViewProject
			hp4xdev2frm.Cursor = Cursors.WaitCursor
			' Tree children are 0-based but the arrays are 1-based, so child index 0 opens slot 1.
			' This works only while the tree was built from the same arrays and counts.
			For Each TN In .Nodes.Item(2).Nodes 'open grob support files
				indx = TN.Index
				Open_Var(var_path_grob_support(indx + 1) & "\" & var_name_grob_support(indx + 1))
			Next
			For Each TN In .Nodes.Item(1).Nodes 'open grob files
				indx = TN.Index
				Open_Var(var_path_grob(indx + 1) & "\" & var_name_grob(indx + 1))
			Next
			For Each TN In .Nodes.Item(0).Nodes 'open non-grob variable files
				indx = TN.Index
				Open_Var(var_path_var(indx + 1) & "\" & var_name_var(indx + 1))
			Next
			Call Display_Project_Grob_Portfolio()
			hp4xdev2frm.Cursor = Cursors.Default
		End With
    End Sub
    ''' <summary>
    ''' Handler for the first context-menu item. It opens the variable behind the node that is
    ''' currently selected.
    ''' </summary>
    Public Sub treeViewProjectmenuItem1_click(sender As Object, e As EventArgs)
		Dim selectNode As TreeNode
		With hp4xdev2frm.treeViewProject
			selectNode = .SelectedNode
			treeViewProjectOpenVar(selectNode) 'open node associated with right mouse click
		End With

    End Sub
    Public Sub treeViewProjectmenuItem2_click(sender As Object, e As EventArgs)
		Call RemoveSelectedVarFromProject()   'remove node associated with right mouse selection
    End Sub
    ''' <summary>
    ''' Chooses the array set from the parent node's caption. A root node, or no node at all, does
    ''' nothing.
    ''' </summary>
    Public Sub treeViewProjectOpenVar(ByVal selNode As TreeNode)
		Dim i As Integer

		If selNode Is Nothing Then
			Exit Sub
		End If
		If selNode.Parent Is Nothing Then
			Exit Sub
		End If
		If selNode.Parent.Text = "Non-GROB Variables" Then 'open non-grob variable
			i = selNode.Index
			Open_Var(var_path_var(i + 1) & "\" & var_name_var(i + 1))
		ElseIf selNode.Parent.Text = "GROB Variables" Then  'open grob variable
			i = selNode.Index
			Open_Var(var_path_grob(i + 1) & "\" & var_name_grob(i + 1))
		Else 'open grob support file
			i = selNode.Index
			Open_Var(var_path_grob_support(i + 1) & "\" & var_name_grob_support(i + 1))
		End If


    End Sub

    ''' <summary>
    ''' Runs each time the context menu pops up. Both items are hidden and disabled unless a child
    ''' node is selected, so the click handlers only receive variable nodes.
    ''' </summary>
    Public Sub treeViewProjectContextMenuPopupEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim selectIndx As TreeNode

        With hp4xdev2frm
            selectIndx = .treeViewProject.SelectedNode
            With .treeViewProject.ContextMenu
                If selectIndx Is Nothing Then ' no node selected - make context menu items invisible and unselectable
                    .MenuItems.Item(0).Visible = False
                    .MenuItems.Item(1).Visible = False
                    .MenuItems.Item(0).Enabled = False
                    .MenuItems.Item(1).Enabled = False
					Exit Sub
				End If
				If selectIndx.Parent Is Nothing Then 'make context menu items invisible and unselectable
					.MenuItems.Item(0).Visible = False
					.MenuItems.Item(1).Visible = False
					.MenuItems.Item(0).Enabled = False
					.MenuItems.Item(1).Enabled = False
					Exit Sub
				End If
				.MenuItems.Item(0).Visible = True 'make context menu items visible and selectable
				.MenuItems.Item(1).Visible = True
				.MenuItems.Item(0).Enabled = True
				.MenuItems.Item(1).Enabled = True
				.MenuItems.Item(0).Text = "Open Variable" 'define context menu items
				' The caption names the project so the user knows which project the removal
				' affects. An unsaved project shows as 'New'.
				.MenuItems.Item(1).Text = ""
				If projectName = "" Then
					.MenuItems.Item(1).Text = "Remove Variable From Project 'New'"
				Else
					.MenuItems.Item(1).Text = "Remove Variable From Project '" & projectName & "'"
				End If
			End With
		End With

    End Sub

    ''' <summary>
    ''' Refills the command list from hp4xcmdlst in array order and scrolls back to the first entry.
    ''' BeginUpdate and EndUpdate suppress redrawing while the list is rebuilt.
    ''' </summary>
    Public Sub SetUpCommandFunctionList()
		Dim i As Integer
		With hp4xdev2CmdListfrm.listviewCommands
			.BeginUpdate()
			.Items.Clear()
			For i = 0 To hp4xcmdlst.Length - 1
				.Items.Add(hp4xcmdlst(i))
			Next
			.Items.Item(0).EnsureVisible()
			.EndUpdate()
		End With
    End Sub
    ''' <summary>
    ''' Rebuilds the whole project tree and attaches a fresh two-item context menu with its click
    ''' and popup handlers. Children are added in array order, so child i-1 holds slot i.
    ''' </summary>
    Public Sub SetUpProjectViewNodes()
		Dim i As Integer
		Dim cm As New ContextMenu()
		Dim m1 As New MenuItem()
		Dim m2 As New MenuItem()
		hp4xdev2frm.Cursor = Cursors.WaitCursor
		With hp4xdev2frm.treeViewProject
			.BeginUpdate()
			.Nodes.Clear()
			.ContextMenu = cm
			With .ContextMenu
				.MenuItems.Add(m1)
				.MenuItems.Add(m2)
				AddHandler m1.Click, AddressOf treeViewProjectmenuItem1_click
				AddHandler m2.Click, AddressOf treeViewProjectmenuItem2_click
				AddHandler cm.Popup, AddressOf treeViewProjectContextMenuPopupEventHandler
			End With
			.Nodes.Add(New TreeNode("Non-GROB Variables"))
			.Nodes.Add(New TreeNode("GROB Variables"))
			.Nodes.Add(New TreeNode("Project GROB Designs"))
			If num_var_var <> 0 Then
				For i = 1 To num_var_var
					.Nodes.Item(0).Nodes.Add(New TreeNode(var_name_var(i)))
					' An item counts as already sent when its edited time is no later than
					' prj_last_sent_date. An edited date of 1/1/1990 always takes the Else branch.
					' Sent items get icon 3 (icon 4 for GROB), others get icon 5 (icon 6 for
					' GROB).
					If CDate(var_edited_date_var(i)).Ticks <= CDate(prj_last_sent_date).Ticks And CDate(var_edited_date_var(i)) <> #1/1/1990# Then
						.Nodes.Item(0).Nodes(i - 1).ImageIndex = 3
						.Nodes.Item(0).Nodes(i - 1).SelectedImageIndex = 3
					Else
						.Nodes.Item(0).Nodes(i - 1).ImageIndex = 5
						.Nodes.Item(0).Nodes(i - 1).SelectedImageIndex = 5
					End If
				Next
			End If
			If num_var_grob <> 0 Then
				For i = 1 To num_var_grob
					.Nodes.Item(1).Nodes.Add(New TreeNode(var_name_grob(i)))
					If CDate(var_edited_date_grob(i)).Ticks <= CDate(prj_last_sent_date).Ticks And CDate(var_edited_date_grob(i)) <> #1/1/1990# Then
						.Nodes.Item(1).Nodes(i - 1).ImageIndex = 4
						.Nodes.Item(1).Nodes(i - 1).SelectedImageIndex = 4
					Else
						.Nodes.Item(1).Nodes(i - 1).ImageIndex = 6
						.Nodes.Item(1).Nodes(i - 1).SelectedImageIndex = 6
					End If
				Next
			End If

			' Support files are not checked against the last-sent time; they always show icon 4.
			If num_var_grob_ref <> 0 Then
				For i = 1 To num_var_grob_ref
					.Nodes.Item(2).Nodes.Add(New TreeNode(var_name_grob_support(i)))
					.Nodes.Item(2).Nodes(i - 1).ImageIndex = 4
					.Nodes.Item(2).Nodes(i - 1).SelectedImageIndex = 4
				Next
			End If

			.ExpandAll()
			.Nodes.Item(0).EnsureVisible()
			hp4xdev2frm.Cursor = Cursors.Default
			.EndUpdate()
		End With
    End Sub
    ''' <summary>
    ''' Shows the save indicator image. Image 1 means unsaved changes (projectUpdated is True) and
    ''' image 0 means saved.
    ''' </summary>
    Public Sub SaveProjectDisplayStatus()
		If projectUpdated Then
			hp4xdev2frm.pictBoxSaveProject.Image = hp4xdev2frm.imgLstSaveProject.Images.Item(1)
		Else
			hp4xdev2frm.pictBoxSaveProject.Image = hp4xdev2frm.imgLstSaveProject.Images.Item(0)
		End If

    End Sub

    ''' <summary>
    ''' Returns True only when a file was written. It returns False when nothing changed, when the
    ''' dialog is cancelled, or when the write fails. A project with no name, or with a legacy
    ''' ".hpx" path, is always sent through the save-as dialog.
    ''' </summary>
    Public Function SaveProject(ByVal saveAsFlag As Boolean) As Boolean
		Dim strSaveFileName As String
		Dim nm_begin As Integer
		If projectUpdated Then
			If projectName = "" Then
				saveAsFlag = True
			End If
			If projectPath <> "" Then ' check whether path is hpx, legacy format from older versions - if so do save as and save in new format
				If Right(VB.LCase(projectPath), 4) = ".hpx" Then
					saveAsFlag = True

				End If
			End If
			If saveAsFlag Then
				With hp4xdev2frm.SaveFileDialogHP4XVar
					.Filter = "hp4xdev2 Project (*.hp2)|*.hp2"
					.Title = "Save HP4X Project"
					If .ShowDialog() = System.Windows.Forms.DialogResult.OK And .FileName.Length > 0 Then
						strSaveFileName = .FileName
					Else
						strSaveFileName = ""
					End If
				End With
			Else
				strSaveFileName = projectPath
			End If

			' The function result defaults to False here, and the early Exit Function below relies
			' on that.
			SaveProject = False
			If strSaveFileName <> "" Then
				projectPath = strSaveFileName
				' Strips a four-character extension and then the folder. For "C:\p\a.hp2", Mid
				' keeps "C:\p\a", LastIndexOfAny returns 4, nm_begin is 6, and projectName becomes
				' "a".
				projectName = Mid(strSaveFileName, 1, Len(strSaveFileName) - 4)
				nm_begin = projectName.LastIndexOfAny("\/".ToCharArray()) + 2
				projectName = Mid(projectName, nm_begin, Len(projectName) - nm_begin + 1)

				' projectPath and projectName are already set at this point. If the write fails
				' they keep the new values, while projectUpdated stays True.
				If Not SaveProjectFile(strSaveFileName) Then Exit Function 'overwrite with new project variables
				projectUpdated = False
				Call SaveProjectDisplayStatus()
				hp4xdev2frm.lblProjectName.Text = projectName
				hp4xdev2ToolTip.SetToolTip(hp4xdev2frm.lblProjectName, projectPath)
				SaveProject = True

				' Only a save-as adds the path to the recent-project list; a plain save of a known
				' path does not.
				If saveAsFlag Then
					AddToRecentProjectList(projectPath)
				End If
			End If
		Else
			Dim res
			res = MessageBox.Show("Current project not updated!", "Save Project", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
		End If

    End Function
    ''' <summary>
    ''' Reads the whole project file into local arrays, then writes it back unchanged except for the
    ''' first field, which becomes the current time. On success it updates prj_last_sent_date and
    ''' the label to match, and returns True. A failed read returns False before anything is
    ''' written.
    ''' </summary>
    Public Function UpdateLastDownloadProjectFile(ByVal fprojName As String) As Boolean

        Dim i, num_var_var_last, num_var_grob_last, num_var_grob_ref_last As Integer
        Dim grob_design_file_num_last As Integer
        Dim last_sent_date As Date

        Dim var_name_var_last(0), var_name_grob_last(0), var_name_grob_support_last(0) As String
        Dim var_edited_date_var_last(0), var_edited_date_grob_last(0), var_edited_date_grob_support_last(0) As Date
        Dim var_path_var_last(0), var_path_grob_last(0), var_path_grob_support_last(0) As String

        Try
            ' File number 1 is hard-coded here and in SaveProjectFile, so neither routine can run
            ' while the other has the file open.
            FileOpen(1, fprojName, OpenMode.Input)
            Input(1, last_sent_date)
            Input(1, grob_design_file_num_last)
            Input(1, num_var_var_last)
            ' A count of zero skips the section and leaves the one-element placeholder array.
            ' ReDim to the count gives slots 1..count, with slot 0 unused.
            If num_var_var_last <> 0 Then
                ReDim var_name_var_last(num_var_var_last)
                ReDim var_path_var_last(num_var_var_last)
                ReDim var_edited_date_var_last(num_var_var_last)
                For i = 1 To num_var_var_last
                    Input(1, var_name_var_last(i))
                    Input(1, var_path_var_last(i))
                    Input(1, var_edited_date_var_last(i))
                Next
            End If
            Input(1, num_var_grob_last)
            If num_var_grob_last <> 0 Then
                ReDim var_name_grob_last(num_var_grob_last)
                ReDim var_path_grob_last(num_var_grob_last)
                ReDim var_edited_date_grob_last(num_var_grob_last)
                For i = 1 To num_var_grob_last
                    Input(1, var_name_grob_last(i))
                    Input(1, var_path_grob_last(i))
                    Input(1, var_edited_date_grob_last(i))
                Next
            End If
            Input(1, num_var_grob_ref_last)
            If num_var_grob_ref_last <> 0 Then
                ReDim var_name_grob_support_last(num_var_grob_ref_last)
                ReDim var_path_grob_support_last(num_var_grob_ref_last)
                ReDim var_edited_date_grob_support_last(num_var_grob_ref_last)
                For i = 1 To num_var_grob_ref_last
                    Input(1, var_name_grob_support_last(i))
                    Input(1, var_path_grob_support_last(i))
                    Input(1, var_edited_date_grob_support_last(i))
                Next
            End If
        Catch
            MsgBox("Error opening HP4X project!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Update project data")
            ' A file that could not be read is left as it is.
            Exit Function
        Finally
            FileClose(1)
        End Try

        last_sent_date = System.DateTime.Now ' save time in last sent field - set to current time rather than time from file
        Try
            FileOpen(1, fprojName, OpenMode.Output)

            ' Write emits comma-separated, quoted fields that Input can read back, with counts
            ' placed before each section in the same order as the read.
            Write(1, last_sent_date)
            Write(1, grob_design_file_num_last)
            Write(1, num_var_var_last)
            If num_var_var_last <> 0 Then
                For i = 1 To num_var_var_last
                    Write(1, var_name_var_last(i))
                    Write(1, var_path_var_last(i))
                    Write(1, var_edited_date_var_last(i))
                Next
            End If
            Write(1, num_var_grob_last)
            If num_var_grob_last <> 0 Then
                For i = 1 To num_var_grob_last
                    Write(1, var_name_grob_last(i))
                    Write(1, var_path_grob_last(i))
                    Write(1, var_edited_date_grob_last(i))
                Next
            End If

            Write(1, num_var_grob_ref_last)
            If num_var_grob_ref_last <> 0 Then
                For i = 1 To num_var_grob_ref_last
                    Write(1, var_name_grob_support_last(i))
                    Write(1, var_path_grob_support_last(i))
                    Write(1, var_edited_date_grob_support_last(i))
                Next
            End If
            ' prj_last_sent_date and the label get the same time as the file once it is written.
            prj_last_sent_date = last_sent_date
            hp4xdev2frm.lblPrjLastSent.Text = "Project Last Downloaded: " & last_sent_date.ToString
            UpdateLastDownloadProjectFile = True

        Catch
            MsgBox("Error saving HP4X project!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Update project data")
        Finally
            FileClose(1)
        End Try


    End Function

    ''' <summary>
    ''' Writes the project in section order: last-sent date, GROB design file number, then each of
    ''' the three categories as a count followed by that many records. Returns True only when all
    ''' writes succeed; an error shows a message and returns False.
    ''' </summary>
    Public Function SaveProjectFile(ByVal fprojName As String) As Boolean
        Dim i As Integer
        Dim nm_end As Integer
        Dim prj_path As String
        Try
            FileOpen(1, fprojName, OpenMode.Output)
            ' prj_path is the folder of the project file without its trailing separator. For
            ' "C:\p\a.hp2", the last separator is at index 4, nm_end is 6, and Mid takes 4
            ' characters, giving "C:\p".
            nm_end = fprojName.LastIndexOfAny("\/".ToCharArray()) + 2
            prj_path = Mid(fprojName, 1, nm_end - 2)
            Write(1, prj_last_sent_date)
            Write(1, grob_design_file_num)
            Write(1, num_var_var)
            If num_var_var <> 0 Then
                For i = 1 To num_var_var
                    ' A variable stored in the project's own folder is written with an empty path.
                    ' Any other folder is written in full.
                    If prj_path = var_path_var(i) Then
                        Write(1, "")
                    Else
                        Write(1, var_path_var(i))
                    End If
                    Write(1, var_name_var(i))
                    Write(1, var_edited_date_var(i))
                Next
            End If
            Write(1, num_var_grob)
            If num_var_grob <> 0 Then
                For i = 1 To num_var_grob
                    If prj_path = var_path_grob(i) Then
                        Write(1, "")
                    Else
                        Write(1, var_path_grob(i))
                    End If
                    Write(1, var_name_grob(i))
                    Write(1, var_edited_date_grob(i))
                Next
            End If
            Write(1, num_var_grob_ref)
            If num_var_grob_ref <> 0 Then
                For i = 1 To num_var_grob_ref
                    If prj_path = var_path_grob_support(i) Then
                        Write(1, "")
                    Else
                        Write(1, var_path_grob_support(i))
                    End If

                    Write(1, var_name_grob_support(i))
                    Write(1, var_edited_date_grob_support(i))
                Next
            End If
            SaveProjectFile = True
        Catch
            MsgBox("Error saving HP4X project!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Save Project")
        Finally
            FileClose(1)
        End Try

    End Function

End Module
