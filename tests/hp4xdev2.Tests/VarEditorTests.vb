Imports System.IO

<TestFixture, Order(3)>
Public Class VarEditorTests
    Inherits ProgramTest

    Const Head As String = "%%HP: T(3)A(D)F(.);"

    Private Function Tabs() As TabControl
        Return hp4xdev2frm.tabVarEditor
    End Function

    <Test>
    Public Sub New_and_open_show_the_name_and_an_open_file_is_only_brought_forward()
        Dim d As String = NewFolder("open")
        Dim prog As String = NewFile(d, "PROG.hp", Head & vbCrLf & "<< 1 >>")
        Dim pic As String = NewFile(d, "PIC", Head & vbCrLf & "GROB 8 2 FF00")
        hp4xdev2frm.menuItemNewVar.PerformClick()
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("Variable " & Str(gNewVarIndx)))
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf))
        Open_Var(prog)
        Assert.That({Tabs().SelectedTab.Text, Shown()}, [Is].EqualTo({"PROG", Head & vbLf & "<< 1 >>"}))
        Open_Var(pic)
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("PIC"))
        Assert.That(vareditorinfo(Tabs().SelectedIndex).isGrob, [Is].True)
        Assert.That(Tabs().SelectedTab.Controls(0), [Is].InstanceOf(Of PictureBox))
        Open_Var(prog)
        Assert.That({Tabs().TabCount, Tabs().SelectedIndex}, [Is].EqualTo({3, 1}))
    End Sub

    <Test>
    Public Sub Save_writes_command_names_in_capitals_outside_strings_and_comments_and_dates_the_project_variable()
        Dim d As String = NewFolder("save")
        Dim f As String = NewFile(d, "CAPS.hp", Head & vbCrLf & "<< if x then ""if then"" end >>" & vbCrLf & "@ if comment" & vbCrLf & "  dup drop")
        Add_Var(d, "CAPS.hp")
        Dim before As Date = var_edited_date_var(1)
        Threading.Thread.Sleep(20)
        ClickOn(hp4xdev2frm.pictBoxOpenAllVar)
        Answer(Press("Yes"))
        hp4xdev2frm.menuItemSaveVar.PerformClick()
        Dim saved As String = File.ReadAllText(f)
        Assert.That(saved, Does.Contain("<< IF x THEN ""if then"" END >>" & vbCrLf & "@ if comment" & vbCrLf & "  DUP DROP" & vbCrLf))
        Assert.That(Shown(), Does.Contain("  DUP DROP"))
        Assert.That(var_edited_date_var(1), [Is].GreaterThan(before))
        Assert.That(projectUpdated, [Is].True)
    End Sub

    <Test>
    Public Sub Save_all_close_one_close_all_and_keep_open()
        Dim d As String = NewFolder("closing")
        Dim a As String = NewFile(d, "A", "a")
        Dim b As String = NewFile(d, "B", "b")
        Open_Var(a) : Type("1")
        Open_Var(b) : Type("2")
        Answer(Press("Yes"), Press("Yes"))
        ClickOn(hp4xdev2frm.pictBoxSaveAllVars)
        Assert.That({File.ReadAllText(a), File.ReadAllText(b)}, [Is].EqualTo({"1a" & vbCrLf, "2b" & vbCrLf}))
        Type("3")
        Answer(Press("No"))
        hp4xdev2frm.menuItemCloseVariable.PerformClick()
        Assert.That(Tabs().TabCount, [Is].EqualTo(2))
        Answer(Press("Yes"))
        ClickOn(hp4xdev2frm.pictBoxCloseVar)
        Assert.That(Tabs().TabCount, [Is].EqualTo(1))
        Open_Var(b)
        Tabs().SelectedIndex = 0
        Dim menu As ContextMenu = Editor().ContextMenu
        Raise(menu, "OnPopup", EventArgs.Empty)
        menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = "&Keep Variable Open").PerformClick()
        hp4xdev2frm.menuItemCloseAllVars.PerformClick()
        Assert.That({Tabs().TabCount, gvarEditorPage}, [Is].EqualTo({1, 1}))
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("A"))
    End Sub

    <Test>
    Public Sub Cut_copy_paste_and_undo_redo_act_on_the_last_changed_editor()
        New_Var(True)
        Type("alpha beta")
        Editor().Select(Head.Length + 2, 5)
        ClickOn(hp4xdev2frm.pictBoxVarEditorCut)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " beta"))
        Editor().Select(Editor().TextLength, 0)
        hp4xdev2frm.menuItemVarEditorPaste.PerformClick()
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalpha"))
        Editor().Select(Head.Length + 3, 4)
        hp4xdev2frm.menuItemVarEditorCopy.PerformClick()
        Editor().Select(Editor().TextLength, 0)
        ClickOn(hp4xdev2frm.pictBoxVarEditorPaste)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalphabeta"))
        Dim changed As Integer = Tabs().SelectedIndex
        New_Var(True)
        hp4xdev2frm.menuItemVarEditorUndo.PerformClick()
        Assert.That(Tabs().SelectedIndex, [Is].EqualTo(changed))
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalpha"))
        ClickOn(hp4xdev2frm.pictBoxVarEditorRedo)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalphabeta"))
    End Sub

    <Test>
    Public Sub Find_in_the_current_variable_with_match_case_whole_word_and_search_up()
        New_Var(True)
        Type("alpha Beta alphabet beta")
        Editor().Select(0, 0)
        Dim found As New List(Of Integer)
        Dim findFrm As hp4xdev2FindForm = hp4xdev2Findfrm
        Answer(Sub(f)
                   findFrm.txtBoxFindText.Text = "beta"
                   For i As Integer = 1 To 3
                       findFrm.buttonFind.PerformClick()
                       found.Add(Editor().SelectionStart - Head.Length - 2)
                   Next
                   findFrm.chkBoxMatchCase.Checked = True
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxMatchCase.Checked = False
                   findFrm.chkBoxMatchWholeWord.Checked = True
                   findFrm.txtBoxFindText.Text = "alpha"
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxMatchWholeWord.Checked = False
                   findFrm.chkBoxSearchUp.Checked = True
                   Editor().Select(Editor().TextLength, 0)
                   gFindNew = True
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxSearchUp.Checked = False
                   findFrm.buttonFindClose.PerformClick()
               End Sub, Press("OK"))
        hp4xdev2frm.menuItemFind.PerformClick()
        Assert.That(found, [Is].EqualTo({6, 20, 6, 20, 0, 11}))
        Assert.That(Said(1), [Is].EqualTo("Find: Find reached the starting point of the search of variable!"))
    End Sub

End Class
