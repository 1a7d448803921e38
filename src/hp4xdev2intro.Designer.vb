Partial Class hp4xdev2intro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents linklblWebSite As System.Windows.Forms.LinkLabel
    Friend WithEvents buttonClose As System.Windows.Forms.Button
    Friend WithEvents pictBoxHp4xdev As System.Windows.Forms.PictureBox
    Friend WithEvents lblSharewareVersion As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(hp4xdev2intro))
        Me.lblAppName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.linklblWebSite = New System.Windows.Forms.LinkLabel
        Me.buttonClose = New System.Windows.Forms.Button
        Me.pictBoxHp4xdev = New System.Windows.Forms.PictureBox
        Me.lblSharewareVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblAppName
        '
        Me.lblAppName.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppName.Location = New System.Drawing.Point(8, 8)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(144, 24)
        Me.lblAppName.TabIndex = 0
        Me.lblAppName.Text = "HP4XDEV2"
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(152, 16)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(88, 16)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version 1.0.2"
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(8, 40)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(184, 16)
        Me.lblCopyright.TabIndex = 3
        Me.lblCopyright.Text = "Copyright Example Author 2004"
        '
        'linklblWebSite
        '
        Me.linklblWebSite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linklblWebSite.LinkArea = New System.Windows.Forms.LinkArea(0, 28)
        Me.linklblWebSite.Location = New System.Drawing.Point(8, 56)
        Me.linklblWebSite.Name = "linklblWebSite"
        Me.linklblWebSite.Size = New System.Drawing.Size(184, 16)
        Me.linklblWebSite.TabIndex = 0
        Me.linklblWebSite.TabStop = True
        Me.linklblWebSite.Text = "www.author-site.example"
        '
        'buttonClose
        '
        Me.buttonClose.Enabled = False
        Me.buttonClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonClose.Location = New System.Drawing.Point(360, 48)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(48, 24)
        Me.buttonClose.TabIndex = 5
        Me.buttonClose.Text = "CLOSE"
        Me.buttonClose.Visible = False
        '
        'pictBoxHp4xdev
        '
        Me.pictBoxHp4xdev.Image = CType(resources.GetObject("pictBoxHp4xdev.Image"), System.Drawing.Image)
        Me.pictBoxHp4xdev.Location = New System.Drawing.Point(360, 8)
        Me.pictBoxHp4xdev.Name = "pictBoxHp4xdev"
        Me.pictBoxHp4xdev.Size = New System.Drawing.Size(40, 40)
        Me.pictBoxHp4xdev.TabIndex = 6
        Me.pictBoxHp4xdev.TabStop = False
        '
        'lblSharewareVersion
        '
        Me.lblSharewareVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSharewareVersion.Location = New System.Drawing.Point(200, 56)
        Me.lblSharewareVersion.Name = "lblSharewareVersion"
        Me.lblSharewareVersion.Size = New System.Drawing.Size(160, 16)
        Me.lblSharewareVersion.TabIndex = 7
        Me.lblSharewareVersion.Text = "Shareware Version"
        '
        'hp4xdev2intro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(418, 79)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSharewareVersion)
        Me.Controls.Add(Me.pictBoxHp4xdev)
        Me.Controls.Add(Me.buttonClose)
        Me.Controls.Add(Me.linklblWebSite)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblAppName)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "hp4xdev2intro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HP4X User-RPL Program Development Tools"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
