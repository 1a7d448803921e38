' Maintains the command/function name list held in hp4xcmdlst and counted by numCmdFuncNames,
' adding confirmed new names or restoring the default array hp4xcmdlst0. Every change is followed
' by SortHP4xCmdLstInReverseOrder and then SetUpCommandFunctionList, so the array is sorted before
' the displayed list is rebuilt from it. Typing enables the Add button, and an empty name, a
' duplicate or a successful add disables it again.
Partial Public Class hp4xdev2CmdForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	Private Sub textboxCommand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textboxCommand.TextChanged
		hp4xdev2CmdListfrm.buttonAddCommand.Enabled = True
	End Sub

	Private Sub buttonAddCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAddCommand.Click
		Dim ncmd As String = hp4xdev2CmdListfrm.textboxCommand.Text
		Dim msgBoxresult As DialogResult
		Dim j As Integer

		If ncmd = "" Then
			hp4xdev2CmdListfrm.buttonAddCommand.Enabled = False
			Exit Sub
		End If
		msgBoxresult = MessageBox.Show("Add '" & ncmd & "' to the command and function list?", "Add Command/Function Name", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
		If msgBoxresult = DialogResult.OK Then
			' Only the first numCmdFuncNames entries are compared, so the count must match the
			' filled part of hp4xcmdlst.
			For j = 0 To numCmdFuncNames - 1
				If ncmd = hp4xcmdlst(j) Then
					MessageBox.Show("'" & ncmd & "' is already in the list!", "Add Command/Function Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					hp4xdev2CmdListfrm.buttonAddCommand.Enabled = False
					Exit Sub
				End If
			Next j
			' Example: with 3 names the count becomes 4, the array is grown to indices 0..3
			' keeping its contents, the new name lands at index 3, and the sort then moves it into
			' place.
			numCmdFuncNames = numCmdFuncNames + 1
			ReDim Preserve hp4xcmdlst(numCmdFuncNames - 1)
			hp4xcmdlst(numCmdFuncNames - 1) = ncmd
			SortHP4xCmdLstInReverseOrder()
			SetUpCommandFunctionList()
			hp4xdev2CmdListfrm.buttonAddCommand.Enabled = False
		End If
	End Sub

	Private Sub buttonCloseCommandTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonCloseCommandTool.Click
		hp4xdev2CmdListfrm.Close()
	End Sub

	Private Sub buttonRevert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonRevert.Click
		Dim msgBoxresult As DialogResult
		Dim j As Integer

		msgBoxresult = MessageBox.Show("Revert to default list?", "Add Command/Function Name", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
		If msgBoxresult = DialogResult.OK Then

			' ReDim without Preserve drops the current entries, and copying element by element
			' leaves hp4xcmdlst a separate array, so later adds never alter hp4xcmdlst0; an empty
			' default array gives a count of 0.
			ReDim hp4xcmdlst(hp4xcmdlst0.Length - 1)
			For j = 0 To hp4xcmdlst0.Length - 1
				hp4xcmdlst(j) = hp4xcmdlst0(j)
			Next
			numCmdFuncNames = hp4xcmdlst0.Length
			SortHP4xCmdLstInReverseOrder()
			SetUpCommandFunctionList()
		End If
	End Sub

	Private Sub hp4xdev2CmdForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		hp4xdev2CmdListfrm.textboxCommand.Text = ""
	End Sub

End Class
