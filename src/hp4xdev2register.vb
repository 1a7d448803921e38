''' <summary>
''' Handles a registration window's button, which closes a form, and its link, which opens a web
''' address.
''' </summary>
Public Class hp4xdev2register

    Private Sub buttonRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRegister.Click

        hp4xdev2Registerfrm.Close()

    End Sub

    Private Sub linklabelRegister1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelRegister1.LinkClicked

        ' Process.Start passes the bare address to the shell, which opens it with the default
        ' handler.
        System.Diagnostics.Process.Start("www.paypal.com")

    End Sub

End Class
