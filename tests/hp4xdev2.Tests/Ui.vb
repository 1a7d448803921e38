Imports System.Reflection

''' <summary>
''' Answers the program's modal windows (message boxes, file and font dialogs, its own dialogs) as
''' a user would, one queued answer per window, and raises control events as a mouse or key would.
''' </summary>
Public Module Ui

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private WithEvents watcher As Timer
    Private lastForm As Form
    Private unexpected As Integer
    ''' <summary>Caption and text of every window answered, in order.</summary>
    Public ReadOnly Said As New List(Of String)

    Public Sub Answer(ParamArray acts() As Action(Of Form))
        For Each a In acts
            answers.Enqueue(a)
        Next
        Watch()
    End Sub

    Public Sub Watch()
        If watcher Is Nothing Then watcher = New Timer() With {.Interval = 40}
        watcher.Start()
    End Sub

    ''' <summary>Every queued answer must have been used.</summary>
    Public Sub Done()
        Dim left As Integer = answers.Count, extra As Integer = unexpected
        answers.Clear()
        unexpected = 0
        If left <> 0 Then Assert.Fail(left & " window(s) expected but not shown; shown: " & String.Join(" | ", Said))
        If extra <> 0 Then Assert.Fail(extra & " window(s) shown unasked; shown: " & String.Join(" | ", Said))
    End Sub

    Public Function Press(text As String) As Action(Of Form)
        Return Sub(f) FindControl(Of Button)(f, Function(b) Plain(b.Text) = Plain(text)).PerformClick()
    End Function

    ''' <summary>Types a full path into a file dialog's name box and presses its Open or Save button.</summary>
    Public Function Pick(path As String) As Action(Of Form)
        Return Sub(f)
                   FindControl(Of ComboBox)(f, Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   FindControl(Of Button)(f, Function(b) Plain(b.Text) = "open" OrElse Plain(b.Text) = "save").PerformClick()
               End Sub
    End Function

    Public Function Plain(s As String) As String
        Return s.Replace("&", "").Trim().ToLowerInvariant()
    End Function

    Public Function FindControl(Of T As Control)(parent As Control, test As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso test(CType(c, T)) Then Return CType(c, T)
            Dim inner As T = FindControl(Of T)(c, test)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Private Sub watcher_Tick(sender As Object, e As EventArgs) Handles watcher.Tick
        Dim dialog As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal AndAlso f IsNot lastForm Then dialog = f
        Next
        If dialog Is Nothing Then Return
        lastForm = dialog
        AddHandler dialog.VisibleChanged, AddressOf Hidden
        Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Said.Add(dialog.Text & ": " & If(field Is Nothing, "", CStr(field.GetValue(dialog))))
        If answers.Count = 0 Then
            unexpected += 1
            dialog.Close()
        Else
            ' Run from the window loop, not inside this tick, so that a window the answer opens is
            ' answered in its turn.
            Dim act As Action(Of Form) = answers.Dequeue()
            dialog.BeginInvoke(New MethodInvoker(Sub()
                                                     Try
                                                         act(dialog)
                                                     Catch ex As Exception
                                                         Said.Add("answer failed: " & ex.Message)
                                                         unexpected += 1
                                                         dialog.Close()
                                                     End Try
                                                 End Sub))
        End If
    End Sub

    Private Sub Hidden(sender As Object, e As EventArgs)
        RemoveHandler CType(sender, Form).VisibleChanged, AddressOf Hidden
        If sender Is lastForm Then lastForm = Nothing
    End Sub

    ''' <summary>Runs the window loop until the condition holds; fails after the given seconds.</summary>
    Public Sub PumpUntil(cond As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not cond()
            If Date.Now > limit Then Assert.Fail("timed out; shown: " & String.Join(" | ", Said))
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Raises a control's protected On... method, as the window system does for a click, key or mouse.</summary>
    Public Sub Raise(target As Object, onName As String, args As EventArgs)
        target.GetType().GetMethod(onName, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    Public Sub ClickOn(target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Mouse(target As Control, onName As String, x As Integer, y As Integer)
        Raise(target, onName, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

End Module
