Imports System.IO

''' <summary>
''' Order(2) runs this fixture right after StartTests, on the forms that fixture leaves.
''' </summary>
<TestFixture, Order(2)>
Public Class PathTests
    Inherits ProgramTest

    <Test>
    Public Sub File_view_expands_the_tree_at_any_depth_and_lists_a_folders_files()
        Dim d As String = NewFolder("tree")
        Directory.CreateDirectory(Path.Combine(d, "one", "two"))
        NewFile(Path.Combine(d, "one", "two"), "prog.hp", "x")
        SetUpView(DOWNLOAD_FILE_VIEW)
        ' ShowFolder returns the node it reaches, here two levels below d, so expanding works
        ' below the first level.
        Dim node As TreeNode = ShowFolder(Path.Combine(d, "one", "two"))
        Assert.That(node.Text, [Is].EqualTo("two"))
        Assert.That(Listed(), [Is].EqualTo({"prog.hp"}))
    End Sub

    <Test>
    Public Sub Project_view_for_IO_lists_the_folders_projects_marked_when_they_need_a_download()
        Dim d As String = NewFolder("io-projects")
        Add_Var(d, Path.GetFileName(NewFile(d, "a.hp", "<< 1 >>")))
        Answer(Pick(Path.Combine(d, "new.hp2")))
        SaveProject(True)
        ' sent.hp2 is a copy of new.hp2, and only the copy is recorded as downloaded. The marks
        ' therefore differ by that record alone: 14 for new.hp2, 8 for sent.hp2.
        File.Copy(Path.Combine(d, "new.hp2"), Path.Combine(d, "sent.hp2"))
        UpdateLastDownloadProjectFile(Path.Combine(d, "sent.hp2"))
        SetUpView(DOWNLOAD_PROJECT_VIEW)
        ShowFolder(d)
        Dim marks = hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.ImageIndex)
        Assert.That(marks("new.hp2"), [Is].EqualTo(14))
        Assert.That(marks("sent.hp2"), [Is].EqualTo(8))
    End Sub

    <Test>
    Public Sub Dialogs_and_the_file_list_give_the_right_names_and_folders()
        Dim d As String = NewFolder("dialogs")
        NewFile(d, "prog.hp", "<< 1 >>")
        NewFile(d, "ins.txt", "INSERTED")
        Answer(Pick(Path.Combine(d, "prog.hp")))
        ' Opening with an empty name takes the file picked in the dialog. The tab title drops the
        ' extension, so prog.hp gives "prog".
        Open_Var("")
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("prog"))
        Answer(Pick(Path.Combine(d, "ins.txt")))
        InsertFile()
        Assert.That(Editor().Text, Does.Contain("INSERTED"))
        ' The answers follow the order in which the dialogs come. The variable's folder and name
        ' then follow the picked path.
        Answer(Press("Yes"), Pick(Path.Combine(d, "saved")), Press("Yes"))
        Save_Var(True)
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("saved"))
        Assert.That({var_path_var(num_var_var), var_name_var(num_var_var)}, [Is].EqualTo({d, "saved"}))
        Answer(Press("Yes"), Pick(Path.Combine(d, "pic")), Press("Yes"), Press("Yes"))
        SaveGrob()
        Assert.That({var_path_grob(num_var_grob), var_name_grob(num_var_grob)}, [Is].EqualTo({d, "pic"}))
        Dim dated As Date = var_edited_date_grob(num_var_grob)
        ' The 20 ms pause keeps the second save's date strictly later than the first, so
        ' GreaterThan can hold.
        Threading.Thread.Sleep(20)
        Answer(Press("Yes"), Pick(Path.Combine(d, "pic")), Press("OK"))
        SaveGrob()
        Assert.That(var_edited_date_grob(num_var_grob), [Is].GreaterThan(dated))
        Answer(Pick(Path.Combine(d, "pic")), Press("OK"))
        OpenGrob()
        Answer(Pick(Path.Combine(d, "prog.hp")))
        ' Adding with an empty folder and name goes through the dialog. The name keeps its
        ' extension, unlike the tab title.
        Add_Var("", "")
        Assert.That({var_path_var(num_var_var), var_name_var(num_var_var)}, [Is].EqualTo({d, "prog.hp"}))
        SetUpView(DOWNLOAD_FILE_VIEW)
        ShowFolder(d)
        hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "ins.txt").Selected = True
        ' The list's two actions on ins.txt: the first opens it as tab "ins", the second adds it
        ' with the name "ins.txt" and a folder that exists.
        processListViewHP4XDEV2_Item1()
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("ins"))
        processListViewHP4XDEV2_Item2()
        Assert.That(var_name_var(num_var_var), [Is].EqualTo("ins.txt"))
        Assert.That(Directory.Exists(var_path_var(num_var_var)), [Is].True)
    End Sub

    <Test>
    Public Sub A_project_opened_saved_as_and_reopened_from_the_recent_list_selects_its_folder()
        Dim d As String = NewFolder("projects")
        Add_Var(d, Path.GetFileName(NewFile(d, "v.hp", "<< 2 >>")))
        Answer(Pick(Path.Combine(d, "first.hp2")), Pick(Path.Combine(d, "second.hp2")))
        SaveProject(True)
        ' projectUpdated is set between the two save-as calls, which leave the project named after
        ' the second file.
        projectUpdated = True
        SaveProject(True)
        Assert.That({projectName, hp4xdev2frm.lblProjectName.Text}, [Is].EqualTo({"second", "second"}))
        Restart()
        ' Opening first.hp2 after the restart puts it first in the recent list, so item 1, the
        ' second entry, is second.hp2.
        Answer(Pick(Path.Combine(d, "first.hp2")))
        OpenProject("")
        Assert.That(projectName, [Is].EqualTo("first"))
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("v"))
        Restart()
        hp4xdev2frm.menuItemRecentProjects.MenuItems(1).PerformClick()
        Assert.That(projectPath, [Is].EqualTo(Path.Combine(d, "second.hp2")))
        SetUpProjectViewForLastProject(projectPath)
        ' The tree selects the project's folder "projects", under the tests' own folder
        ' "hp4xdev2-tests".
        Assert.That(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.Text, [Is].EqualTo("projects"))
        Assert.That(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.Parent.Text, [Is].EqualTo("hp4xdev2-tests"))
    End Sub

    <Test>
    Public Sub Files_dropped_from_the_calculator_are_saved_into_the_selected_folder()
        Dim calc As String = NewFolder("calc")
        Dim d As String = NewFolder("dropped")
        Dim dropped As String = NewFile(calc, "GAME.hp.txt", "<< 3 >>")
        SetUpView(DOWNLOAD_FILE_VIEW)
        ShowFolder(d)
        ' A name with two extensions loses only the last: GAME.hp.txt is saved as GAME.hp in the
        ' shown folder, and the list is refreshed to show it.
        Raise(hp4xdev2frm.listViewHP4XDEV2, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {dropped}), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy))
        Assert.That(File.ReadAllText(Path.Combine(d, "GAME.hp")), [Is].EqualTo("<< 3 >>"))
        Assert.That(Listed(), [Is].EqualTo({"GAME.hp"}))
    End Sub

End Class
