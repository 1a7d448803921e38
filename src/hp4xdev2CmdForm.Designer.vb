Partial Public Class hp4xdev2CmdForm
    Inherits System.Windows.Forms.Form

	Friend WithEvents textboxCommand As System.Windows.Forms.TextBox
    Friend WithEvents lblAddCommand As System.Windows.Forms.Label
    Friend WithEvents listviewCommands As System.Windows.Forms.ListView
    Friend WithEvents buttonAddCommand As System.Windows.Forms.Button
    Friend WithEvents buttonCloseCommandTool As System.Windows.Forms.Button
    Friend WithEvents buttonRevert As System.Windows.Forms.Button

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.textboxCommand = New System.Windows.Forms.TextBox
        Me.lblAddCommand = New System.Windows.Forms.Label
        Me.listviewCommands = New System.Windows.Forms.ListView
        Me.buttonAddCommand = New System.Windows.Forms.Button
        Me.buttonCloseCommandTool = New System.Windows.Forms.Button
        Me.buttonRevert = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'textboxCommand
        '
        Me.textboxCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textboxCommand.Location = New System.Drawing.Point(264, 64)
        Me.textboxCommand.Name = "textboxCommand"
        Me.textboxCommand.Size = New System.Drawing.Size(168, 21)
        Me.textboxCommand.TabIndex = 1
        Me.textboxCommand.Text = ""
        '
        'lblAddCommand
        '
        Me.lblAddCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddCommand.Location = New System.Drawing.Point(264, 24)
        Me.lblAddCommand.Name = "lblAddCommand"
        Me.lblAddCommand.Size = New System.Drawing.Size(184, 16)
        Me.lblAddCommand.TabIndex = 2
        Me.lblAddCommand.Text = "Add Command/Function Name:"
        '
        'listviewCommands
        '
        Me.listviewCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listviewCommands.Location = New System.Drawing.Point(8, 8)
        Me.listviewCommands.Name = "listviewCommands"
        Me.listviewCommands.Size = New System.Drawing.Size(232, 144)
        Me.listviewCommands.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listviewCommands.TabIndex = 3
        Me.listviewCommands.View = System.Windows.Forms.View.List
        '
        'buttonAddCommand
        '
        Me.buttonAddCommand.Enabled = False
        Me.buttonAddCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonAddCommand.Location = New System.Drawing.Point(248, 120)
        Me.buttonAddCommand.Name = "buttonAddCommand"
        Me.buttonAddCommand.Size = New System.Drawing.Size(64, 24)
        Me.buttonAddCommand.TabIndex = 4
        Me.buttonAddCommand.Text = "Add"
        '
        'buttonCloseCommandTool
        '
        Me.buttonCloseCommandTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonCloseCommandTool.Location = New System.Drawing.Point(392, 120)
        Me.buttonCloseCommandTool.Name = "buttonCloseCommandTool"
        Me.buttonCloseCommandTool.Size = New System.Drawing.Size(64, 24)
        Me.buttonCloseCommandTool.TabIndex = 5
        Me.buttonCloseCommandTool.Text = "Close"
        '
        'buttonRevert
        '
        Me.buttonRevert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonRevert.Location = New System.Drawing.Point(320, 120)
        Me.buttonRevert.Name = "buttonRevert"
        Me.buttonRevert.Size = New System.Drawing.Size(64, 24)
        Me.buttonRevert.TabIndex = 6
        Me.buttonRevert.Text = "Revert"
        '
        'hp4xdev2CmdForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(466, 157)
        Me.Controls.Add(buttonRevert)
        Me.Controls.Add(buttonCloseCommandTool)
        Me.Controls.Add(buttonAddCommand)
        Me.Controls.Add(listviewCommands)
        Me.Controls.Add(lblAddCommand)
        Me.Controls.Add(textboxCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(1100, 60)
        Me.Name = "hp4xdev2CmdForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Commands and Functions List"
        Me.ResumeLayout(False)

    End Sub

End Class
