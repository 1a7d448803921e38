<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class hp4xdev2register
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblRegister1 As System.Windows.Forms.Label
    Friend WithEvents pictBoxRegister As System.Windows.Forms.PictureBox
    Friend WithEvents buttonRegister As System.Windows.Forms.Button
    Friend WithEvents lblProg1 As System.Windows.Forms.Label
    Friend WithEvents pictBoxProg1 As System.Windows.Forms.PictureBox
    Friend WithEvents richTextBoxRegister As System.Windows.Forms.RichTextBox
    Friend WithEvents linklabelRegister1 As System.Windows.Forms.LinkLabel
    Friend WithEvents richTextBoxRegister2 As System.Windows.Forms.RichTextBox
    Friend WithEvents lblProg2 As System.Windows.Forms.Label
    Friend WithEvents pictBoxProg2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblRegister2 As System.Windows.Forms.Label
    Friend WithEvents pictBoxProg3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProg3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(hp4xdev2register))
        Me.lblRegister1 = New System.Windows.Forms.Label
        Me.pictBoxRegister = New System.Windows.Forms.PictureBox
        Me.buttonRegister = New System.Windows.Forms.Button
        Me.lblProg1 = New System.Windows.Forms.Label
        Me.pictBoxProg1 = New System.Windows.Forms.PictureBox
        Me.richTextBoxRegister = New System.Windows.Forms.RichTextBox
        Me.richTextBoxRegister2 = New System.Windows.Forms.RichTextBox
        Me.linklabelRegister1 = New System.Windows.Forms.LinkLabel
        Me.lblProg2 = New System.Windows.Forms.Label
        Me.pictBoxProg2 = New System.Windows.Forms.PictureBox
        Me.lblRegister2 = New System.Windows.Forms.Label
        Me.pictBoxProg3 = New System.Windows.Forms.PictureBox
        Me.lblProg3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblRegister1
        '
        Me.lblRegister1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegister1.Location = New System.Drawing.Point(16, 16)
        Me.lblRegister1.Name = "lblRegister1"
        Me.lblRegister1.Size = New System.Drawing.Size(144, 32)
        Me.lblRegister1.TabIndex = 0
        Me.lblRegister1.Text = "HP4XDEV2"
        '
        'pictBoxRegister
        '
        Me.pictBoxRegister.Image = CType(resources.GetObject("pictBoxRegister.Image"), System.Drawing.Image)
        Me.pictBoxRegister.Location = New System.Drawing.Point(192, 8)
        Me.pictBoxRegister.Name = "pictBoxRegister"
        Me.pictBoxRegister.Size = New System.Drawing.Size(32, 32)
        Me.pictBoxRegister.TabIndex = 1
        Me.pictBoxRegister.TabStop = False
        '
        'buttonRegister
        '
        Me.buttonRegister.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonRegister.Location = New System.Drawing.Point(216, 656)
        Me.buttonRegister.Name = "buttonRegister"
        Me.buttonRegister.Size = New System.Drawing.Size(80, 24)
        Me.buttonRegister.TabIndex = 3
        Me.buttonRegister.Text = "OK"
        '
        'lblProg1
        '
        Me.lblProg1.Location = New System.Drawing.Point(24, 528)
        Me.lblProg1.Name = "lblProg1"
        Me.lblProg1.Size = New System.Drawing.Size(168, 24)
        Me.lblProg1.TabIndex = 4
        Me.lblProg1.Text = "HP4XDEV2 Solitaire"
        '
        'pictBoxProg1
        '
        Me.pictBoxProg1.Image = CType(resources.GetObject("pictBoxProg1.Image"), System.Drawing.Image)
        Me.pictBoxProg1.Location = New System.Drawing.Point(32, 560)
        Me.pictBoxProg1.Name = "pictBoxProg1"
        Me.pictBoxProg1.Size = New System.Drawing.Size(136, 72)
        Me.pictBoxProg1.TabIndex = 5
        Me.pictBoxProg1.TabStop = False
        '
        'richTextBoxRegister
        '
        Me.richTextBoxRegister.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.richTextBoxRegister.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richTextBoxRegister.Location = New System.Drawing.Point(16, 64)
        Me.richTextBoxRegister.Name = "richTextBoxRegister"
        Me.richTextBoxRegister.ReadOnly = True
        Me.richTextBoxRegister.Size = New System.Drawing.Size(488, 216)
        Me.richTextBoxRegister.TabIndex = 6
        Me.richTextBoxRegister.Text = "Only US $15.00 to register this software!" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Thank y" & _
            "ou for using the shareware version of this software.  By registering, you" & Global.Microsoft.VisualBasic.ChrW(10) & "w" & _
            "ill not be reminded in the future to register again.  The registered version of " & Global.Microsoft.VisualBasic.ChrW(10) & "HP4XDEV" & _
            "2 is distributed by either email or CD.  If ordering the CD version, please " & Global.Microsoft.VisualBasic.ChrW(10) & "add US " & _
            "$3.00 for S&H." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "To register, please send email " & _
            "to orders@shareware.example, indicating preferred" & Global.Microsoft.VisualBasic.ChrW(10) & "method of receiving the software" & _
            ".  If CD version is preferred, please include" & Global.Microsoft.VisualBasic.ChrW(10) & "name and mailing address.  Make" & _
            " payment via PayPal.  Please pay to email " & Global.Microsoft.VisualBasic.ChrW(10) & "address orders@shareware.example." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "For complete information on how to register, read HP4XDEV2 help under the" & Global.Microsoft.VisualBasic.ChrW(10) & "'Registering HP4" & _
            "XDEV2' topic."
        '
        'richTextBoxRegister2
        '
        Me.richTextBoxRegister2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.richTextBoxRegister2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richTextBoxRegister2.Location = New System.Drawing.Point(16, 344)
        Me.richTextBoxRegister2.Name = "richTextBoxRegister2"
        Me.richTextBoxRegister2.ReadOnly = True
        Me.richTextBoxRegister2.Size = New System.Drawing.Size(488, 152)
        Me.richTextBoxRegister2.TabIndex = 7
        Me.richTextBoxRegister2.Text = "The registered version of HP4XDEV2 includes the HP4XDEV2 User-RPL Program" & Global.Microsoft.VisualBasic.ChrW(10) & "Sampler Collect" & _
            "ion.  This collection of programs demonstrates that you can " & Global.Microsoft.VisualBasic.ChrW(10) & "create surprisingly soph" & _
            "isticated GUI-based applications for the HP4X calculator " & Global.Microsoft.VisualBasic.ChrW(10) & "using User-RPL and HP4XDE" & _
            "V2." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "The HP4XDEV2 User-RPL Program Sampler Collect" & _
            "ion:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "* HP4XDEV2 Solitaire Game" & Global.Microsoft.VisualBasic.ChrW(10) & "* My Clock" & _
            " Plus (Digital Alarm Clock)" & Global.Microsoft.VisualBasic.ChrW(10) & "* Car Data - Automobile Maintenance Record Manage" & _
            "r"
        '
        'linklabelRegister1
        '
        Me.linklabelRegister1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linklabelRegister1.Location = New System.Drawing.Point(392, 24)
        Me.linklabelRegister1.Name = "linklabelRegister1"
        Me.linklabelRegister1.Size = New System.Drawing.Size(112, 24)
        Me.linklabelRegister1.TabIndex = 8
        Me.linklabelRegister1.TabStop = True
        Me.linklabelRegister1.Text = "www.paypal.com"
        '
        'lblProg2
        '
        Me.lblProg2.Location = New System.Drawing.Point(200, 504)
        Me.lblProg2.Name = "lblProg2"
        Me.lblProg2.Size = New System.Drawing.Size(120, 24)
        Me.lblProg2.TabIndex = 9
        Me.lblProg2.Text = "My Clock Plus"
        '
        'pictBoxProg2
        '
        Me.pictBoxProg2.Image = CType(resources.GetObject("pictBoxProg2.Image"), System.Drawing.Image)
        Me.pictBoxProg2.Location = New System.Drawing.Point(192, 536)
        Me.pictBoxProg2.Name = "pictBoxProg2"
        Me.pictBoxProg2.Size = New System.Drawing.Size(136, 72)
        Me.pictBoxProg2.TabIndex = 10
        Me.pictBoxProg2.TabStop = False
        '
        'lblRegister2
        '
        Me.lblRegister2.Location = New System.Drawing.Point(112, 312)
        Me.lblRegister2.Name = "lblRegister2"
        Me.lblRegister2.Size = New System.Drawing.Size(288, 24)
        Me.lblRegister2.TabIndex = 11
        Me.lblRegister2.Text = "* Bonus * FREE With Registration"
        '
        'pictBoxProg3
        '
        Me.pictBoxProg3.Image = CType(resources.GetObject("pictBoxProg3.Image"), System.Drawing.Image)
        Me.pictBoxProg3.Location = New System.Drawing.Point(352, 576)
        Me.pictBoxProg3.Name = "pictBoxProg3"
        Me.pictBoxProg3.Size = New System.Drawing.Size(136, 72)
        Me.pictBoxProg3.TabIndex = 12
        Me.pictBoxProg3.TabStop = False
        '
        'lblProg3
        '
        Me.lblProg3.Location = New System.Drawing.Point(384, 544)
        Me.lblProg3.Name = "lblProg3"
        Me.lblProg3.Size = New System.Drawing.Size(80, 24)
        Me.lblProg3.TabIndex = 13
        Me.lblProg3.Text = "Car Data"
        '
        'hp4xdev2register
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 19)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(522, 701)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProg3)
        Me.Controls.Add(Me.pictBoxProg3)
        Me.Controls.Add(Me.lblRegister2)
        Me.Controls.Add(Me.pictBoxProg2)
        Me.Controls.Add(Me.lblProg2)
        Me.Controls.Add(Me.linklabelRegister1)
        Me.Controls.Add(Me.richTextBoxRegister2)
        Me.Controls.Add(Me.richTextBoxRegister)
        Me.Controls.Add(Me.pictBoxProg1)
        Me.Controls.Add(Me.lblProg1)
        Me.Controls.Add(Me.buttonRegister)
        Me.Controls.Add(Me.pictBoxRegister)
        Me.Controls.Add(Me.lblRegister1)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "hp4xdev2register"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register HP4XDEV2"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
