' Routes the main window's menu items, toolbar picture boxes, project tree and list view events to
' helper routines, often pairing a menu item and a picture box on the same call so both stay in
' step. Whole-window layouts go through SetUpView with the *_VIEW constants, while the variable
' and grob editor panes switch through SetToolView. Quitting, from the Exit item or by closing the
' window, first passes through LastSaveHp4xdev2, which can stop it. A one-shot timer drives
' startup: it closes the intro form and, depending on isAllowedToRun, shows the registration form,
' the main form or both.
Option Strict On
Imports System
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.IO

Imports Microsoft.Win32


Partial Public Class hp4xdev2Form
	Inherits System.Windows.Forms.Form

	Private Sub menuItemEditGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemEditGrob.Click
		Edit_Grob()
	End Sub

	Private Sub pictBoxHideSCBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxHideSCBar.Click
		Show_Special_Char_Bar(True)
	End Sub

	Private Sub pictBoxShowSCBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxShowSCBar.Click
		Show_Special_Char_Bar(False)
	End Sub

	Private Sub pictBoxViewVarEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxViewVarEditor.Click
		SetToolView(VIEW_VAR_EDITOR)
	End Sub

	Private Sub pictBoxViewGrobEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxViewGrobEditor.Click
		SetToolView(VIEW_GROB_EDITOR)
	End Sub

	Private Sub pictBoxChangeSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxChangeSize.Click
		Change_Preview_Size()
	End Sub

	Private Sub menuItemViewVarEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemViewVarEditor.Click
		SetToolView(VIEW_VAR_EDITOR)
	End Sub

	Private Sub menuItemViewGrobEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemViewGrobEditor.Click
		SetToolView(VIEW_GROB_EDITOR)
	End Sub

	Private Sub menuItemViewDownloadProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemViewDownloadProject.Click
		SetUpView(DOWNLOAD_PROJECT_VIEW)
	End Sub

	Private Sub menuItemViewDownloadFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemViewDownloadFile.Click
		SetUpView(DOWNLOAD_FILE_VIEW)
	End Sub

	Private Sub menuItemReadOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemReadOnly.Click
		Set_File_Read_Only()
	End Sub

	Private Sub pictBoxReadOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxReadOnly.Click
		Set_File_Read_Only()
	End Sub

	''' <summary>
	''' Expanding shows image 2 and collapsing restores image 1 from the tree's image list;
	''' SelectedImageIndex is set as well so a selected node keeps the same icon instead of the
	''' tree's own selected image.
	''' </summary>
	Private Sub treeViewProject_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeViewProject.BeforeExpand
		Dim CurrentNode As TreeNode
		CurrentNode = e.Node
		CurrentNode.ImageIndex = 2
		CurrentNode.SelectedImageIndex = 2
	End Sub

	Private Sub treeViewProject_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeViewProject.AfterCollapse
		Dim CurrentNode As TreeNode
		CurrentNode = e.Node
		CurrentNode.ImageIndex = 1
		CurrentNode.SelectedImageIndex = 1
	End Sub

	Private Sub menuItemCloseVariable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemCloseVariable.Click
		Close_Var(False, 0)
	End Sub

	Private Sub pictBoxCloseVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxCloseVar.Click
		Close_Var(False, 0)
	End Sub

	Private Sub pictBoxCloseAllVars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxCloseAllVars.Click
		Close_All_Vars()
	End Sub

	Private Sub menuItemCloseAllVars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemCloseAllVars.Click
		Close_All_Vars()
	End Sub

	''' <summary>
	''' The variable editor pane is brought up first, then Add_Var is called with two empty strings.
	''' </summary>
	Private Sub pictBoxAddVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxAddVar.Click
		SetToolView(VIEW_VAR_EDITOR)
		Add_Var("", "")
	End Sub

	Private Sub pictBoxOpenAllVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxOpenAllVar.Click
		OpenAllProjectVariables()
	End Sub

	Private Sub pictBoxRemoveVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxRemoveVar.Click
		SetToolView(VIEW_VAR_EDITOR)
		RemoveSelectedVarFromProject()
	End Sub

	''' <summary>
	''' The node comes from the tree's SelectedNode on hp4xdev2frm rather than from the event, and
	''' is passed on even when it is Nothing because no node is selected.
	''' </summary>
	Private Sub treeViewProject_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeViewProject.DoubleClick
		Dim SelectedNode As TreeNode
		SelectedNode = hp4xdev2frm.treeViewProject.SelectedNode
		treeViewProjectOpenVar(SelectedNode)
	End Sub

	Private Sub menuItemAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemAddItem.Click
		SetToolView(VIEW_VAR_EDITOR)
		Add_Var("", "")
	End Sub

	Private Sub menuItemRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemRemoveItem.Click
		RemoveSelectedVarFromProject()
	End Sub

	Private Sub pictBoxCloseAllPrjVars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxCloseAllPrjVars.Click
		SetToolView(VIEW_VAR_EDITOR)
		CloseAllPrjVars(False)
	End Sub

	Private Sub pictBoxPrjGrobsPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxPrjGrobsPort.Click
		Display_Project_Grob_Portfolio()
	End Sub

	''' <summary>
	''' True is passed only by Save As; Save and the save picture box both pass False.
	''' </summary>
	Private Sub menuItemSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSaveProject.Click
		SaveProject(False)
	End Sub

	Private Sub menuItemSaveProjectAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSaveProjectAs.Click
		SaveProject(True)
	End Sub

	Private Sub pictBoxSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictBoxSaveProject.Click
		SaveProject(False)
	End Sub

	''' <summary>
	''' End stops the program at once without raising the Closing event, so LastSaveHp4xdev2 is
	''' called here explicitly; if it returns False the program keeps running.
	''' </summary>
	Private Sub menuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemExit.Click
		If LastSaveHp4xdev2() Then End
	End Sub

	''' <summary>
	''' Cancelling the event keeps the window open when LastSaveHp4xdev2 returns False.
	''' </summary>
	Private Sub hp4xdev2Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		If Not LastSaveHp4xdev2() Then e.Cancel = True
	End Sub

	Private Sub menuItemViewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemViewProject.Click
		SetUpView(PROJECT_VIEW)
	End Sub

	Private Sub menuItemViewDownloadFromCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemViewDownloadFromCalculator.Click
		SetUpView(DOWNLOAD_FILE_FROM_CALC_VIEW)
	End Sub

	Private Sub pictBoxSetSendVarOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxSetSendVarOption.Click
		SetSendVarToHPOption()
	End Sub

	Private Sub menuItemOpenGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemOpenGrob.Click
		SetToolView(VIEW_GROB_EDITOR)
		OpenGrob()
	End Sub

	Private Sub menuItemSaveGrob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSaveGrob.Click
		SetToolView(VIEW_GROB_EDITOR)
		SaveGrob()
	End Sub

	Private Sub menuItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemHelp.Click
		' The help file is expected next to gCurDir; any exception from Process.Start, not just a
		' missing file, ends in the same message.
		Try
			Process.Start(gCurDir & "\hp4xdev2.chm")
		Catch
			MessageBox.Show("HP4XDEV2 Help File not found!", "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' GiveFeedback fires repeatedly at the drag source while dragging, so gDragDropValidDrop
	''' always reflects the latest effect: False over a target that gives None, True for any other
	''' effect.
	''' </summary>
	Private Sub listViewHP4XDEV2_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles listViewHP4XDEV2.GiveFeedback
		gDragDropValidDrop = False
		Select Case e.Effect
			Case DragDropEffects.None
			Case Else
				gDragDropValidDrop = True
		End Select
	End Sub

	''' <summary>
	''' The timer is disabled first so this startup work runs once; ShowDialog below keeps a message
	''' loop running, and an enabled timer would tick again inside it.
	''' </summary>
	Private Sub timerhp4xdev2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerhp4xdev2.Tick
		timerhp4xdev2.Enabled = False
		hp4xdev2Introfrm.Visible = False
		hp4xdev2Introfrm.Close()
		' Result 1 shows the main form, 2 shows the registration form and then the main form, and
		' any other value shows a notice and the registration form without the main form.
		Select Case isAllowedToRun()
			Case 1
				hp4xdev2frm.ShowDialog()
			Case 2
				hp4xdev2Registerfrm.ShowDialog()
				hp4xdev2frm.ShowDialog()
			Case Else
				Dim msgboxResult As DialogResult = MessageBox.Show("Please register your copy of this software.", "HP4XDEV2", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
				hp4xdev2Registerfrm.ShowDialog()
		End Select
	End Sub

	''' <summary>
	''' The About item reuses the intro form, enabling and showing its Close button, which the
	''' startup path does not do.
	''' </summary>
	Private Sub menuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemAbout.Click
		hp4xdev2Introfrm.buttonClose.Enabled = True
		hp4xdev2Introfrm.buttonClose.Visible = True
		hp4xdev2Introfrm.Show()
	End Sub

	Private Sub menuItemWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemWebSite.Click
		Process.Start("www.hp4xdev2.example")
	End Sub

	''' <summary>
	''' The list is rebuilt from hp4xcmdlst before the modal dialog opens, so it shows the current
	''' array contents.
	''' </summary>
	Private Sub menuItemCommandList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemCommandList.Click
		SetUpCommandFunctionList()
		hp4xdev2CmdListfrm.ShowDialog()
	End Sub

	''' <summary>
	''' The first control in the registration form's Controls collection gets focus before the form
	''' is shown modally; the register picture box does the same.
	''' </summary>
	Private Sub menuItemRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemRegister.Click
		hp4xdev2Registerfrm.Controls.Item(0).Focus()
		hp4xdev2Registerfrm.ShowDialog()
	End Sub

	Private Sub menuItemViewDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemViewDownload.Click
	End Sub

	Private Sub menuClearRecentProjectsHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuClearRecentProjectsHistory.Click
		clearRecentProjectHistory()
	End Sub

	Private Sub hp4xdev2Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		Dim thisForm As Control = CType(sender, Control)
	End Sub

	Private Sub pictBoxRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxRegister.Click
		hp4xdev2Registerfrm.Controls.Item(0).Focus()
		hp4xdev2Registerfrm.ShowDialog()
	End Sub

	Private Sub pictBoxVarFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictBoxVarFont.Click
		changeVarEditorFont()
	End Sub

	Private Sub menuItemVarEditorFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItemVarEditorFont.Click
		changeVarEditorFont()
	End Sub

End Class
