''' <summary>
''' Find dialog that keeps shared search settings up to date as the user changes its controls. Radio
''' buttons reset gFindScope from Check_Find_Radio_Buttons, and each check box flips one
''' RichTextBoxFinds bit in gFindOptions. Find hands off to findText, and Close shuts
''' hp4xdev2Findfrm and returns focus to hp4xdev2frm.
''' </summary>
Public Class hp4xdev2FindForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub buttonFindClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFindClose.Click
        ' Closes the shared hp4xdev2Findfrm instance rather than Me, then moves focus back to
        ' hp4xdev2frm.
        hp4xdev2Findfrm.Close()
        hp4xdev2frm.Focus()

    End Sub

    Private Sub radioButtonCurrentVar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioButtonCurrentVar.CheckedChanged
        ' Scope is rebuilt from every radio button, not from the sender, so the events for the
        ' unchecked and newly checked buttons both store the same value.
        gFindScope = Check_Find_Radio_Buttons()

    End Sub

    Private Sub radioButtonOpenedVars_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioButtonOpenedVars.CheckedChanged
        gFindScope = Check_Find_Radio_Buttons()

    End Sub

    Private Sub radioButtonCurrentProject_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        gFindScope = Check_Find_Radio_Buttons()

    End Sub

    Private Sub buttonFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFind.Click

        findText()

    End Sub

    Private Sub chkBoxMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoxMatchCase.CheckedChanged
        ' Xor flips only the MatchCase bit, so it stays in step with the box only if the two start
        ' in the same state: None becomes MatchCase on check and None again on uncheck.
        gFindOptions = gFindOptions Xor RichTextBoxFinds.MatchCase

    End Sub

    Private Sub chkBoxMatchWholeWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoxMatchWholeWord.CheckedChanged
        gFindOptions = gFindOptions Xor RichTextBoxFinds.WholeWord

    End Sub

    Private Sub chkBoxSearchUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoxSearchUp.CheckedChanged
        gFindOptions = gFindOptions Xor RichTextBoxFinds.Reverse

    End Sub
End Class
