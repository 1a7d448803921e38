Imports System.IO

''' <summary>
''' Order(1) runs this fixture first. It does not inherit ProgramTest and starts the program itself
''' through modMain.Main.
''' </summary>
<TestFixture, Order(1)>
Public Class StartTests

    ''' <summary>
    ''' The folder of the program's assembly, where the settings files are read and written. gCurDir
    ''' must end up equal to it.
    ''' </summary>
    Public Shared ReadOnly Dir As String = Path.GetDirectoryName(GetType(modMain).Assembly.Location)

    <Test, Order(1)>
    Public Sub Main_shows_the_intro_then_the_main_window_with_the_last_editors_and_exit_writes_the_settings()
        ' Removing these files first means the ini read is the one written below, and an existing
        ' hp4xcmdlst afterwards shows that this run wrote it.
        For Each f In {"hp4xdev2.ini", "hp4xdev2.pxc", "hp4xcmdlst"}
            File.Delete(Path.Combine(Dir, f))
        Next
        Dim kept As String = NewFile(NewFolder("start"), "v.hp", "<< 1 >>")
        ' The settings line names the kept v.hp, which the main window reopens read-only. lastRun
        ' holds the text so the last check can show that exit rewrote the file.
        Dim lastRun As String = File.ReadAllText(NewFile(Dir, "hp4xdev2.ini", "2,#TRUE#,"""",0,#FALSE#,#FALSE#,#FALSE#,#TRUE#,""" & kept & """,0,#FALSE#,#TRUE#,#FALSE#,1,"""",0" & vbCrLf))
        Dim introText As String = "", roots As Integer, firstRoot As String = "", view As String = "", glyph As Integer, reopened As String = ""
        ' The handlers run as the forms appear. The first reads the intro's label; the second
        ' records the main window's state and closes it, so Main can return.
        Answer(Sub(f) introText = hp4xdev2Introfrm.lblSharewareVersion.Text,
               Sub(f)
                   roots = hp4xdev2frm.treeViewHP4XDEV2.Nodes.Count
                   firstRoot = hp4xdev2frm.treeViewHP4XDEV2.Nodes(0).Text
                   view = hp4xdev2frm.lblViewType.Text
                   glyph = cw1(CHAR_SIZE_SMALL, 34)
                   reopened = hp4xdev2frm.tabVarEditor.SelectedTab.Text & " " & vareditorinfo(0).isReadOnly
                   f.Close()
               End Sub)
        modMain.Main()
        Done()
        Assert.That(introText, [Is].EqualTo("Shareware Version  0- 30"))
        Assert.That(roots, [Is].GreaterThan(0))
        Assert.That(firstRoot, [Is].EqualTo(Directory.GetLogicalDrives()(0)))
        Assert.That(view, [Is].EqualTo("Project View"))
        Assert.That(toolMode, [Is].EqualTo(VIEW_VAR_EDITOR))
        Assert.That(enableChar, [Is].True)
        Assert.That(glyph, [Is].EqualTo(3))
        Assert.That(reopened, [Is].EqualTo("v True"))
        Assert.That(gCurDir, [Is].EqualTo(Dir))
        Assert.That(File.ReadAllText(Path.Combine(Dir, "hp4xdev2.ini")), [Is].Not.EqualTo(lastRun))
        Assert.That(File.Exists(Path.Combine(Dir, "hp4xcmdlst")), [Is].True)
        ' The process would end here; the later tests go on with the same forms.
        exitCloseVar = False
    End Sub

    <Test, Order(2)>
    Public Sub The_run_count_read_from_the_settings_gives_a_notice_past_20_and_refuses_past_30()
        Dim results As New List(Of Integer)
        ' Each count is stored one lower. Saving and reading back raises it by one, e.g. 19 reads
        ' as 20, and isAllowedToRun judges that value.
        For Each runs In {20, 21, 30, 31}
            numTimesUsed = runs - 1
            SaveApplicationInfo()
            GetApplicationInfo()
            Assert.That(numTimesUsed, [Is].EqualTo(runs))
            results.Add(isAllowedToRun())
        Next
        ' 20 runs freely, 21 and 30 run with a notice, and 31 is refused.
        Assert.That(results, [Is].EqualTo({ALLOWED_TO_RUN, ALLOWED_TO_RUN_WITH_NOTICE, ALLOWED_TO_RUN_WITH_NOTICE, NOT_ALLOWED_TO_RUN_WITH_NOTICE}))
    End Sub

    <Test, Order(3)>
    Public Sub Past_30_runs_the_intro_shows_the_register_form_and_never_the_main_window()
        ' Said is emptied so the indices below count from this test.
        Said.Clear()
        numTimesUsed = 31
        ' The first handler only checks that the intro is the form shown. With 31 runs the two OK
        ' answers meet the register messages, and the main window never opens.
        Answer(Sub(f) Assert.That(f, [Is].SameAs(hp4xdev2Introfrm)), Press("OK"), Press("OK"))
        hp4xdev2frm.timerhp4xdev2.Enabled = True
        hp4xdev2Introfrm.ShowDialog()
        Done()
        Assert.That(Said(1), [Is].EqualTo("HP4XDEV2: Please register your copy of this software."))
        Assert.That(Said(2), [Is].EqualTo("Register HP4XDEV2: "))
    End Sub

    <Test, Order(4)>
    Public Sub The_settings_written_on_exit_are_read_back_at_the_next_start()
        Restart()
        Dim d As String = NewFolder("settings")
        Add_Var(d, Path.GetFileName(NewFile(d, "v.hp", "<< 1 >>")))
        Answer(Pick(Path.Combine(d, "kept.hp2")))
        SaveProject(True)
        hp4xdev2frm.Bounds = New Rectangle(310, 70, 790, 700)
        varEditorColor = Color.Blue
        varEditorFont = New Font(FontFamily.GenericMonospace, 12, FontStyle.Bold Or FontStyle.Italic)
        SetToolView(VIEW_GROB_EDITOR)
        ' The press and release at (17, 19), written as 4*4+1 and 6*3+1, draw the cell that
        ' grob_cells(5, 7) reads back at the end.
        Mouse(hp4xdev2frm.pictBoxGrobWorkSpace, "OnMouseDown", 4 * 4 + 1, 6 * 3 + 1)
        Mouse(hp4xdev2frm.pictBoxGrobWorkSpace, "OnMouseUp", 4 * 4 + 1, 6 * 3 + 1)
        Answer(Sub(f)
                   hp4xdev2CmdListfrm.textboxCommand.Text = "mycmd"
                   hp4xdev2CmdListfrm.buttonAddCommand.PerformClick()
                   hp4xdev2CmdListfrm.buttonCloseCommandTool.PerformClick()
               End Sub, Press("OK"))
        hp4xdev2frm.menuItemCommandList.PerformClick()
        ' 4 is written here and must read back as 5.
        numTimesUsed = 4
        Dim fontName As String = varEditorFont.Name
        SaveApplicationInfo()

        Restart()
        Answer(Press("OK"), Press("OK"), Sub(f)
                                             hp4xdev2CmdListfrm.buttonRevert.PerformClick()
                                             hp4xdev2CmdListfrm.buttonCloseCommandTool.PerformClick()
                                         End Sub, Press("OK"))
        ' After the restart, the history is cleared, a new GROB is made and the command list is
        ' reverted, so memory no longer matches what was saved.
        clearRecentProjectHistory()
        New_Grob()
        hp4xdev2frm.menuItemCommandList.PerformClick()
        Done()
        ' Revert has dropped mycmd from the list in memory, so the read below must bring it back
        ' from the saved settings.
        Assert.That(hp4xcmdlst, Has.No.Member("mycmd"))
        ' Each value is set to something other than what was saved, so every check after
        ' GetApplicationInfo proves the value came from the file.
        hp4xdev2frm.Bounds = New Rectangle(300, 60, 760, 640)
        varEditorColor = Color.Black
        varEditorFont = New Font(FontFamily.GenericSansSerif, 9)
        numTimesUsed = 0
        GetApplicationInfo()

        Assert.That(projectPath, [Is].EqualTo(Path.Combine(d, "kept.hp2")))
        Assert.That(gRecentProjects(1), [Is].EqualTo(projectPath))
        Assert.That({ghp4xdev2frmPosX, ghp4xdev2frmPosY, ghp4xdev2frmWidth, ghp4xdev2frmHeight}, [Is].EqualTo({310, 70, 790, 700}))
        Assert.That(varEditorColor.ToArgb(), [Is].EqualTo(Color.Blue.ToArgb()))
        Assert.That({varEditorFont.Name, varEditorFont.Size.ToString(), varEditorFont.Style.ToString()}, [Is].EqualTo({fontName, "12", "Bold, Italic"}))
        Assert.That(grob_cells(5, 7), [Is].EqualTo(1))
        Assert.That(grob_colors(5, 7).ToArgb(), [Is].EqualTo(Color.Black.ToArgb()))
        Assert.That(hp4xcmdlst, Has.Member("mycmd"))
        Assert.That(numTimesUsed, [Is].EqualTo(5))
    End Sub

End Class
