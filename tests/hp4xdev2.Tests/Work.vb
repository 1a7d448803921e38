Imports System.IO

''' <summary>Folders and a clean editor for each test, as a user would start a new piece of work.</summary>
Public Module Work

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "hp4xdev2-tests")

    Public Function NewFolder(name As String) As String
        Dim d As String = Path.Combine(Root, name)
        If Directory.Exists(d) Then Directory.Delete(d, True)
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public Function NewFile(folder As String, name As String, text As String) As String
        Dim f As String = Path.Combine(folder, name)
        File.WriteAllText(f, text)
        Return f
    End Function

    ''' <summary>Closes every editor and starts a new project without asking, as after a restart.</summary>
    Public Sub Restart()
        Said.Clear()
        Watch()
        If Not hp4xdev2frm.Visible Then hp4xdev2frm.Show()
        For i As Integer = 0 To gvarEditorPage - 1
            vareditorinfo(i).updated = False
            vareditorinfo(i).keepOpenUntilClosedByCloseVar = False
        Next
        Close_All_Vars()
        projectUpdated = False
        NewProject()
        SetToolView(VIEW_VAR_EDITOR)
    End Sub

    Public Function Editor() As RichTextBox
        Return CType(hp4xdev2frm.tabVarEditor.SelectedTab.Controls(0), RichTextBox)
    End Function

    ''' <summary>The selected editor's text with its line breaks as plain LF.</summary>
    Public Function Shown() As String
        Return Editor().Text.Replace(vbCr, "")
    End Function

    ''' <summary>Types at the caret of the selected editor, replacing the selection.</summary>
    Public Sub Type(text As String)
        Editor().SelectedText = text
    End Sub

    ''' <summary>Selects the tree node of a folder, expanding the tree down to it as a user would.</summary>
    Public Function ShowFolder(folder As String) As TreeNode
        Dim node As TreeNode = hp4xdev2frm.treeViewHP4XDEV2.Nodes(0)
        For Each part As String In folder.Split("/"c)
            If part = "" Then Continue For
            node.Collapse()
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = part)
        Next
        hp4xdev2frm.treeViewHP4XDEV2.SelectedNode = node
        Return node
    End Function

    Public Function Listed() As String()
        Return hp4xdev2frm.listViewHP4XDEV2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray()
    End Function

End Module

''' <summary>Each test starts from a clean editor and a new project, and answers every window it opens.</summary>
Public MustInherit Class ProgramTest

    <SetUp>
    Public Sub Begin()
        Restart()
    End Sub

    <TearDown>
    Public Sub Finish()
        Done()
    End Sub

End Class

''' <summary>Mouse actions on the GROB work space, by cell (1-based, as the grid counts them).</summary>
Public Module Grid

    Public Sub Down(x As Integer, y As Integer)
        Mouse(hp4xdev2frm.pictBoxGrobWorkSpace, "OnMouseDown", (x - 1) * 4 + 1, (y - 1) * 3 + 1)
    End Sub

    Public Sub Move(x As Integer, y As Integer)
        Mouse(hp4xdev2frm.pictBoxGrobWorkSpace, "OnMouseMove", (x - 1) * 4 + 1, (y - 1) * 3 + 1)
    End Sub

    Public Sub Up(x As Integer, y As Integer)
        Mouse(hp4xdev2frm.pictBoxGrobWorkSpace, "OnMouseUp", (x - 1) * 4 + 1, (y - 1) * 3 + 1)
    End Sub

    Public Sub PickPoint(x As Integer, y As Integer)
        ClickOn(hp4xdev2frm.pictBoxSelectPoint)
        Down(x, y)
        Up(x, y)
    End Sub

    Public Sub PickRegion(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)
        ClickOn(hp4xdev2frm.pictBoxPickUpGrob)
        Down(x0, y0)
        Move(x1, y1)
        Up(x1, y1)
    End Sub

End Module

''' <summary>The GROB editor with an empty work space, black pen drawing pixels on, 1 pixel wide, REPL.</summary>
Public MustInherit Class GrobTest
    Inherits ProgramTest

    <SetUp>
    Public Sub EmptyWorkSpace()
        SetToolView(VIEW_GROB_EDITOR)
        ClickOn(hp4xdev2frm.pictBoxPickUpGrob)
        Grid.Up(1, 1)
        Answer(Press("OK"))
        ClickOn(hp4xdev2frm.pictBoxClearGrobWS)
        Done()
        Said.Clear()
        While DrawOn <> DRAW_MODE_PIXEL_ON : ClickOn(hp4xdev2frm.pictBoxGrobPen) : End While
        While DrawPen <> LINE_WIDTH_1_PIXEL : ClickOn(hp4xdev2frm.pictBoxGrobPenWidth) : End While
        While grob_merge_mode <> MERGE_MODE_REPL : ClickOn(hp4xdev2frm.pictBoxMergeMode) : End While
        While pixelColor <> PIXEL_COLOR_BLACK : ClickOn(hp4xdev2frm.pictBoxPixelColor) : End While
        While CharSize <> CHAR_SIZE_SMALL : ClickOn(hp4xdev2frm.pictBoxCharSize) : End While
    End Sub

    Public Shared Function Cells(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer) As String
        Dim rows As New List(Of String)
        For y As Integer = y0 To y1
            Dim row As String = ""
            For x As Integer = x0 To x1
                row &= If(grob_cells(x, y) <> 0, "#", ".")
            Next
            rows.Add(row)
        Next
        Return String.Join("/", rows)
    End Function

End Class
