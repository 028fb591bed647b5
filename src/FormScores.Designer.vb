<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScores
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelLevelsets = New System.Windows.Forms.Label()
        Me.LabelLevels = New System.Windows.Forms.Label()
        Me.LabelScores = New System.Windows.Forms.Label()
        Me.ListBoxLevelsets = New System.Windows.Forms.ListBox()
        Me.ListBoxLevels = New System.Windows.Forms.ListBox()
        Me.ListBoxScores = New System.Windows.Forms.ListBox()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelLevelsets
        '
        Me.LabelLevelsets.AutoSize = True
        Me.LabelLevelsets.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLevelsets.Location = New System.Drawing.Point(108, 9)
        Me.LabelLevelsets.Name = "LabelLevelsets"
        Me.LabelLevelsets.Size = New System.Drawing.Size(70, 15)
        Me.LabelLevelsets.TabIndex = 0
        Me.LabelLevelsets.Text = "LEVELSETS"
        '
        'LabelLevels
        '
        Me.LabelLevels.AutoSize = True
        Me.LabelLevels.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLevels.Location = New System.Drawing.Point(50, 112)
        Me.LabelLevels.Name = "LabelLevels"
        Me.LabelLevels.Size = New System.Drawing.Size(49, 15)
        Me.LabelLevels.TabIndex = 1
        Me.LabelLevels.Text = "LEVELS"
        '
        'LabelScores
        '
        Me.LabelScores.AutoSize = True
        Me.LabelScores.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelScores.Location = New System.Drawing.Point(188, 112)
        Me.LabelScores.Name = "LabelScores"
        Me.LabelScores.Size = New System.Drawing.Size(49, 15)
        Me.LabelScores.TabIndex = 2
        Me.LabelScores.Text = "SCORES"
        '
        'ListBoxLevelsets
        '
        Me.ListBoxLevelsets.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxLevelsets.FormattingEnabled = True
        Me.ListBoxLevelsets.Location = New System.Drawing.Point(12, 27)
        Me.ListBoxLevelsets.Name = "ListBoxLevelsets"
        Me.ListBoxLevelsets.Size = New System.Drawing.Size(260, 82)
        Me.ListBoxLevelsets.TabIndex = 3
        '
        'ListBoxLevels
        '
        Me.ListBoxLevels.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxLevels.FormattingEnabled = True
        Me.ListBoxLevels.Location = New System.Drawing.Point(12, 130)
        Me.ListBoxLevels.Name = "ListBoxLevels"
        Me.ListBoxLevels.Size = New System.Drawing.Size(125, 82)
        Me.ListBoxLevels.TabIndex = 4
        '
        'ListBoxScores
        '
        Me.ListBoxScores.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxScores.FormattingEnabled = True
        Me.ListBoxScores.Location = New System.Drawing.Point(147, 130)
        Me.ListBoxScores.Name = "ListBoxScores"
        Me.ListBoxScores.Size = New System.Drawing.Size(125, 82)
        Me.ListBoxScores.TabIndex = 5
        '
        'ButtonClose
        '
        Me.ButtonClose.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(103, 229)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormScores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ListBoxScores)
        Me.Controls.Add(Me.ListBoxLevels)
        Me.Controls.Add(Me.ListBoxLevelsets)
        Me.Controls.Add(Me.LabelScores)
        Me.Controls.Add(Me.LabelLevels)
        Me.Controls.Add(Me.LabelLevelsets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormScores"
        Me.Text = "Scores"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelLevelsets As System.Windows.Forms.Label
    Friend WithEvents LabelLevels As System.Windows.Forms.Label
    Friend WithEvents LabelScores As System.Windows.Forms.Label
    Friend WithEvents ListBoxLevelsets As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxLevels As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxScores As System.Windows.Forms.ListBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
