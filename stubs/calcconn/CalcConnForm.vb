' Stand-in for the calculator's connection program, which with a calculator is not to be had
' here. It shows the files of one folder, its stand-in for the calculator's memory (given when it
' starts), copies files dropped on it into that folder, and lets them be dragged out as files.

Public Class CalcConnForm
    Inherits Form

    Private ReadOnly memory As String
    Private ReadOnly files As New ListView() With {.Dock = DockStyle.Fill, .View = View.List, .AllowDrop = True}

    Public Sub New(memory As String)
        Me.memory = memory
        Text = "Calculator: " & memory
        Size = New Drawing.Size(320, 400)
        Controls.Add(files)
        AddHandler files.DragEnter, AddressOf Entered
        AddHandler files.DragDrop, AddressOf Dropped
        AddHandler files.ItemDrag, AddressOf Dragged
        Fill()
    End Sub

    Private Sub Fill()
        files.Items.Clear()
        For Each f As String In Directory.GetFiles(memory)
            files.Items.Add(Path.GetFileName(f))
        Next
    End Sub

    Private Sub Entered(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>The program joins its paths with "\", so a name is taken after either separator.
    ''' A file sent back from this folder replaces itself, so it keeps its contents.</summary>
    Private Sub Dropped(sender As Object, e As DragEventArgs)
        For Each f As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim target As String = Path.Combine(memory, f.Substring(f.LastIndexOfAny("\/".ToCharArray()) + 1))
            If Path.GetFullPath(f.Replace("\", "/")) <> Path.GetFullPath(target) Then File.Copy(f, target, True)
        Next
        Fill()
    End Sub

    Private Sub Dragged(sender As Object, e As ItemDragEventArgs)
        Dim paths As New List(Of String)
        For Each item As ListViewItem In files.SelectedItems
            paths.Add(Path.Combine(memory, item.Text))
        Next
        files.DoDragDrop(New DataObject(DataFormats.FileDrop, paths.ToArray()), DragDropEffects.Copy)
    End Sub

    <STAThread>
    Public Shared Sub Main(args As String())
        Dim memory As String = If(args.Length > 0, args(0), Path.Combine(Path.GetTempPath(), "calculator"))
        Directory.CreateDirectory(memory)
        Application.Run(New CalcConnForm(memory))
    End Sub

End Class
