' Starts the application and holds the state its forms share: the form instances, drawing pens,
' find settings, the project's variable and GROB lists and the current view and tool modes. Main
' finds the program folder, runs the setup steps in a fixed order, selects the first tree node and
' then shows the intro dialog modally. The list view's context menu is built once during setup,
' relabelled on each popup to suit viewMode, and its clicks open projects or variables or pass
' them to Add_Var. Add_Var appends to one of three groups of parallel arrays, then rebuilds the
' project tree and saves its display status. The remaining helpers write special characters or
' coordinate text into the RichTextBox of the selected editor tab.
Option Explicit On

Imports System
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms.MessageBox
Imports System.Runtime.InteropServices

Partial Module modMain

    'ALL GLOBAL VARIABLES AND MODULES ARE DECLARED HERE

    'DECLARE MAIN FORMS
    Public hp4xdev2frm As New hp4xdev2Form()
    ''' <summary>
    ''' Module fields are initialised in the order they are declared, so hp4xdev2frm must stay above
    ''' every field whose initialiser uses it.
    ''' </summary>
    Public hp4xdev2Findfrm As New hp4xdev2FindForm()
    Public hp4xdev2Introfrm As New hp4xdev2intro()
    Public hp4xdev2Registerfrm As New hp4xdev2register()
    Public hp4xdev2CmdListfrm As New hp4xdev2CmdForm()

    ''' <summary>
    ''' Built from the main form when the module initialises, so the form instance must already
    ''' exist at this point.
    ''' </summary>
    Public hp4xdev2Graphics As Graphics = hp4xdev2frm.CreateGraphics()
    Public hp4xdev2PenGrid As New Pen(Color.Gray, 1)
    Public hp4xdev2PenLine As New Pen(Color.Gray, 2)
    Public hp4xdev2PenPixelOn As New Pen(Color.Black, 1)
    Public hp4xdev2PenPixelOff As New Pen(Color.White, 1)
    Public hp4xdev2penSelectPoint As New Pen(Color.Black, 1)
    Public hp4xdev2PenPickUp As New Pen(Color.Black, 1)
    Public hp4xdev2ToolTip As New ToolTip()
    Public varEditorFont As Font
    Public gvarEditorPage As Integer = 0
    Public gNewVarIndx As Integer = 0
    Public varEditorColor As Color = Color.Black
    Public varEditorSelFont As New Font("Times", 10, FontStyle.Bold)

    Public gFindScope As Integer
    Public gFindOptions As RichTextBoxFinds
    Public gFindNew As Boolean = False
    Public gFindFirstIndx As Integer = -1
    Public gFindSi As Integer
    Public gFindEnd As Boolean
    Public gFindMatchCase As Boolean
    Public gFindMatchWhole As Boolean
    Public gFindUp As Boolean

    ''' <summary>
    ''' Has 38 slots (indices 0 to 37), and setupSpecialChar fills every one of them;
    ''' insertSpecialChar reads them by index.
    ''' </summary>
    Public spec_char(37) As String

    Public numCmdFuncNames As Integer
    Structure cmdInfo
        Dim cmdFuncName As String
        Dim xpos As Integer
    End Structure

    Dim myComparer As IComparer = New myReverserClass()
    ''' <summary>
    ''' Command names. Entries such as "\-&gt;list" use the same backslash notation as the spec_char
    ''' strings.
    ''' </summary>
    Public hp4xcmdlst0() As String = New String() { _
    "if", "then", "else", "end", "pict", "for", "next", "rcl", "\->list", "abs", _
    "and", "beep", "blank", "box", "b\->r", "case", "cf", "chr", "crdir", "date", _
    "ddays", "decr", "depth", "do", "doerr", "drop", "dropn", "drop2", "dup", "dupn", _
    "dup2", "erase", "eval", "fc?", "fc?c", "findalarm", "floor", "fp", "fs?", "fs?c", _
    "get", "geti", "gor", "grob", "\->grob", "gxor", "halt", "hms+", "hms-", "\->hms", _
    "home", "iferr", "ift", "ifte", "im", "incr", "input", "ip", "key", "line", _
    "list\->", "\->list", "mem", "min", "mod", "neg", "not", "num", "\->obj", "off", _
    "or", "over", "path", "pdim", "pgdir", "pick", "pixoff", "pixon", "pix?", "pos", _
    "purge", "put", "puti", "pview", "rand", "rclalarm", "rclf", "repeat", "repl", "rnd", _
    "roll", "rolld", "rot", "r\->b", "same", "sf", "sign", "size", "step", "stoalarm", _
    "stof", "sto+", "sto-", "sto*", "sto/", "sto", "str\->", "\->str", "sub", "swap", _
    "ticks", "time", "tline", "tvars", "until", "updir", "vars", "vtype", "wait", "while", _
    "xor", "<", ">", "==", "+", "-", "*", "/", "%", "%ch", _
    "%t"}
    ''' <summary>
    ''' Declared without a size, and nothing in this module fills it.
    ''' </summary>
    Public hp4xcmdlst() As String
    Public hp_header0 As String

    Public angle As Integer = 0
    Public fraction_mark As Integer = 1
    Public translate As Integer = 3

    'DECLARE GLOBAL VARIABLES FOR HP4XDEV2 VARIABLE EDITOR
    'tabs for variable editor
    Public gLastChangedEditorSi As Integer = -1
    ''' <summary>
    ''' Indexed by the tab position in tabVarEditor. The editor helpers below read it using
    ''' tabVarEditor.SelectedIndex, so it must keep the same order as the tabs.
    ''' </summary>
    Public vareditorinfo() As hp4xdev2vareditorinfo

    'DECLARE GLOBAL VARIABLE FOR PROJECT VIEW       
    ' store project information for variables and GROBS
    Public oldProj As Boolean
    Public projectName, projectPath As String
    Public num_var_var As Integer
    Public num_var_grob As Integer
    Public num_var_var_ref As Integer
    Public num_var_grob_ref As Integer
    Public prj_last_sent_date As DateTime
    Public grob_design_file_num As Integer
    Public projectUpdated As Boolean
    Public sendOnlyUpdatedVars As Boolean
    ' store project variables
    Public var_name_var() As String
    Public var_edited_date_var() As DateTime
    Public var_sent_date_var() As String
    Public var_path_hp_var() As String
    Public var_path_var() As String
    Public var_comment_var() As String
    ''' <summary>
    ''' Add_Var leaves the need-send, sent-date, HP-path and comment slots at their defaults (0 or
    ''' Nothing) when it adds an item.
    ''' </summary>
    Public var_need_send_var() As Integer
    ' store project GROBS
    Public var_name_grob() As String
    Public var_edited_date_grob() As DateTime
    Public var_sent_date_grob() As String
    Public var_path_hp_grob() As String
    Public var_path_grob() As String
    Public var_comment_grob() As String
    Public var_need_send_grob() As Integer
    ' store project variables
    Public var_name_var_support() As String
    Public var_edited_date_var_support() As String
    Public var_sent_date_var_support() As String
    Public var_path_hp_var_support() As String
    Public var_path_var_support() As String
    Public var_comment_var_support() As String
    Public var_need_send_var_support() As Integer
    ' store project GROBS
    Public var_name_grob_support() As String
    Public var_edited_date_grob_support() As DateTime
    Public var_sent_date_grob_support() As String
    Public var_path_hp_grob_support() As String
    Public var_path_grob_support() As String
    Public var_comment_grob_support() As String
    Public var_need_send_grob_support() As Integer
    Public exitCloseVar As Boolean

    'DECLARE GLOBAL VARIABLE FOR VIEW MODES         
    'variable for viewMode
    Public Const PROJECT_VIEW = 1
    Public Const DOWNLOAD_FILE_VIEW = 2
    Public Const DOWNLOAD_PROJECT_VIEW = 3
    Public Const DOWNLOAD_FILE_FROM_CALC_VIEW = 4
    Public selectDownloadProjectViewForOpenedProject As Boolean = True
    Public viewMode As Integer = PROJECT_VIEW
    Public dropDataSource As Integer = 0
    Public openCalVar As Boolean = False

    'variable for toolMode
    Public Const VIEW_VAR_EDITOR = 1
    Public Const VIEW_GROB_EDITOR = 2
    Public toolMode As Integer = VIEW_VAR_EDITOR

    'Graphic INTERFACE (DRAG DROP DEVICE)
    Public grobSpace As Graphics = hp4xdev2frm.pictBoxGrobWorkSpace.CreateGraphics()
    Public gDragDropValidDrop As Boolean
    Public gCurDir As String

    'GLOBAL VARIABLES FOR SHAREDWARE VERSION
    Public Const SHAREDWARE_VERSION_MAX_RUN = 30
    ''' <summary>
    ''' Results returned by isAllowedToRun.
    ''' </summary>
    Public Const ALLOWED_TO_RUN = 1
    Public Const ALLOWED_TO_RUN_WITH_NOTICE = 2
    Public Const NOT_ALLOWED_TO_RUN_WITH_NOTICE = 3
    Public sharedVersion As Boolean = True
    Public numTimesUsed As Integer = 0

    Public gNumRecentProjects As Integer = 0
    Public gRecentProjects() As String
    ''' <summary>
    ''' Uses the pens' colours, so these lines must stay below the pen declarations.
    ''' </summary>
    Public grobSpaceBrushPixelOn As New SolidBrush(hp4xdev2PenPixelOn.Color)
    Public grobSpaceBrushPixelOff As New SolidBrush(hp4xdev2PenPixelOff.Color)
    Public grobSpacePreviewBitMap As New Bitmap(131, 64)
    ''' <summary>
    ''' Exactly twice the width and height of grobSpacePreviewBitMap.
    ''' </summary>
    Public grobSpacePreviewBitMap1 As New Bitmap(262, 128)

    'globals for HP4XDEV2FORM location and size
    Public Const HP4XDEV2DEFAULTHEIGHT = 808
    Public ghp4xdev2frmPosX As Integer
    Public ghp4xdev2frmPosY As Integer
    Public ghp4xdev2frmWidth As Integer
    Public ghp4xdev2frmHeight As Integer

    ''' <summary>
    ''' Entry point. SetUpDriveDirNodes must succeed before the view is set up, because the last
    ''' steps select node 0 of treeViewHP4XDEV2.
    ''' </summary>
    Public Sub Main()

        gCurDir = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' LastIndexOfAny is 0-based and Mid is 1-based, hence the +2 and -2. For "C:\app\x.exe" the
        ' last "\" is at 6, indx is 8, and Mid keeps 6 characters, "C:\app", with no trailing
        ' backslash. Under Mono the separator is "/", which is looked for as well.
        Dim indx As Integer = gCurDir.LastIndexOfAny("\/".ToCharArray()) + 2
        gCurDir = Mid(gCurDir, 1, indx - 2)

        set_hp_header()

        hp4xdev2Init()

        setupSpecialChar()

        ' When the drive and folder tree cannot be built, End stops the process straight away, and
        ' none of the later setup runs.
        If Not SetUpDriveDirNodes() Then
            End
        End If

        SetUpView(viewMode)
        SetToolView(toolMode)

        GetApplicationInfo()

        hp4xdev2frm.treeViewHP4XDEV2.SelectedNode = hp4xdev2frm.treeViewHP4XDEV2.Nodes(0)
        ' Displays the contents of node 0 straight away, so the list view is filled before the
        ' intro appears.
        Display_File_Or_Project_View(hp4xdev2frm.treeViewHP4XDEV2.SelectedNode)

        ' ShowDialog blocks until the intro form closes, and Main returns only after that.
        hp4xdev2Introfrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' The tests run in order and the first match wins. A registered copy always gets
    ''' ALLOWED_TO_RUN. Otherwise a count of 31 or more returns NOT_ALLOWED_TO_RUN_WITH_NOTICE
    ''' whatever the notice threshold is. For example, numTimesUsed = 31 gives 3.
    ''' </summary>
    Public Function isAllowedToRun() As Integer
        If sharedVersion = False Then
            'registered version
            Return ALLOWED_TO_RUN
        ElseIf numTimesUsed > SHAREDWARE_VERSION_MAX_RUN Then
            Return NOT_ALLOWED_TO_RUN_WITH_NOTICE
        ElseIf numTimesUsed > SHAREDWARE_VERSION_NOTICE_TIME Then
            Return ALLOWED_TO_RUN_WITH_NOTICE
        Else
            Return ALLOWED_TO_RUN
        End If
    End Function

    ''' <summary>
    ''' Resets the application to an empty project called "New". The project globals are cleared
    ''' before SetUpProjectViewNodes runs, so the project tree is built from the empty state.
    ''' </summary>
    Public Sub hp4xdev2Init()


        ' Attaches the menu and its handlers once. Calling this again would replace the list
        ' view's menu with a new one.
        addContextMenuForListViewHP4XDEV2()

        gFindMatchCase = gFindMatchWhole Xor gFindUp
        gFindOptions = RichTextBoxFinds.None

        grob_design_file_num = 1

        hp4xdev2frm.tabVarEditor.ImageList = hp4xdev2frm.imgLstTabVarEditor

        get_char_file()

        'init
        projectName = ""
        projectPath = ""
        projectUpdated = False
        sendOnlyUpdatedVars = False
        ' A fixed starting date for an empty project's last-sent time.
        prj_last_sent_date = New Date(1990, 1, 1)
        hp4xdev2frm.lblProjectName.Text = "New"
        SetUpProjectViewNodes()

        exitCloseVar = False


        'register
        If sharedVersion = True Then
            hp4xdev2Introfrm.lblSharewareVersion.Text = "Shareware Version"
            hp4xdev2frm.menuItemRegister.Enabled = True
            hp4xdev2frm.pictBoxRegister.Enabled = True
            hp4xdev2frm.pictBoxRegister.Visible = True
        Else
            hp4xdev2Introfrm.lblSharewareVersion.Text = "Registered Version"
            hp4xdev2frm.menuItemRegister.Enabled = False
            hp4xdev2frm.pictBoxRegister.Enabled = False
            hp4xdev2frm.pictBoxRegister.Visible = False
        End If

    End Sub

    '-----------------------------------------------------------------------
    'initialize context menu for listview control in HP4XDEV2FORM
    Public Sub addContextMenuForListViewHP4XDEV2()
        ' The two items are created without text; the Popup handler gives them their labels each
        ' time the menu opens.
        Dim cMenu As ContextMenu = New ContextMenu()
        Dim menuItem1 As MenuItem = New MenuItem()
        Dim menuItem2 As MenuItem = New MenuItem()
        hp4xdev2frm.listViewHP4XDEV2.ContextMenu = cMenu

        Dim hp4xdev2frmContextMenu As ContextMenu
        ' Reads back the same ContextMenu object as cMenu, so items added through this variable
        ' appear in the menu that was just attached.
        hp4xdev2frmContextMenu = hp4xdev2frm.listViewHP4XDEV2.ContextMenu

        hp4xdev2frmContextMenu.MenuItems.Add(menuItem1)
        hp4xdev2frmContextMenu.MenuItems.Add(menuItem2)

        AddHandler menuItem1.Click, AddressOf listViewHP4XDEV2menuItem1_click
        AddHandler menuItem2.Click, AddressOf listViewHP4XDEV2menuItem2_click

        AddHandler cMenu.Popup, AddressOf listViewHP4XDEV2ContextMenuPopupEventHandler
    End Sub

    '-----------------------------------------------------------------------
    'initialize context menu popup event handler
    Public Sub listViewHP4XDEV2ContextMenuPopupEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Dim hp4xdev2ContextMenu As ContextMenu

        If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
            Exit Sub
        End If

        hp4xdev2ContextMenu = hp4xdev2frm.listViewHP4XDEV2.ContextMenu

        Select Case viewMode
            Case DOWNLOAD_PROJECT_VIEW
                hp4xdev2ContextMenu.MenuItems.Item(0).Text = "Open Project"
                hp4xdev2ContextMenu.MenuItems.Item(1).Text = ""
                hp4xdev2ContextMenu.MenuItems.Item(1).Enabled = False
                hp4xdev2ContextMenu.MenuItems.Item(1).Visible = False
            Case DOWNLOAD_FILE_VIEW
                hp4xdev2ContextMenu.MenuItems.Item(0).Text = "Open Variable"
                hp4xdev2ContextMenu.MenuItems.Item(1).Enabled = True
                hp4xdev2ContextMenu.MenuItems.Item(1).Visible = True

                If projectName = "" Then
                    hp4xdev2ContextMenu.MenuItems.Item(1).Text = "Add Variable To Project 'New'"
                Else
                    hp4xdev2ContextMenu.MenuItems.Item(1).Text = "Add Variable To Project '" + projectName + "'"
                End If
        End Select

    End Sub

    Public Sub listViewHP4XDEV2menuItem1_click(ByVal sender As Object, ByVal e As EventArgs)
        If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
            Exit Sub
        End If

        processListViewHP4XDEV2_Item1()
    End Sub

    ''' <summary>
    ''' Opens what is selected in the list view. Project view stops after the first selected item
    ''' (Exit For), so only one project opens. File view calls Open_Var for every selected item.
    ''' </summary>
    Public Sub processListViewHP4XDEV2_Item1()
        Select Case viewMode
            Case DOWNLOAD_PROJECT_VIEW
                Dim item As ListViewItem
                Dim selected As String
                Dim selectedItems As ListView.SelectedListViewItemCollection
                selectedItems = hp4xdev2frm.listViewHP4XDEV2.SelectedItems
                For Each item In selectedItems
                    ' The path is built from the tree node's FullPath, which joins node texts with
                    ' "\". A root whose text already ends in "\" gives a doubled separator; for
                    ' example "C:\" + "proj" gives "C:\\proj", and the first Replace turns it into
                    ' "C:\proj". The second Replace does the same for roots that end in "/".
                    selected = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/") + "\" + item.Text
                    Call OpenProject(selected)
                    Exit For
                Next
            Case DOWNLOAD_FILE_VIEW
                Dim item As ListViewItem
                Dim selected As String
                Dim selectedItems As ListView.SelectedListViewItemCollection
                selectedItems = hp4xdev2frm.listViewHP4XDEV2.SelectedItems
                For Each item In selectedItems
                    selected = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/") + "\" + item.Text
                    Call Open_Var(selected)
                Next
        End Select
    End Sub

    Public Sub listViewHP4XDEV2menuItem2_click(ByVal sender As Object, ByVal e As EventArgs)
        If viewMode = DOWNLOAD_FILE_FROM_CALC_VIEW Then
            Exit Sub
        End If
        processListViewHP4XDEV2_Item2()
    End Sub

    ''' <summary>
    ''' Only DOWNLOAD_FILE_VIEW does anything here. It adds every selected item to the project, and
    ''' the DOWNLOAD_PROJECT_VIEW case is empty.
    ''' </summary>
    Public Sub processListViewHP4XDEV2_Item2()
        Select Case viewMode
            Case DOWNLOAD_PROJECT_VIEW
            Case DOWNLOAD_FILE_VIEW
                Dim item As ListViewItem
                Dim selectedItems As ListView.SelectedListViewItemCollection

                selectedItems = hp4xdev2frm.listViewHP4XDEV2.SelectedItems
                For Each item In selectedItems
                    Dim tmppath As String = hp4xdev2frm.treeViewHP4XDEV2.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/")
                    Call Add_Var(tmppath, item.Text)
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Adds one file to the open project. When varPath is empty, the path and name come from a file
    ''' dialog. The file then goes to the variable list, the project GROB list or the GROB support
    ''' list, and the project tree is rebuilt and saved. A duplicate, or a cancelled dialog, exits
    ''' early, so projectUpdated and the tree stay as they were.
    ''' </summary>
    Public Sub Add_Var(ByVal varPath As String, ByVal fileName As String)
        Dim selected As String
        Dim dialogresults As DialogResult
        If (varPath = "") Then
            hp4xdev2frm.OpenFileDialogHP4XVar.FileName = ""
            hp4xdev2frm.OpenFileDialogHP4XVar.Filter = "HP4X Variables (*)|*"
            Dim fileDialogTitleProject As String = projectName
            If (fileDialogTitleProject = "") Then
                fileDialogTitleProject = "New"
            End If
            hp4xdev2frm.OpenFileDialogHP4XVar.Title = "Add HP4X Variable To Project '" + fileDialogTitleProject + "'"
            hp4xdev2frm.OpenFileDialogHP4XVar.ShowDialog()

            selected = hp4xdev2frm.OpenFileDialogHP4XVar.FileName

            If selected = "" Then
                Exit Sub
            Else
                Dim indx As Integer
                indx = selected.LastIndexOfAny("\/".ToCharArray()) + 2
                ' Splits the dialog path in the same way Main does. For "C:\vars\PRG" the last "\"
                ' is at index 7, so indx is 9; fileName becomes Mid(selected, 9, 3) = "PRG" and
                ' varPath becomes Mid(selected, 1, 7) = "C:\vars".
                fileName = Mid(selected, indx, Len(selected) - indx + 1)
                varPath = Mid(selected, 1, indx - 2)
            End If
        End If

        ' The full path is rebuilt with "\" whichever separator was found, and CheckIfGrob uses it
        ' to choose the list.
        selected = varPath + "\" + fileName


        If CheckIfGrob(selected) = False Then
            Dim k As Integer
            If num_var_var <> 0 Then
                For k = 1 To num_var_var
                    ' An item counts as a duplicate only when both its folder and its file name
                    ' match. The = comparison is case-sensitive under the default binary string
                    ' comparison.
                    If var_path_var(k) = varPath And var_name_var(k) = fileName Then
                        dialogresults = MessageBox.Show(fileName + " is already in project.", "Add Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Next k
            End If
            num_var_var += 1
            ' Every parallel array is grown to the new count, so all of them stay the same length.
            ' If one were missed, later indexing by k would fail.
            ReDim Preserve var_path_var(num_var_var)
            ReDim Preserve var_name_var(num_var_var)
            ReDim Preserve var_path_hp_var(num_var_var)
            ReDim Preserve var_comment_var(num_var_var)
            ReDim Preserve var_edited_date_var(num_var_var)
            ReDim Preserve var_sent_date_var(num_var_var)
            ReDim Preserve var_need_send_var(num_var_var)
            ' add new variable to project
            var_path_var(num_var_var) = varPath
            var_name_var(num_var_var) = fileName
            var_edited_date_var(num_var_var) = Date.Now
        Else
            ' GROB files are always asked about. Yes puts the file in the project GROB list; No
            ' puts it in the GROB support list.
            dialogresults = MessageBox.Show("Add " + fileName + " as project GROB?", "Add GROB File", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dialogresults = DialogResult.Yes Then
                Dim k As Integer
                If num_var_grob <> 0 Then
                    For k = 1 To num_var_grob
                        If var_path_grob(k) = varPath And var_name_grob(k) = fileName Then
                            dialogresults = MessageBox.Show(fileName + " is already in project.", "Add Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Next k
                End If
                num_var_grob += 1
                ReDim Preserve var_path_grob(num_var_grob)
                ReDim Preserve var_name_grob(num_var_grob)
                ReDim Preserve var_path_hp_grob(num_var_grob)
                ReDim Preserve var_comment_grob(num_var_grob)
                ReDim Preserve var_edited_date_grob(num_var_grob)
                ReDim Preserve var_sent_date_grob(num_var_grob)
                ReDim Preserve var_need_send_grob(num_var_grob)
                ' add new variable to project
                var_path_grob(num_var_grob) = varPath
                var_name_grob(num_var_grob) = fileName
                var_edited_date_grob(num_var_grob) = Date.Now
            Else
                Dim k As Integer
                If num_var_grob_ref <> 0 Then
                    For k = 1 To num_var_grob_ref
                        If (var_path_grob_support(k) = varPath And var_name_grob_support(k) = fileName) Then
                            dialogresults = MessageBox.Show(fileName + " is already in project.", "Add Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Next k
                End If
                num_var_grob_ref += 1
                ReDim Preserve var_path_grob_support(num_var_grob_ref)
                ReDim Preserve var_name_grob_support(num_var_grob_ref)
                ReDim Preserve var_path_hp_grob_support(num_var_grob_ref)
                ReDim Preserve var_comment_grob_support(num_var_grob_ref)
                ReDim Preserve var_edited_date_grob_support(num_var_grob_ref)
                ReDim Preserve var_sent_date_grob_support(num_var_grob_ref)
                ReDim Preserve var_need_send_grob_support(num_var_grob_ref)
                ' add new variable to project
                var_path_grob_support(num_var_grob_ref) = varPath
                var_name_grob_support(num_var_grob_ref) = fileName
                var_edited_date_grob_support(num_var_grob_ref) = Date.Now
            End If

            ' Refreshes the GROB portfolio only in the GROB branch; a plain variable skips it.
            Call Display_Project_Grob_Portfolio()

        End If

        ' Rebuilds the project tree, switches to PROJECT_VIEW and expands it so the new entry is
        ' visible, then marks the project as changed before saving the display status.
        Call SetUpProjectViewNodes()
        Call SetUpView(PROJECT_VIEW)
        hp4xdev2frm.treeViewProject.ExpandAll()
        projectUpdated = True

        Call SaveProjectDisplayStatus()
    End Sub

    ''' <summary>
    ''' Fills spec_char in order, so the index passed to insertSpecialChar selects an entry by
    ''' position. Most entries carry a space on each side; the "\-&gt;" and "\&lt;-" entries have
    ''' only the leading one.
    ''' </summary>
    Public Sub setupSpecialChar()
        Dim i As Integer = 0

        spec_char(i) = " \<) " : i = i + 1 '0x8a
        spec_char(i) = " \x- " : i = i + 1 '0x8b
        spec_char(i) = " \.V " : i = i + 1 '0x8c
        spec_char(i) = " \v/ " : i = i + 1 '0x8d
        spec_char(i) = " \.S " : i = i + 1 '0x8e
        spec_char(i) = " \GS " : i = i + 1 '0x8f
        spec_char(i) = " \|> " : i = i + 1 '0x90
        spec_char(i) = " \pi " : i = i + 1 '0x91
        spec_char(i) = " \.d " : i = i + 1 '0x92
        spec_char(i) = " \<= " : i = i + 1 '0x93
        spec_char(i) = " \>= " : i = i + 1 '0x94
        spec_char(i) = " \=/ " : i = i + 1 '0x95
        spec_char(i) = " \Ga " : i = i + 1 '0x96
        spec_char(i) = " \->" : i = i + 1 '0x97
        spec_char(i) = " \<-" : i = i + 1 '0x98
        spec_char(i) = " \|v " : i = i + 1 '0x99
        spec_char(i) = " \|^ " : i = i + 1 '0x9a
        spec_char(i) = " \Gg " : i = i + 1 '0x9b
        spec_char(i) = " \Gd " : i = i + 1 '0x9c
        spec_char(i) = " \Ge " : i = i + 1 '0x9d
        spec_char(i) = " \Gn " : i = i + 1 '0x9e
        spec_char(i) = " \Gh " : i = i + 1 '0x9f
        spec_char(i) = " \GI " : i = i + 1 '0xa0
        spec_char(i) = " \Gr " : i = i + 1 '0xa1
        spec_char(i) = " \Gs " : i = i + 1 '0xa2
        spec_char(i) = " \Gt " : i = i + 1 '0xa3
        spec_char(i) = " \Gw " : i = i + 1 '0xa4
        spec_char(i) = " \GD " : i = i + 1 '0xa5
        spec_char(i) = " \PI " : i = i + 1 '0xa6
        spec_char(i) = " \GW " : i = i + 1 '0xa7
        spec_char(i) = " \oo " : i = i + 1 '0xa8
        spec_char(i) = " \<< " : i = i + 1 '0xa9
        spec_char(i) = " \^o " : i = i + 1 '0xaa
        spec_char(i) = " \Gm " : i = i + 1 '0xab
        spec_char(i) = " \>> " : i = i + 1 '0xac
        spec_char(i) = " \.x " : i = i + 1 '0xad
        spec_char(i) = " \O/ " : i = i + 1 '0xae
        spec_char(i) = " \:- " : i = i + 1 '0xaf

    End Sub

    ''' <summary>
    ''' Writes spec_char(indx) at the caret, or over the current selection, in the active editor. It
    ''' does nothing when no tab is open (SelectedIndex = -1) or when the tab is a GROB or
    ''' read-only. indx must be between 0 and 37.
    ''' </summary>
    Public Sub insertSpecialChar(ByVal indx As Integer)
        Dim varEditorIndx As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex
        If (varEditorIndx = -1) Then
            Exit Sub
        End If

        If vareditorinfo(varEditorIndx).isGrob = True Or
        vareditorinfo(varEditorIndx).isReadOnly = True Then
            Exit Sub
        End If

        Dim activeRTBX As RichTextBox
        ' Relies on the RichTextBox being the first control on each editor tab page.
        activeRTBX = CType(hp4xdev2frm.tabVarEditor.TabPages(varEditorIndx).Controls(0), RichTextBox)
        activeRTBX.SelectedText = spec_char(indx)
    End Sub

    'insert select point in the current editor at the 
    'current carret position
    Public Sub Insert_Select_Point()
        Dim varEditorIndx As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex

        If varEditorIndx = -1 Then
            Exit Sub
        End If

        If vareditorinfo(varEditorIndx).isGrob = True Then
            Exit Sub
        End If

        If mpx = 0 Then
            MsgBox("No select point selected!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Insert Select Point")
        Else
            Dim activeRTBX As RichTextBox
            activeRTBX = CType(hp4xdev2frm.tabVarEditor.TabPages(varEditorIndx).Controls(0), RichTextBox)
            activeRTBX.SelectedText = "{#" + Str(mpx - 1) + "d,#" + Str(mpy - 1) + "d}"
        End If
    End Sub

    'insert either line or box in the current editor at the 
    'current carret position
    Public Sub Insert_Draw_Line_Box()
        Dim activeRTBXString As String
        Dim varEditorIndx As Integer = hp4xdev2frm.tabVarEditor.SelectedIndex

        If varEditorIndx = -1 Then
            Exit Sub
        End If

        If vareditorinfo(varEditorIndx).isGrob = True Then
            Exit Sub
        End If

        If pickx0 = 0 Then
            MsgBox("No region selected!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Draw Line/Box")
        Else
            Dim activeRTBX As RichTextBox
            activeRTBX = CType(hp4xdev2frm.tabVarEditor.TabPages(varEditorIndx).Controls(0), RichTextBox)
            activeRTBXString = "{#" + Str(pickx0 - 1) + "d,#" + Str(picky0 - 1) + "d} {#" + Str(pickx1 - 1) + "d,#" + Str(picky1 - 1) + "d}"

            ' For example, a pick from (3,2) to (3,10) shares x, so the text is "{# 2d,# 1d} {#
            ' 2d,# 9d} LINE". A pick from (3,2) to (8,10) ends in BOX.
            If pickx0 = pickx1 Or picky0 = picky1 Then
                activeRTBXString = activeRTBXString + " LINE"
            Else
                activeRTBXString = activeRTBXString + " BOX"
            End If

            activeRTBX.SelectedText = activeRTBXString
        End If
    End Sub


End Module
