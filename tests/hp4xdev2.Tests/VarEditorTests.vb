Imports System.IO

''' <summary>
''' Runs third among the ordered fixtures. Restart runs before each test and Done after it, so each
''' test expects no editor tab at the start, and fails if a queued answer goes unused or a window
''' appears that was not asked for.
''' </summary>
<TestFixture, Order(3)>
Public Class VarEditorTests
    Inherits ProgramTest

    ''' <summary>
    ''' The header line that a new variable starts with, 19 characters long. The tests below take
    ''' editor position Head.Length + 2 as the first character of the body.
    ''' </summary>
    Const Head As String = "%%HP: T(3)A(D)F(.);"

    Private Function Tabs() As TabControl
        Return hp4xdev2frm.tabVarEditor
    End Function

    ''' <summary>
    ''' Opening a file that is already in a tab must not add a tab. After a new variable, PROG and
    ''' PIC, the count stays 3 and PROG's tab, index 1, is brought forward.
    ''' </summary>
    <Test>
    Public Sub New_and_open_show_the_name_and_an_open_file_is_only_brought_forward()
        Dim d As String = NewFolder("open")
        Dim prog As String = NewFile(d, "PROG.hp", Head & vbCrLf & "<< 1 >>")
        Dim pic As String = NewFile(d, "PIC", Head & vbCrLf & "GROB 8 2 FF00")
        hp4xdev2frm.menuItemNewVar.PerformClick()
        ' Str puts a leading space before a positive number, so the expected tab name has two
        ' spaces after Variable. A new variable holds only the header line.
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("Variable " & Str(gNewVarIndx)))
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf))
        Open_Var(prog)
        ' The tab is named without the .hp extension, and Shown turns the file's CRLF into LF.
        Assert.That({Tabs().SelectedTab.Text, Shown()}, [Is].EqualTo({"PROG", Head & vbLf & "<< 1 >>"}))
        Open_Var(pic)
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("PIC"))
        ' A file whose body is a GROB is kept as a picture: the tab's flag is set and its first
        ' control is a PictureBox instead of a text editor.
        Assert.That(vareditorinfo(Tabs().SelectedIndex).isGrob, [Is].True)
        Assert.That(Tabs().SelectedTab.Controls(0), [Is].InstanceOf(Of PictureBox))
        Open_Var(prog)
        Assert.That({Tabs().TabCount, Tabs().SelectedIndex}, [Is].EqualTo({3, 1}))
    End Sub

    ''' <summary>
    ''' Add_Var puts CAPS.hp into the project as variable 1, and its edit date is read before the
    ''' save. The 20 ms sleep keeps the later date from being equal to it.
    ''' </summary>
    <Test>
    Public Sub Save_writes_command_names_in_capitals_outside_strings_and_comments_and_dates_the_project_variable()
        Dim d As String = NewFolder("save")
        Dim f As String = NewFile(d, "CAPS.hp", Head & vbCrLf & "<< if x then ""if then"" end >>" & vbCrLf & "@ if comment" & vbCrLf & "  dup drop")
        Add_Var(d, "CAPS.hp")
        Dim before As Date = var_edited_date_var(1)
        Threading.Thread.Sleep(20)
        ClickOn(hp4xdev2frm.pictBoxOpenAllVar)
        ' Queued before the save command, because the save question is modal and blocks until the
        ' timer in Ui answers it with Yes.
        Answer(Press("Yes"))
        hp4xdev2frm.menuItemSaveVar.PerformClick()
        Dim saved As String = File.ReadAllText(f)
        ' The commands if, then, end, dup and drop come back in capitals. The quoted "if then" and
        ' the text after @ keep their case, and the saved file ends with CRLF.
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
        ' These files have no header and Type inserts at the caret, which sits at the start, so A
        ' becomes 1a and B becomes 2b.
        Open_Var(a) : Type("1")
        Open_Var(b) : Type("2")
        ' One Yes for each of the two changed variables that save all asks about.
        Answer(Press("Yes"), Press("Yes"))
        ClickOn(hp4xdev2frm.pictBoxSaveAllVars)
        ' Saving adds a CRLF after the last line.
        Assert.That({File.ReadAllText(a), File.ReadAllText(b)}, [Is].EqualTo({"1a" & vbCrLf, "2b" & vbCrLf}))
        Type("3")
        ' Answering No leaves the tab open, so the count stays at two. The Yes below lets the
        ' close picture remove it.
        Answer(Press("No"))
        hp4xdev2frm.menuItemCloseVariable.PerformClick()
        Assert.That(Tabs().TabCount, [Is].EqualTo(2))
        Answer(Press("Yes"))
        ClickOn(hp4xdev2frm.pictBoxCloseVar)
        Assert.That(Tabs().TabCount, [Is].EqualTo(1))
        Open_Var(b)
        Tabs().SelectedIndex = 0
        Dim menu As ContextMenu = Editor().ContextMenu
        ' OnPopup is raised before the items are searched, as opening the menu would.
        Raise(menu, "OnPopup", EventArgs.Empty)
        menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = "&Keep Variable Open").PerformClick()
        ' Close all skips the tab marked keep-open, so only A stays and gvarEditorPage counts one
        ' page.
        hp4xdev2frm.menuItemCloseAllVars.PerformClick()
        Assert.That({Tabs().TabCount, gvarEditorPage}, [Is].EqualTo({1, 1}))
        Assert.That(Tabs().SelectedTab.Text, [Is].EqualTo("A"))
    End Sub

    <Test>
    Public Sub Cut_copy_paste_and_undo_redo_act_on_the_last_changed_editor()
        New_Var(True)
        Type("alpha beta")
        ' Head.Length + 2 is the first body position, so this selects alpha. Cutting it leaves "
        ' beta".
        Editor().Select(Head.Length + 2, 5)
        ClickOn(hp4xdev2frm.pictBoxVarEditorCut)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " beta"))
        Editor().Select(Editor().TextLength, 0)
        hp4xdev2frm.menuItemVarEditorPaste.PerformClick()
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalpha"))
        ' Body offset 1 with length 4 is beta, which is copied and then pasted at the end.
        Editor().Select(Head.Length + 3, 4)
        hp4xdev2frm.menuItemVarEditorCopy.PerformClick()
        Editor().Select(Editor().TextLength, 0)
        ClickOn(hp4xdev2frm.pictBoxVarEditorPaste)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalphabeta"))
        ' Undo below must act on this editor, index 0, even though a second, unchanged variable is
        ' selected by then.
        Dim changed As Integer = Tabs().SelectedIndex
        New_Var(True)
        hp4xdev2frm.menuItemVarEditorUndo.PerformClick()
        Assert.That(Tabs().SelectedIndex, [Is].EqualTo(changed))
        ' One undo takes back only the last paste.
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalpha"))
        ClickOn(hp4xdev2frm.pictBoxVarEditorRedo)
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalphabeta"))
        ' Tab 1 is the second variable. Typing x there makes it the last changed editor, and it is
        ' then saved and closed.
        Tabs().SelectedIndex = 1
        Type("x")
        Answer(Press("Yes"))
        hp4xdev2frm.menuItemCloseVariable.PerformClick()
        ' With the last changed editor closed, undo leaves the remaining text unchanged.
        hp4xdev2frm.menuItemVarEditorUndo.PerformClick()
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & " betaalphabeta"))
    End Sub

    <Test>
    Public Sub Find_in_the_current_variable_with_match_case_whole_word_and_search_up()
        New_Var(True)
        ' Body offsets are alpha 0, Beta 6, alphabet 11 and beta 20. Each found value below is a
        ' body offset: the selection start minus Head.Length + 2.
        Type("alpha Beta alphabet beta")
        Editor().Select(0, 0)
        Dim found As New List(Of Integer)
        Dim findFrm As hp4xdev2FindForm = hp4xdev2Findfrm
        Answer(Sub(f)
                   findFrm.txtBoxFindText.Text = "beta"
                   For i As Integer = 1 To 3
                       findFrm.buttonFind.PerformClick()
                       ' Case-insensitive beta hits 6 and then 20. The third press passes the end,
                       ' shows the message answered by the queued OK, and comes back to 6.
                       found.Add(Editor().SelectionStart - Head.Length - 2)
                   Next
                   findFrm.chkBoxMatchCase.Checked = True
                   ' With match case on, only the lowercase beta at 20 matches.
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxMatchCase.Checked = False
                   findFrm.chkBoxMatchWholeWord.Checked = True
                   findFrm.txtBoxFindText.Text = "alpha"
                   ' Whole word skips the alpha inside alphabet, so the search comes round to 0.
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxMatchWholeWord.Checked = False
                   findFrm.chkBoxSearchUp.Checked = True
                   Editor().Select(Editor().TextLength, 0)
                   ' Setting gFindNew starts a new search from the caret at the end. Searching up
                   ' without whole word finds the alpha inside alphabet, at 11.
                   gFindNew = True
                   findFrm.buttonFind.PerformClick()
                   found.Add(Editor().SelectionStart - Head.Length - 2)
                   findFrm.chkBoxSearchUp.Checked = False
                   findFrm.buttonFindClose.PerformClick()
               End Sub, Press("OK"))
        hp4xdev2frm.menuItemFind.PerformClick()
        Assert.That(found, [Is].EqualTo({6, 20, 6, 20, 0, 11}))
        ' Said(0) is the find window itself, so the reached-start message is the second entry.
        Assert.That(Said(1), [Is].EqualTo("Find: Find reached the starting point of the search of variable!"))
        New_Var(True)
        ' Searching up from the caret at the end of betabeta finds 4, then 0. No OK is queued, so
        ' a wrap message here would be counted as unasked.
        Type("betabeta")
        gFindNew = True
        found.Clear()
        Answer(Sub(f)
                   findFrm.txtBoxFindText.Text = "beta"
                   findFrm.chkBoxSearchUp.Checked = True
                   For i As Integer = 1 To 2
                       findFrm.buttonFind.PerformClick()
                       found.Add(Editor().SelectionStart - Head.Length - 2)
                   Next
                   findFrm.chkBoxSearchUp.Checked = False
                   findFrm.buttonFindClose.PerformClick()
               End Sub)
        hp4xdev2frm.menuItemFind.PerformClick()
        Assert.That(found, [Is].EqualTo({4, 0}))
    End Sub

    <Test>
    Public Sub Find_in_all_opened_variables_goes_from_editor_to_editor_and_says_when_it_is_done()
        New_Var(True) : Type("one beta")
        New_Var(True) : Type("two beta")
        Dim visited As New List(Of String)
        Dim findFrm As hp4xdev2FindForm = hp4xdev2Findfrm
        Answer(Sub(f)
                   findFrm.txtBoxFindText.Text = "beta"
                   findFrm.radioButtonOpenedVars.Checked = True
                   For i As Integer = 1 To 5
                       findFrm.buttonFind.PerformClick()
                       ' Each entry records the selected tab's name and the selected text after a
                       ' press.
                       visited.Add(hp4xdev2frm.tabVarEditor.SelectedTab.Text & "@" & Editor().SelectedText)
                   Next
                   findFrm.radioButtonCurrentVar.Checked = True
                   findFrm.buttonFindClose.PerformClick()
               End Sub, Press("OK"))
        ClickOn(hp4xdev2frm.pictBoxFind)
        ' The search starts in the first of the two new variables, numbered one below gNewVarIndx.
        ' By the third press it has moved on to the second.
        Assert.That(visited(0), [Is].EqualTo("Variable " & Str(gNewVarIndx - 1) & "@beta"))
        Assert.That(visited(2), [Is].EqualTo("Variable " & Str(gNewVarIndx) & "@beta"))
        ' The last window is the all-variables message, answered by the queued OK.
        Assert.That(Said.Last(), [Is].EqualTo("Find: Find reached the starting point of the search of all variables!"))
    End Sub

    <Test>
    Public Sub Special_character_buttons_the_bar_and_the_tab_key_insert_their_text()
        New_Var(True)
        ' Substring(9) drops the pictBoxSC prefix so the boxes sort by number; a text sort would
        ' put 10 before 2.
        Dim boxes = hp4xdev2frm.groupBoxSpecialCharacters.Controls.Cast(Of Control)().Where(Function(c) c.Name.StartsWith("pictBoxSC")).OrderBy(Function(c) CInt(c.Name.Substring(9)))
        Assert.That(boxes.Count(), [Is].EqualTo(38))
        For Each box In boxes
            ClickOn(box)
        Next
        ' Clicking the 38 boxes in order must insert spec_char in that same order.
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & String.Concat(spec_char)))
        ClickOn(hp4xdev2frm.pictBoxHideSCBar)
        Assert.That({hp4xdev2frm.groupBoxSpecialCharacters.Visible, hp4xdev2frm.pictBoxShowSCBar.Visible}, [Is].EqualTo({False, True}))
        ' Hiding the bar moves the tabs up to 56. Showing it puts them back at 128, which is 72
        ' pixels lower.
        Assert.That(hp4xdev2frm.tabVarEditor.Top, [Is].EqualTo(56))
        ClickOn(hp4xdev2frm.pictBoxShowSCBar)
        Assert.That(hp4xdev2frm.groupBoxSpecialCharacters.Visible, [Is].True)
        Assert.That(hp4xdev2frm.tabVarEditor.Top, [Is].EqualTo(128))
        ' &H100 is the key-down message. PreProcessMessage must return False, which leaves Tab to
        ' the editor instead of treating it as a dialog key.
        Dim key As Message = Message.Create(Editor().Handle, &H100, New IntPtr(CInt(Keys.Tab)), IntPtr.Zero)
        Assert.That(Editor().PreProcessMessage(key), [Is].False)
        Raise(Editor(), "OnKeyDown", New KeyEventArgs(Keys.Tab))
        ' Tab inserts four spaces after the last special character.
        Assert.That(Shown(), Does.EndWith(spec_char(37) & "    "))
    End Sub

    <Test>
    Public Sub Select_point_region_blank_box_date_and_font_are_inserted()
        New_Var(True)
        ' Cell (5,3) is inserted as {# 4d,# 2d}: the grid counts from 1 and the inserted
        ' coordinates count from 0.
        PickPoint(5, 3)
        hp4xdev2frm.menuItemVarEditorInsertSelPoint.PerformClick()
        ' A one-row region from cell 1 to cell 10 draws a LINE from 0,0 to 9,0. It lands on the
        ' same line as the point.
        PickRegion(1, 1, 10, 1)
        ClickOn(hp4xdev2frm.pictBoxVarEditorDrawLineBox)
        Type(vbLf)
        ' Cells 3,5 to 10,9 give a box from 2,4 to 9,8. The blank box is 10-3+1 = 8 pixels wide
        ' and 9-5+1 = 5 pixels high.
        PickRegion(3, 5, 10, 9)
        hp4xdev2frm.menuItemVarEditorDrawLineBox.PerformClick()
        ClickOn(hp4xdev2frm.pictBoxVarEditorPaintBlankBox)
        Type(vbLf)
        hp4xdev2frm.menuItemVarEditorInsertTimeDate.PerformClick()
        Dim lines As String() = Shown().Split(CChar(vbLf))
        Assert.That(lines(1), [Is].EqualTo("{# 4d,# 2d}{# 0d,# 0d} {# 9d,# 0d} LINE"))
        Assert.That(lines(2), [Is].EqualTo("{# 2d,# 4d} {# 9d,# 8d} BOXPICT {# 2d,# 4d} # 8d # 5d BLANK REPL"))
        ' lines(3) is the inserted date and time. It must parse and lie within a minute of now.
        Assert.That(CDate(lines(3)), [Is].EqualTo(Now).Within(TimeSpan.FromMinutes(1)))
        Answer(Sub(f)
                   ' The font dialog's size list is found as the ListBox that holds a 14 item; 14
                   ' is selected before OK.
                   Dim sizes As ListBox = FindControl(Of ListBox)(f, Function(l) l.Items.Cast(Of Object)().Any(Function(o) o.ToString() = "14"))
                   sizes.SelectedIndex = sizes.Items.Cast(Of Object)().ToList().FindIndex(Function(o) o.ToString() = "14")
                   Press("OK")(f)
               End Sub)
        ClickOn(hp4xdev2frm.pictBoxVarFont)
        Assert.That({varEditorFont.Size, Editor().Font.Size}, [Is].EqualTo({14.0F, 14.0F}))
    End Sub

    <Test>
    Public Sub A_read_only_variable_takes_no_typing_and_is_not_saved()
        Dim d As String = NewFolder("readonly")
        Dim f As String = NewFile(d, "RO", "kept")
        Open_Var(f)
        hp4xdev2frm.menuItemReadOnly.PerformClick()
        ' Image 2 on the tab marks the variable read-only.
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.ImageIndex, [Is].EqualTo(2))
        Dim key As New KeyPressEventArgs("x"c)
        ' A key press on the main window is marked handled, so the key is not typed.
        Raise(hp4xdev2frm, "OnKeyPress", key)
        Assert.That(key.Handled, [Is].True)
        insertSpecialChar(0)
        ' Type sets the selected text directly, so the editor text does change. The save still
        ' reports True but leaves the file holding kept.
        Type("changed")
        Assert.That(Save_Var(False), [Is].True)
        Assert.That(File.ReadAllText(f), [Is].EqualTo("kept"))
    End Sub

    <Test>
    Public Sub The_context_menus_typing_aid_inserts_its_template()
        New_Var(True)
        Dim menu As ContextMenu = Editor().ContextMenu
        Raise(menu, "OnPopup", EventArgs.Empty)
        Dim aid As MenuItem = menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = "User-RPL Commands &Typing Aid")
        ' Item 7 inserts the DO ... UNTIL ... END template, which begins with a line break. Item 9
        ' inserts the PICT ... REPL one straight after END.
        aid.MenuItems(7).PerformClick()
        aid.MenuItems(9).PerformClick()
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf & vbLf & "  DO" & vbLf & "    loop-clause" & vbLf & "  UNTIL test-clause END" & "PICT coordinate grob REPL"))
    End Sub

    <Test>
    Public Sub Files_dragged_onto_the_editor_open_as_variables_from_the_calculator()
        Dim d As String = NewFolder("dragged")
        Dim f As String = NewFile(d, "GAME.txt", "<< 4 >>")
        ' A file drop with every effect allowed. The same args object goes to both the enter event
        ' and the drop event.
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {f}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(hp4xdev2frm.panelVarEditor, "OnDragEnter", drop)
        Assert.That(drop.Effect, [Is].EqualTo(DragDropEffects.All))
        Raise(hp4xdev2frm.panelVarEditor, "OnDragDrop", drop)
        ' The .txt extension is dropped from the tab name. The variable is marked as coming from
        ' the calculator, and openCalVar must be False.
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Text, [Is].EqualTo("GAME"))
        Assert.That(vareditorinfo(hp4xdev2frm.tabVarEditor.SelectedIndex).fromCalc, [Is].True)
        Assert.That(openCalVar, [Is].False)
    End Sub

    <Test>
    Public Sub Editor_commands_with_no_tab_open_or_on_a_grob_tab_do_nothing()
        ' With no tab open, none of these commands may show a window. Said must stay empty through
        ' the GROB part as well.
        hp4xdev2frm.menuItemCloseVariable.PerformClick()
        Raise(hp4xdev2frm.tabVarEditor, "OnClick", EventArgs.Empty)
        Cut_Var() : Copy_Var() : Paste_Var() : Insert_Date_Time() : InsertGrob() : find()
        Assert.That(Save_Var(False), [Is].False)
        Dim d As String = NewFolder("grobtab")
        ' On a GROB tab the text commands do nothing either, and the tab keeps its PictureBox.
        Open_Var(NewFile(d, "PIC", "GROB 8 1 FF"))
        Cut_Var() : Paste_Var() : insertSpecialChar(0) : Insert_Select_Point() : find() : InsertFile() : Insert_Date_Time()
        Assert.That(Save_Var(False), [Is].False)
        Assert.That(hp4xdev2frm.tabVarEditor.SelectedTab.Controls(0), [Is].InstanceOf(Of PictureBox))
        Assert.That(Said, [Is].Empty)
    End Sub

    <Test>
    Public Sub Inserts_need_a_select_point_or_region_and_a_search_that_finds_nothing_says_so()
        New_Var(True)
        ' Choosing the point and region tools without touching the work space leaves nothing
        ' selected. Each of the four inserts then shows its own message and adds no text.
        ClickOn(hp4xdev2frm.pictBoxSelectPoint)
        ClickOn(hp4xdev2frm.pictBoxPickUpGrob)
        Answer(Press("OK"), Press("OK"), Press("OK"), Press("OK"))
        Insert_Select_Point() : Insert_Draw_Line_Box() : Paint_Blank_Box() : InsertGrob()
        Assert.That(Said, [Is].EqualTo({"Insert Select Point: No select point selected!", "Draw Line/Box: No region selected!", "Paint Blank Box: No region selected!", "Insert HP4X GROB: No region selected!"}))
        Assert.That(Shown(), [Is].EqualTo(Head & vbLf))
        Dim findFrm As hp4xdev2FindForm = hp4xdev2Findfrm
        Answer(Sub(f)
                   findFrm.txtBoxFindText.Text = "absent"
                   findFrm.buttonFind.PerformClick()
                   findFrm.buttonFindClose.PerformClick()
               End Sub, Press("OK"))
        ' A search that finds nothing shows the reached-start message and leaves no selection.
        find()
        Assert.That(Said.Last(), [Is].EqualTo("Find: Find reached the starting point of the search of variable!"))
        Assert.That(Editor().SelectionLength, [Is].EqualTo(0))
    End Sub

End Class
