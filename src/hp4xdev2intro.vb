Option Strict On
Partial Public Class hp4xdev2intro
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub linklblWebSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklblWebSite.LinkClicked
        System.Diagnostics.Process.Start("www.author-site.example")
    End Sub

    Private Sub buttonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonClose.Click
        ' Only hidden: a form shown modeless is disposed by Close, and About shows it again later.
        hp4xdev2Introfrm.Visible = False
    End Sub

    Private Sub hp4xdev2intro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sharedVersion decides between the use count against the limit of 30 and the registered
        ' text.
        If sharedVersion = True Then
            ' Str adds a leading space to non-negative numbers, so 5 uses shows as "Shareware
            ' Version  5- 30".
            hp4xdev2Introfrm.lblSharewareVersion.Text = "Shareware Version " + Str(numTimesUsed) + "-" + Str(30)
        Else
            hp4xdev2Introfrm.lblSharewareVersion.Text = "Registered Version"
        End If
    End Sub
End Class
