Imports System.IO

<TestFixture, Order(5)>
Public Class ProjectTests
    Inherits ProgramTest

    ''' <summary>
    ''' Returns the names under one root of the project tree. As Build fills it, root 0 holds
    ''' variables, root 1 project GROBs and root 2 GROB support files.
    ''' </summary>
    Private Function Tree(root As Integer) As String()
        Return hp4xdev2frm.treeViewProject.Nodes(root).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Private Function Trees() As String
        ' Roots are joined by ";" and names by ",", so "v.hp,w.hp;g;s" means two variables, one
        ' project GROB and one support file.
        Return String.Join(";", {0, 1, 2}.Select(Function(r) String.Join(",", Tree(r))))
    End Function

    ''' <summary>A project folder with a text variable, a project GROB and a GROB support file, all added.</summary>
    Private Function Build(name As String) As String
        Dim d As String = NewFolder(name)
        NewFile(d, "v.hp", "<< 1 >>")
        NewFile(d, "g", hp_header0 & "GROB 2 1 30")
        NewFile(d, "s", hp_header0 & "GROB 1 1 10")
        ' The Yes and No answer the questions asked while g and s are added, which puts g under
        ' root 1 and s under root 2.
        Answer(Press("Yes"), Press("No"))
        Add_Var(d, "v.hp") : Add_Var(d, "g") : Add_Var(d, "s")
        Return d
    End Function

    <Test>
    Public Sub New_open_save_and_an_old_hpx_project_show_the_tree_name_and_download_date()
        Dim d As String = Build("newopen")
        Assert.That(Trees(), [Is].EqualTo("v.hp;g;s"))
        Answer(Pick(Path.Combine(d, "p.hp2")))
        ' Saving clears projectUpdated and names the project after its file, so p.hp2 gives "p".
        ClickOn(hp4xdev2frm.pictBoxSaveProject)
        Assert.That({projectName, hp4xdev2frm.lblProjectName.Text, CStr(projectUpdated)}, [Is].EqualTo({"p", "p", "False"}))
        Add_Var(d, Path.GetFileName(NewFile(d, "w.hp", "<< 2 >>")))
        Answer(Press("OK"))
        hp4xdev2frm.menuItemNewProject.PerformClick()
        Assert.That({hp4xdev2frm.lblProjectName.Text, CStr(num_var_var)}, [Is].EqualTo({"New", "0"}))
        Answer(Pick(Path.Combine(d, "p.hp2")))
        hp4xdev2frm.menuItemOpenProject.PerformClick()
        ' w.hp, added after the save, is listed beside v.hp once p.hp2 is opened again.
        Assert.That(Trees(), [Is].EqualTo("v.hp,w.hp;g;s"))
        ' The download label stays blank until UpdateLastDownloadProjectFile records a date and
        ' the project is opened again.
        Assert.That(hp4xdev2frm.lblPrjLastSent.Text, [Is].EqualTo("Project Last Downloaded: "))
        UpdateLastDownloadProjectFile(projectPath)
        OpenProject(projectPath)
        Assert.That(hp4xdev2frm.lblPrjLastSent.Text, [Is].EqualTo("Project Last Downloaded: " & prj_last_sent_date.ToString()))
        ' An old .hpx project: one variable line, then three "0" lines. Opening it writes old.hp2
        ' beside it, opens that file, and puts it first in the recent list with no unsaved
        ' changes.
        Dim old As String = NewFile(d, "old.hpx", "1,"""",""v.hp"","""","""",""1/1/2000"","""",0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf)
        OpenProject(old)
        Assert.That(projectPath, [Is].EqualTo(Path.Combine(d, "old.hp2")))
        Assert.That(File.Exists(projectPath), [Is].True)
        Assert.That({projectName, CStr(projectUpdated), gRecentProjects(1)}, [Is].EqualTo({"old", "False", projectPath}))
    End Sub

    <Test>
    Public Sub Items_are_added_once_removed_opened_and_closed_from_the_tree_and_its_context_menu()
        Dim d As String = Build("items")
        Answer(Press("OK"))
        Add_Var(d, "v.hp")
        ' Adding an item already in the project is refused with a message.
        Assert.That(Said.Last(), [Is].EqualTo("Add Item: v.hp is already in project."))
        hp4xdev2frm.treeViewProject.SelectedNode = hp4xdev2frm.treeViewProject.Nodes(0).Nodes(0)
        Raise(hp4xdev2frm.treeViewProject, "OnDoubleClick", EventArgs.Empty)
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("v"))
        ' Closing all pages leaves no editor page. Opening all of them brings back the three items
        ' in the reverse of their adding order, followed by the "Project Grobs" tab.
        ClickOn(hp4xdev2frm.pictBoxCloseAllPrjVars)
        Assert.That(gvarEditorPage, [Is].EqualTo(0))
        ClickOn(hp4xdev2frm.pictBoxOpenAllVar)
        Assert.That(hp4xdev2frm.tabVarEditor.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text), [Is].EqualTo({"s", "g", "v", "Project Grobs"}))
        hp4xdev2frm.treeViewProject.SelectedNode = hp4xdev2frm.treeViewProject.Nodes(2).Nodes(0)
        Dim menu As ContextMenu = hp4xdev2frm.treeViewProject.ContextMenu
        Raise(menu, "OnPopup", EventArgs.Empty)
        ' The popup on a support-file node offers removal from 'New', the name of a project never
        ' saved.
        Assert.That({menu.MenuItems(0).Text, menu.MenuItems(1).Text}, [Is].EqualTo({"Open Variable", "Remove Variable From Project 'New'"}))
        Answer(Press("OK"))
        menu.MenuItems(1).PerformClick()
        ' Removing the support file empties root 2 and num_var_grob_ref. Removing the variable
        ' with the toolbar button then empties root 0 and marks the project updated.
        Assert.That({Tree(2).Length, num_var_grob_ref}, [Is].EqualTo({0, 0}))
        hp4xdev2frm.treeViewProject.SelectedNode = hp4xdev2frm.treeViewProject.Nodes(0).Nodes(0)
        Answer(Press("OK"))
        ClickOn(hp4xdev2frm.pictBoxRemoveVar)
        Assert.That({Tree(0).Length, num_var_var}, [Is].EqualTo({0, 0}))
        Assert.That(projectUpdated, [Is].True)
    End Sub

    <Test>
    Public Sub A_variable_saved_through_the_dialog_is_dated_on_save_found_open_from_the_tree_and_closed_at_exit()
        Dim d As String = NewFolder("dialogpaths")
        New_Var(True)
        Type("<< 5 6 * swap >>")
        Answer(Press("Yes"), Pick(Path.Combine(d, "MULT")), Press("Yes"))
        ' Save_Var(True) goes through the save-as dialogs, while Save_Var(False) later saves in
        ' place.
        Save_Var(True)
        Dim before As Date = var_edited_date_var(1)
        ' projectUpdated is cleared so the check below shows that the plain save sets it again.
        ' The pause keeps the new date later than the first one.
        projectUpdated = False
        Threading.Thread.Sleep(20)
        Type(" DROP")
        Answer(Press("Yes"))
        Save_Var(False)
        Assert.That(var_edited_date_var(1), [Is].GreaterThan(before))
        Assert.That(projectUpdated, [Is].True)
        hp4xdev2frm.treeViewProject.SelectedNode = hp4xdev2frm.treeViewProject.Nodes(0).Nodes(0)
        Raise(hp4xdev2frm.treeViewProject, "OnDoubleClick", EventArgs.Empty)
        ' Double-clicking a variable that is already open still leaves a single editor page.
        Assert.That(gvarEditorPage, [Is].EqualTo(1))
        Answer(Pick(Path.Combine(d, "demo.hp2")))
        ' With demo.hp2 picked for the project, LastSaveHp4xdev2 returns True. After exitCloseVar
        ' is cleared, no editor page is left open.
        Assert.That(LastSaveHp4xdev2(), [Is].True)
        exitCloseVar = False
        Assert.That(gvarEditorPage, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub The_portfolio_draws_every_project_grob_and_a_double_click_opens_one_in_the_grob_editor()
        Dim d As String = Build("portfolio")
        ClickOn(hp4xdev2frm.pictBoxPrjGrobsPort)
        Dim page As TabPage = hp4xdev2frm.tabVarEditor.SelectedTab
        Assert.That(page.Text, [Is].EqualTo("Project Grobs"))
        Dim pictures = page.Controls.OfType(Of PictureBox)().ToList()
        ' The portfolio has one picture box for each GROB in the project, g and s here, so two.
        Assert.That(pictures.Count, [Is].EqualTo(2))
        Assert.That(CType(pictures(0).Image, Bitmap).GetPixel(0, 0).ToArgb(), [Is].EqualTo(Color.Black.ToArgb()))
        Assert.That(CType(pictures(0).Image, Bitmap).GetPixel(2, 0).ToArgb(), [Is].EqualTo(Color.White.ToArgb()))
        ClickOn(hp4xdev2frm.pictBoxSelectPoint)
        Answer(Press("Yes"), Press("OK"))
        Raise(pictures(0), "OnDoubleClick", EventArgs.Empty)
        Assert.That(toolMode, [Is].EqualTo(VIEW_GROB_EDITOR))
        ' After g opens in the GROB editor, cells (1,1) and (2,1) are set and (3,1) is clear. This
        ' matches the black pixel at x 0 and the white one at x 2 checked above.
        Assert.That({grob_cells(1, 1), grob_cells(2, 1), grob_cells(3, 1)}, [Is].EqualTo({1, 1, 0}))
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("g"))
    End Sub

    <Test>
    Public Sub Recent_projects_are_listed_in_the_menu_and_panel_open_with_a_click_and_clear()
        Dim d As String = Build("recent")
        Answer(Pick(Path.Combine(d, "r1.hp2")), Pick(Path.Combine(d, "r2.hp2")))
        SaveProject(False)
        projectUpdated = True
        SaveProject(True)
        Dim menu As MenuItem = hp4xdev2frm.menuItemRecentProjects
        ' The latest save comes first, r2 as "&1" before r1 as "&2". The panel labels show names
        ' without folder or extension.
        Assert.That({menu.MenuItems(0).Text, menu.MenuItems(1).Text}, [Is].EqualTo({"&1 " & Path.Combine(d, "r2.hp2"), "&2 " & Path.Combine(d, "r1.hp2")}))
        Dim labels = hp4xdev2frm.panelRecentProjects.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray()
        Assert.That(labels.Take(2), [Is].EqualTo({"r2", "r1"}))
        menu.MenuItems(1).PerformClick()
        Assert.That(projectName, [Is].EqualTo("r1"))
        Raise(hp4xdev2frm.panelRecentProjects.Controls.OfType(Of Label)().First(Function(l) l.Text = "r2"), "OnDoubleClick", EventArgs.Empty)
        Assert.That(projectName, [Is].EqualTo("r2"))
        Answer(Press("OK"))
        hp4xdev2frm.menuClearRecentProjectsHistory.PerformClick()
        ' Clearing the history keeps only the open project, so one entry is left in the count and
        ' in the menu.
        Assert.That({gNumRecentProjects, menu.MenuItems.Count}, [Is].EqualTo({1, 1}))
        Assert.That(gRecentProjects(1), [Is].EqualTo(projectPath))
    End Sub

    <Test>
    Public Sub The_send_option_toggles_with_its_tip()
        ' Two clicks bring the option back to where it began. The tip read after each click must
        ' swap, whichever way it started.
        Dim was As Boolean = sendOnlyUpdatedVars
        ClickOn(hp4xdev2frm.pictBoxSetSendVarOption)
        Assert.That(sendOnlyUpdatedVars, [Is].EqualTo(Not was))
        Dim tip As String = hp4xdev2ToolTip.GetToolTip(hp4xdev2frm.pictBoxSetSendVarOption)
        ClickOn(hp4xdev2frm.pictBoxSetSendVarOption)
        Assert.That({tip, hp4xdev2ToolTip.GetToolTip(hp4xdev2frm.pictBoxSetSendVarOption)},
                    [Is].EqualTo(If(was, {"Send all variables to HP always", "Send only updated variables to HP"}, {"Send only updated variables to HP", "Send all variables to HP always"})))
    End Sub

    <Test>
    Public Sub A_missing_or_cut_short_project_file_is_refused_and_left_as_it_is_and_a_failed_save_keeps_the_changes()
        Dim d As String = Build("broken")
        Answer(Pick(Path.Combine(d, "whole.hp2")))
        SaveProject(False)
        Dim text As String = File.ReadAllText(projectPath)
        ' Integer division keeps the first half, e.g. 101 characters gives 50.
        Dim cut As String = NewFile(d, "cut.hp2", text.Substring(0, text.Length \ 2))
        Answer(Press("OK"), Press("OK"))
        OpenProject(Path.Combine(d, "missing.hp2"))
        OpenProject(cut)
        ' The missing file and the cut one both give the same error, and "whole" stays open.
        Assert.That(Said.Skip(Said.Count - 2), [Is].EqualTo({"Open Project: Error opening HP4X project!", "Open Project: Error opening HP4X project!"}))
        Assert.That(projectName, [Is].EqualTo("whole"))
        Answer(Press("OK"))
        UpdateLastDownloadProjectFile(cut)
        ' Recording a download date on the cut file leaves its text as it was.
        Assert.That(File.ReadAllText(cut), [Is].EqualTo(text.Substring(0, text.Length \ 2)))
        Add_Var(d, Path.GetFileName(NewFile(d, "w.hp", "<< 2 >>")))
        ' Deleting the folder makes the save fail. SaveProject returns False and projectUpdated
        ' stays True, so the changes still count as unsaved.
        Directory.Delete(d, True)
        Answer(Press("OK"))
        Assert.That(SaveProject(False), [Is].False)
        Assert.That({Said.Last(), CStr(projectUpdated)}, [Is].EqualTo({"Save Project: Error saving HP4X project!", "True"}))
    End Sub

End Class
