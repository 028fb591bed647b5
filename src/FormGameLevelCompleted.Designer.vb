<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGameLevelCompleted
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelCongratulations = New System.Windows.Forms.Label()
        Me.LabelTitleLevel = New System.Windows.Forms.Label()
        Me.LabelLevel = New System.Windows.Forms.Label()
        Me.LabelTitleTime = New System.Windows.Forms.Label()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.LabelScore = New System.Windows.Forms.Label()
        Me.LabelTitleScore = New System.Windows.Forms.Label()
        Me.LabelMoves = New System.Windows.Forms.Label()
        Me.LabelTitleMoves = New System.Windows.Forms.Label()
        Me.ButtonNextLevel = New System.Windows.Forms.Button()
        Me.ButtonLoadLevelset = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelCongratulations
        '
        Me.LabelCongratulations.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCongratulations.Location = New System.Drawing.Point(12, 9)
        Me.LabelCongratulations.Name = "LabelCongratulations"
        Me.LabelCongratulations.Size = New System.Drawing.Size(260, 31)
        Me.LabelCongratulations.TabIndex = 0
        Me.LabelCongratulations.Text = "Congratulations! You have completed this level."
        Me.LabelCongratulations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleLevel
        '
        Me.LabelTitleLevel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleLevel.Location = New System.Drawing.Point(38, 101)
        Me.LabelTitleLevel.Name = "LabelTitleLevel"
        Me.LabelTitleLevel.Size = New System.Drawing.Size(103, 13)
        Me.LabelTitleLevel.TabIndex = 2
        Me.LabelTitleLevel.Text = "Level Completed:"
        Me.LabelTitleLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLevel
        '
        Me.LabelLevel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLevel.Location = New System.Drawing.Point(147, 101)
        Me.LabelLevel.Name = "LabelLevel"
        Me.LabelLevel.Size = New System.Drawing.Size(103, 13)
        Me.LabelLevel.TabIndex = 3
        Me.LabelLevel.Text = "0"
        Me.LabelLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleTime
        '
        Me.LabelTitleTime.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTime.Location = New System.Drawing.Point(38, 123)
        Me.LabelTitleTime.Name = "LabelTitleTime"
        Me.LabelTitleTime.Size = New System.Drawing.Size(103, 13)
        Me.LabelTitleTime.TabIndex = 4
        Me.LabelTitleTime.Text = "Time Remaining:"
        Me.LabelTitleTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTime
        '
        Me.LabelTime.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTime.Location = New System.Drawing.Point(147, 123)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Size = New System.Drawing.Size(103, 13)
        Me.LabelTime.TabIndex = 5
        Me.LabelTime.Text = "0"
        Me.LabelTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelScore
        '
        Me.LabelScore.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelScore.Location = New System.Drawing.Point(147, 167)
        Me.LabelScore.Name = "LabelScore"
        Me.LabelScore.Size = New System.Drawing.Size(103, 13)
        Me.LabelScore.TabIndex = 9
        Me.LabelScore.Text = "0"
        Me.LabelScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleScore
        '
        Me.LabelTitleScore.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleScore.Location = New System.Drawing.Point(38, 167)
        Me.LabelTitleScore.Name = "LabelTitleScore"
        Me.LabelTitleScore.Size = New System.Drawing.Size(103, 13)
        Me.LabelTitleScore.TabIndex = 8
        Me.LabelTitleScore.Text = "Level Score:"
        Me.LabelTitleScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelMoves
        '
        Me.LabelMoves.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMoves.Location = New System.Drawing.Point(147, 145)
        Me.LabelMoves.Name = "LabelMoves"
        Me.LabelMoves.Size = New System.Drawing.Size(103, 13)
        Me.LabelMoves.TabIndex = 7
        Me.LabelMoves.Text = "0"
        Me.LabelMoves.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleMoves
        '
        Me.LabelTitleMoves.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleMoves.Location = New System.Drawing.Point(38, 145)
        Me.LabelTitleMoves.Name = "LabelTitleMoves"
        Me.LabelTitleMoves.Size = New System.Drawing.Size(103, 13)
        Me.LabelTitleMoves.TabIndex = 6
        Me.LabelTitleMoves.Text = "Moves Remaining:"
        Me.LabelTitleMoves.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonNextLevel
        '
        Me.ButtonNextLevel.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonNextLevel.Location = New System.Drawing.Point(197, 229)
        Me.ButtonNextLevel.Name = "ButtonNextLevel"
        Me.ButtonNextLevel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNextLevel.TabIndex = 10
        Me.ButtonNextLevel.Text = "Next Level"
        Me.ButtonNextLevel.UseVisualStyleBackColor = True
        '
        'ButtonLoadLevelset
        '
        Me.ButtonLoadLevelset.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLoadLevelset.Location = New System.Drawing.Point(12, 229)
        Me.ButtonLoadLevelset.Name = "ButtonLoadLevelset"
        Me.ButtonLoadLevelset.Size = New System.Drawing.Size(115, 23)
        Me.ButtonLoadLevelset.TabIndex = 11
        Me.ButtonLoadLevelset.Text = "Load Levelset..."
        Me.ButtonLoadLevelset.UseVisualStyleBackColor = True
        '
        'FormGameLevelCompleted
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonLoadLevelset)
        Me.Controls.Add(Me.ButtonNextLevel)
        Me.Controls.Add(Me.LabelScore)
        Me.Controls.Add(Me.LabelTitleScore)
        Me.Controls.Add(Me.LabelMoves)
        Me.Controls.Add(Me.LabelTitleMoves)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.LabelTitleTime)
        Me.Controls.Add(Me.LabelLevel)
        Me.Controls.Add(Me.LabelTitleLevel)
        Me.Controls.Add(Me.LabelCongratulations)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGameLevelCompleted"
        Me.Text = "Level Completed"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelCongratulations As System.Windows.Forms.Label
    Friend WithEvents LabelTitleLevel As System.Windows.Forms.Label
    Friend WithEvents LabelLevel As System.Windows.Forms.Label
    Friend WithEvents LabelTitleTime As System.Windows.Forms.Label
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents LabelScore As System.Windows.Forms.Label
    Friend WithEvents LabelTitleScore As System.Windows.Forms.Label
    Friend WithEvents LabelMoves As System.Windows.Forms.Label
    Friend WithEvents LabelTitleMoves As System.Windows.Forms.Label
    Friend WithEvents ButtonNextLevel As System.Windows.Forms.Button
    Friend WithEvents ButtonLoadLevelset As System.Windows.Forms.Button
End Class
