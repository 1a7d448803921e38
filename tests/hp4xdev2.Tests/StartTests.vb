Imports System.IO

<TestFixture, Order(1)>
Public Class StartTests

    Public Shared ReadOnly Dir As String = Path.GetDirectoryName(GetType(modMain).Assembly.Location)

    <Test, Order(1)>
    Public Sub Main_shows_the_intro_then_the_main_window_and_exit_writes_the_settings()
        For Each f In {"hp4xdev2.ini", "hp4xdev2.pxc", "hp4xcmdlst"}
            File.Delete(Path.Combine(Dir, f))
        Next
        Dim introText As String = "", roots As Integer, firstRoot As String = "", view As String = "", glyph As Integer
        Answer(Sub(f) introText = hp4xdev2Introfrm.lblSharewareVersion.Text,
               Sub(f)
                   roots = hp4xdev2frm.treeViewHP4XDEV2.Nodes.Count
                   firstRoot = hp4xdev2frm.treeViewHP4XDEV2.Nodes(0).Text
                   view = hp4xdev2frm.lblViewType.Text
                   glyph = cw1(CHAR_SIZE_SMALL, 34)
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
        Assert.That(gCurDir, [Is].EqualTo(Dir))
        Assert.That(File.Exists(Path.Combine(Dir, "hp4xdev2.ini")), [Is].True)
        Assert.That(File.Exists(Path.Combine(Dir, "hp4xcmdlst")), [Is].True)
        ' The process would end here; the later tests go on with the same forms.
        exitCloseVar = False
    End Sub

End Class
