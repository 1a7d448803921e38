Imports System.IO

''' <summary>
''' Order(7) places this fixture after those with lower numbers, such as StartTests at 1 and
''' PathTests at 2, and its tests work on the program's forms as the earlier fixtures leave them.
''' </summary>
<TestFixture, Order(7)>
Public Class LinkTests
    Inherits ProgramTest

    ''' <summary>A window beside the program that takes dropped files, as the calculator's connection program does.</summary>
    Private Class Target
        Inherits Form
        ''' <summary>
        ''' Holds the paths of the last drop. DragToTarget resets it to an empty array before each
        ''' drag, so an empty result means nothing arrived.
        ''' </summary>
        Public Dropped As String() = {}
        Public Sub New()
            StartPosition = FormStartPosition.Manual
            ' The window covers x 1100 to 1260 and y 600 to 760. Every point the xdotool commands
            ' in DragToTarget use, such as 1200,700 or 1160,660, falls inside it.
            Bounds = New Rectangle(1100, 600, 160, 160)
            AllowDrop = True
            ' Copy is set on entry and again on every move over the window, so the drop is
            ' accepted wherever the pointer stops inside it.
            AddHandler DragEnter, Sub(s, e) e.Effect = DragDropEffects.Copy
            AddHandler DragOver, Sub(s, e) e.Effect = DragDropEffects.Copy
            AddHandler DragDrop, Sub(s, e) Dropped = CType(e.Data.GetData(DataFormats.FileDrop), String())
        End Sub
    End Class

    ''' <summary>
    ''' Shared, so one window serves every call and every test of the fixture. It is made on first
    ''' use and after that is only shown again.
    ''' </summary>
    Private Shared calculator As Target

    ''' <summary>Drags the selected list item onto the calculator window with the mouse, as a user would.</summary>
    Private Function DragToTarget() As String()
        If calculator Is Nothing Then calculator = New Target()
        calculator.Dropped = {}
        calculator.Show()
        Dim list As ListView = hp4xdev2frm.listViewHP4XDEV2
        ' Scrolls the first selected item into view. The drag below is raised for
        ' SelectedItems(0), the same item.
        list.EnsureVisible(list.SelectedIndices(0))
        Application.DoEvents()
        ' A real click at 1200,700, inside the target, brings that window forward. The pointer is
        ' then parked at 10,10, away from it, so the drag begins outside the target.
        Process.Start("xdotool", "mousemove 1200 700 click 1 mousemove 10 10").WaitForExit()
        ' About 200 ms of pumping, 20 rounds of 10 ms, lets the click and the window's activation
        ' be handled before the drag starts.
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
        ' The mouse script is started before the drag is raised and first waits a second, because
        ' the drag begun by the item-drag event may hold this thread until the button is released.
        ' It then enters the target in three steps, which gives enter and over events, and presses
        ' and releases the button at 1160,660 to drop.
        Dim mouse As Process = Process.Start("sh", "-c ""sleep 1; xdotool mousemove 1120 620; sleep 0.3; xdotool mousemove 1150 650; sleep 0.3; " &
            "xdotool mousemove 1160 660; sleep 1; xdotool mousedown 1; sleep 0.2; xdotool mouseup 1; sleep 0.3""")
        Raise(list, "OnItemDrag", New ItemDragEventArgs(MouseButtons.Left, list.SelectedItems(0)))
        ' Pumping goes on until the script has ended, so the drop handler has run before Dropped
        ' is read.
        PumpUntil(Function() mouse.HasExited)
        Return calculator.Dropped
    End Function

    ''' <summary>
    ''' Gives each item as name=image index, joined with commas, e.g. "p.hp2=14". The tests read 14
    ''' as a project that needs a download and 8 as one already downloaded.
    ''' </summary>
    Private Function Marks() As String
        Return String.Join(",", hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "=" & i.ImageIndex))
    End Function

    ''' <summary>
    ''' Keeps the text after the last "\" or "/", so a path built with "\" still yields its name
    ''' where "/" is the separator, e.g. "/tmp/d\A" gives "A".
    ''' </summary>
    Private Shared Function Names(paths As String()) As String()
        Return paths.Select(Function(p) p.Substring(p.LastIndexOfAny("\/".ToCharArray()) + 1)).ToArray()
    End Function

    <Test>
    Public Sub The_file_view_sends_files_to_the_calculator_and_saves_files_from_it_asking_before_replacing()
        Dim d As String = NewFolder("link-files")
        NewFile(d, "PROG", "<< 1 >>")
        SetUpView(DOWNLOAD_FILE_VIEW)
        ShowFolder(d)
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        Dim sent As String() = DragToTarget()
        ' The sent path may join folder and name with "\". Turning that into "/" before
        ' GetFullPath lets it compare equal to the path Path.Combine builds.
        Assert.That(Path.GetFullPath(sent.Single().Replace("\", "/")), [Is].EqualTo(Path.Combine(d, "PROG")))
        Dim calc As String = NewFolder("link-calc")
        ' The dropped file is PROG.hp, yet the checks read d/PROG: the drop saves it without its
        ' last extension, so it meets the existing PROG and raises the replace question. Key state
        ' and position are 0, every effect is allowed, and the effect starts as None.
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {NewFile(calc, "PROG.hp", "<< 2 >>")}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(hp4xdev2frm.listViewHP4XDEV2, "OnDragEnter", drop)
        ' After the enter event the effect must equal All, the allowed set given above, which
        ' shows the view takes file drops.
        Assert.That(drop.Effect, [Is].EqualTo(DragDropEffects.All))
        ' The same drop is raised twice. Answered No, the file keeps "<< 1 >>"; answered Yes, it
        ' gets "<< 2 >>".
        Answer(Press("No"))
        Raise(hp4xdev2frm.listViewHP4XDEV2, "OnDragDrop", drop)
        Assert.That(File.ReadAllText(Path.Combine(d, "PROG")), [Is].EqualTo("<< 1 >>"))
        Answer(Press("Yes"))
        Raise(hp4xdev2frm.listViewHP4XDEV2, "OnDragDrop", drop)
        Assert.That(File.ReadAllText(Path.Combine(d, "PROG")), [Is].EqualTo("<< 2 >>"))
        Assert.That(Said(0), Does.EndWith("PROG already exists!" & vbCrLf & "OK to replace file?"))
    End Sub

    <Test>
    Public Sub The_project_view_sends_what_changed_since_the_last_download_and_records_the_download()
        Dim d As String = NewFolder("link-project")
        NewFile(d, "A", "<< 1 >>")
        NewFile(d, "B", "<< 2 >>")
        Add_Var(d, "A") : Add_Var(d, "B")
        Answer(Pick(Path.Combine(d, "p.hp2")))
        SaveProject(False)
        ' The option is switched off when it is on, so the first download sends every variable
        ' whatever their dates.
        If sendOnlyUpdatedVars Then SetSendVarToHPOption()
        SetUpView(DOWNLOAD_PROJECT_VIEW)
        ShowFolder(d)
        ' The mark is 14 before any download and 8 right after one, and the label then shows the
        ' recorded download date.
        Assert.That(Marks(), [Is].EqualTo("p.hp2=14"))
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        Assert.That(Names(DragToTarget()), [Is].EqualTo({"A", "B"}))
        Assert.That(Marks(), [Is].EqualTo("p.hp2=8"))
        Assert.That(hp4xdev2frm.lblPrjLastSent.Text, [Is].EqualTo("Project Last Downloaded: " & prj_last_sent_date.ToString()))
        ' With send-only-updated switched on and nothing changed since the download, the drag
        ' sends nothing and the program says the project is up to date.
        SetSendVarToHPOption()
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        Answer(Press("OK"))
        Assert.That(DragToTarget(), [Is].Empty)
        Assert.That(Said.Last(), Does.Contain("Project is up-to-date in calculator"))
        ' The path is joined with "\" as the program does. Once B is edited and saved but the
        ' project is not, the drag sends nothing and asks for the project to be saved first.
        Open_Var(d & "\B")
        Type("x")
        Answer(Press("Yes"))
        Save_Var(False)
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        Answer(Press("OK"))
        Assert.That(DragToTarget(), [Is].Empty)
        Assert.That(Said.Last(), [Is].EqualTo("Download Project To HP: Please save project first!"))
        SaveProject(False)
        ' Redrawing the view after the save brings the mark back to 14. The drag then sends only
        ' B, the one variable changed since the last download.
        Display_File_Or_Project_View(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode)
        Assert.That(Marks(), [Is].EqualTo("p.hp2=14"))
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        Assert.That(Names(DragToTarget()), [Is].EqualTo({"B"}))
    End Sub

    <Test>
    Public Sub Edited_files_from_the_calculator_are_listed_and_a_drag_saves_sends_and_unmarks_them()
        SetUpView(DOWNLOAD_FILE_FROM_CALC_VIEW)
        ' This message stands in the view while no edited upload exists.
        Assert.That(hp4xdev2frm.lblListView.Text, [Is].EqualTo("There is no modified file uploaded from the calculator."))
        Dim calc As String = NewFolder("link-upload")
        Dim f As String = NewFile(calc, "GAME.hp", "<< 3 >>")
        ' The file is handed straight to the editor's drop handler. The typed "9" marks it edited,
        ' so it is listed as GAME, without .hp, with image index 9.
        richtextboxDragDrop(Nothing, New DragEventArgs(New DataObject(DataFormats.FileDrop, {f}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        Type("9")
        Assert.That({hp4xdev2frm.listViewHP4XDEV2.Visible, viewMode}, [Is].EqualTo({True, DOWNLOAD_FILE_FROM_CALC_VIEW}))
        Assert.That(Marks(), [Is].EqualTo("GAME=9"))
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        ' The drag sends the original path back, after saving the editor text into that file.
        ' Carriage returns are removed before comparing, so the check holds for either line
        ' ending.
        Assert.That(DragToTarget(), [Is].EqualTo({f}))
        Assert.That(File.ReadAllText(f).Replace(vbCr, ""), [Is].EqualTo("9<< 3 >>"))
        ' After the drag the editor no longer counts as updated, and the empty-list label shows
        ' again.
        Assert.That(vareditorinfo(hp4xdev2frm.tabVarEditor.SelectedIndex).updated, [Is].False)
        Assert.That(hp4xdev2frm.lblListView.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub The_lists_context_menu_opens_a_project_or_a_variable_and_adds_a_variable()
        Dim d As String = NewFolder("link-menu")
        NewFile(d, "V", "<< 4 >>")
        Add_Var(d, "V")
        Answer(Pick(Path.Combine(d, "m.hp2")))
        SaveProject(False)
        Restart()
        ' The menu is taken once and used again after the Restart at 207.
        Dim menu As ContextMenu = hp4xdev2frm.listViewHP4XDEV2.ContextMenu
        SetUpView(DOWNLOAD_PROJECT_VIEW)
        ShowFolder(d)
        hp4xdev2frm.listViewHP4XDEV2.Items(0).Selected = True
        ' The popup is raised by hand so the menu rebuilds its items for the selection. In project
        ' view, item 0 opens the project and item 1 is hidden.
        Raise(menu, "OnPopup", EventArgs.Empty)
        Assert.That({menu.MenuItems(0).Text, CStr(menu.MenuItems(1).Visible)}, [Is].EqualTo({"Open Project", "False"}))
        menu.MenuItems(0).PerformClick()
        Assert.That(projectName, [Is].EqualTo("m"))
        SetUpView(DOWNLOAD_FILE_VIEW)
        ShowFolder(d)
        hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "V").Selected = True
        Raise(menu, "OnPopup", EventArgs.Empty)
        ' In file view, with project m loaded, item 1 offers to add the variable to m by name.
        Assert.That({menu.MenuItems(0).Text, menu.MenuItems(1).Text}, [Is].EqualTo({"Open Variable", "Add Variable To Project 'm'"}))
        Restart()
        SetUpView(DOWNLOAD_FILE_VIEW)
        ShowFolder(d)
        hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "V").Selected = True
        ' After Restart the items are clicked with no popup. Item 0 opens V in a tab, and item 1
        ' adds it as the only variable, at index 1.
        menu.MenuItems(0).PerformClick()
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("V"))
        menu.MenuItems(1).PerformClick()
        Assert.That({var_name_var(num_var_var), CStr(num_var_var)}, [Is].EqualTo({"V", "1"}))
    End Sub

End Class
