Imports System.IO

''' <summary>
''' Runs sixth among the ordered fixtures, with the same restart and answer checks as the editor
''' tests.
''' </summary>
<TestFixture, Order(6)>
Public Class WindowTests
    Inherits ProgramTest

    ''' <summary>
    ''' The answers are queued before opening because the command list window is modal; the first
    ''' answer runs inside it.
    ''' </summary>
    Private Sub InCommandList(ParamArray acts() As Action(Of Form))
        Answer(acts)
        hp4xdev2frm.menuItemCommandList.PerformClick()
    End Sub

    <Test>
    Public Sub The_command_list_refuses_empty_and_listed_names_adds_a_new_one_for_saving_and_reverts()
        Dim cmd As hp4xdev2CmdForm = hp4xdev2CmdListfrm
        Dim listed As Integer, before As Integer = numCmdFuncNames
        ' Inside the window, an empty name and the name that is first in the list are each
        ' refused, and then swapall is added. The three OKs answer the message boxes that follow,
        ' in order.
        InCommandList(Sub(f)
                          listed = cmd.listviewCommands.Items.Count
                          cmd.textboxCommand.Text = ""
                          cmd.buttonAddCommand.PerformClick()
                          cmd.textboxCommand.Text = hp4xcmdlst(0)
                          cmd.buttonAddCommand.PerformClick()
                          cmd.textboxCommand.Text = "swapall"
                          cmd.buttonAddCommand.PerformClick()
                          cmd.buttonCloseCommandTool.PerformClick()
                      End Sub, Press("OK"), Press("OK"), Press("OK"))
        Assert.That(listed, [Is].EqualTo(before))
        ' Said(0) is the command window, so the third entry is the refusal of the listed name.
        Assert.That(Said(2), Does.EndWith("' is already in the list!"))
        ' Adding grows both the count and the array by one.
        Assert.That({numCmdFuncNames, hp4xcmdlst.Length}, [Is].EqualTo({before + 1, before + 1}))
        Assert.That(cmd.listviewCommands.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text), Has.Member("swapall"))
        Dim d As String = NewFolder("commands")
        Open_Var(NewFile(d, "C", "<< swapall >>"))
        Answer(Press("Yes"))
        Save_Var(False)
        ' The added name is now written in capitals when a variable is saved, after the Yes
        ' answers the save question.
        Assert.That(File.ReadAllText(Path.Combine(d, "C")), [Is].EqualTo("<< SWAPALL >>" & vbCrLf))
        InCommandList(Sub(f)
                          ' Revert returns the list to hp4xcmdlst0, which removes swapall.
                          cmd.buttonRevert.PerformClick()
                          cmd.buttonCloseCommandTool.PerformClick()
                      End Sub, Press("OK"))
        Assert.That(hp4xcmdlst, Has.No.Member("swapall"))
        Assert.That(numCmdFuncNames, [Is].EqualTo(hp4xcmdlst0.Length))
    End Sub

    <Test>
    Public Sub About_shows_the_intro_with_its_close_button_and_register_closes_with_OK()
        ' The loop checks that the intro window can be closed and then shown again.
        For i As Integer = 1 To 2
            hp4xdev2frm.menuItemAbout.PerformClick()
            Assert.That({hp4xdev2Introfrm.Visible, hp4xdev2Introfrm.buttonClose.Visible}, [Is].EqualTo({True, True}))
            Assert.That(hp4xdev2Introfrm.lblSharewareVersion.Text, Does.StartWith("Shareware Version"))
            hp4xdev2Introfrm.buttonClose.PerformClick()
            Assert.That(hp4xdev2Introfrm.Visible, [Is].False)
        Next
        Answer(Press("OK"), Press("OK"))
        hp4xdev2frm.menuItemRegister.PerformClick()
        ClickOn(hp4xdev2frm.pictBoxRegister)
        ' Each register window adds its caption followed by an empty text part.
        Assert.That(Said, [Is].EqualTo({"Register HP4XDEV2: ", "Register HP4XDEV2: "}))
    End Sub

    <Test>
    Public Sub The_view_menu_and_pictures_switch_the_views_and_the_editors()
        Dim views As New List(Of String)
        ' Each switch records the label text. Menu items and pictures are mixed so that every view
        ' is reached both ways.
        hp4xdev2frm.menuItemViewDownloadFile.PerformClick() : views.Add(hp4xdev2frm.lblViewType.Text)
        ClickOn(hp4xdev2frm.pictBoxDownloadProjView) : views.Add(hp4xdev2frm.lblViewType.Text)
        hp4xdev2frm.menuItemViewDownloadFromCalculator.PerformClick() : views.Add(hp4xdev2frm.lblViewType.Text)
        ClickOn(hp4xdev2frm.pictBoxProjectView) : views.Add(hp4xdev2frm.lblViewType.Text)
        ClickOn(hp4xdev2frm.pictBoxDownloadFileView) : views.Add(hp4xdev2frm.lblViewType.Text)
        hp4xdev2frm.menuItemViewDownloadProject.PerformClick() : views.Add(hp4xdev2frm.lblViewType.Text)
        ClickOn(hp4xdev2frm.pictBoxFromToCalcView) : views.Add(hp4xdev2frm.lblViewType.Text)
        hp4xdev2frm.menuItemViewProject.PerformClick() : views.Add(hp4xdev2frm.lblViewType.Text)
        Assert.That(views, [Is].EqualTo({"File View", "Download Project View", "Modified File(s) From Calculator View", "Project View",
                                         "File View", "Download Project View", "Modified File(s) From Calculator View", "Project View"}))
        hp4xdev2frm.menuItemViewGrobEditor.PerformClick()
        Assert.That({hp4xdev2frm.panelGrobEditor.Visible, hp4xdev2frm.panelVarEditor.Visible}, [Is].EqualTo({True, False}))
        ClickOn(hp4xdev2frm.pictBoxViewVarEditor)
        Assert.That({hp4xdev2frm.panelGrobEditor.Visible, hp4xdev2frm.panelVarEditor.Visible}, [Is].EqualTo({False, True}))
        ClickOn(hp4xdev2frm.pictBoxViewGrobEditor)
        ' The GROB view picture is followed by the variable editor menu, so the final mode is the
        ' variable editor.
        hp4xdev2frm.menuItemViewVarEditor.PerformClick()
        Assert.That(toolMode, [Is].EqualTo(VIEW_VAR_EDITOR))
    End Sub

    <Test>
    Public Sub Exit_asks_about_calculator_files_edited_variables_and_the_project_and_cancel_keeps_the_window()
        Dim d As String = NewFolder("exit")
        Dim f As String = NewFile(d, "FROMCALC", "<< 5 >>")
        ' Calling the drop handler directly opens the file as a variable from the calculator. That
        ' makes exit ask about calculator files first.
        richtextboxDragDrop(Nothing, New DragEventArgs(New DataObject(DataFormats.FileDrop, {f}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        Type("edited")
        ' Cancelling the calculator question keeps the window open when it is closed.
        Answer(Press("Cancel"))
        hp4xdev2frm.Close()
        Assert.That(hp4xdev2frm.Visible, [Is].True)
        ' OK passes the calculator question, and Cancel on the save question for the edited
        ' variable keeps the window.
        Answer(Press("OK"), Press("Cancel"))
        hp4xdev2frm.menuItemExit.PerformClick()
        Assert.That(hp4xdev2frm.Visible, [Is].True)
        ' Clearing the flag and adding the file to the project removes the calculator question. No
        ' to the variable and Cancel to the project save then keep the window.
        vareditorinfo(0).fromCalc = False
        Add_Var(d, "FROMCALC")
        Answer(Press("No"), Press("Cancel"))
        hp4xdev2frm.Close()
        Assert.That(hp4xdev2frm.Visible, [Is].True)
        ' Five windows in all: two calculator questions, two save questions for FROMCALC and the
        ' project save question.
        Assert.That(Said, [Is].EqualTo({"Exit hp4xdev2: There may be file(s) from calculator updated!" & vbCrLf & "OK to exit hp4xdev2?",
                                        "Exit hp4xdev2: There may be file(s) from calculator updated!" & vbCrLf & "OK to exit hp4xdev2?",
                                        "Save Variable: Save 'FROMCALC'?", "Save Variable: Save 'FROMCALC'?", "Save HP4X Project: "}))
        ' exitCloseVar must be False after every cancelled exit.
        Assert.That(exitCloseVar, [Is].False)
    End Sub

End Class
