<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGame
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGame))
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.GameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadLevelsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LevelsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TilesetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBoxPaused = New System.Windows.Forms.PictureBox()
        Me.LabelTitleLevel = New System.Windows.Forms.Label()
        Me.LabelLevel = New System.Windows.Forms.Label()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.LabelTitleTime = New System.Windows.Forms.Label()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.LabelTitleCount = New System.Windows.Forms.Label()
        Me.LabelMove = New System.Windows.Forms.Label()
        Me.LabelTitleMove = New System.Windows.Forms.Label()
        Me.ImageListLayer0 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListLayer1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerMoveMain = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialogMain = New System.Windows.Forms.OpenFileDialog()
        Me.TimerMoveAlt = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialogMain = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStripMain.SuspendLayout()
        CType(Me.PictureBoxPaused, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameToolStripMenuItem, Me.EditToolStripMenuItem, Me.LevelToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(473, 24)
        Me.MenuStripMain.TabIndex = 0
        Me.MenuStripMain.Text = "MenuStrip1"
        '
        'GameToolStripMenuItem
        '
        Me.GameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadLevelsetToolStripMenuItem, Me.ScoresToolStripMenuItem, Me.LoadSessionToolStripMenuItem, Me.SaveSessionToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.GameToolStripMenuItem.Name = "GameToolStripMenuItem"
        Me.GameToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.GameToolStripMenuItem.Text = "&Game"
        '
        'LoadLevelsetToolStripMenuItem
        '
        Me.LoadLevelsetToolStripMenuItem.Name = "LoadLevelsetToolStripMenuItem"
        Me.LoadLevelsetToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LoadLevelsetToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.LoadLevelsetToolStripMenuItem.Text = "&Load Levelset..."
        '
        'ScoresToolStripMenuItem
        '
        Me.ScoresToolStripMenuItem.Name = "ScoresToolStripMenuItem"
        Me.ScoresToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ScoresToolStripMenuItem.Text = "&Scores..."
        '
        'LoadSessionToolStripMenuItem
        '
        Me.LoadSessionToolStripMenuItem.Name = "LoadSessionToolStripMenuItem"
        Me.LoadSessionToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.LoadSessionToolStripMenuItem.Text = "L&oad Session..."
        '
        'SaveSessionToolStripMenuItem
        '
        Me.SaveSessionToolStripMenuItem.Name = "SaveSessionToolStripMenuItem"
        Me.SaveSessionToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SaveSessionToolStripMenuItem.Text = "S&ave Session..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentLevelToolStripMenuItem, Me.LevelsetToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'CurrentLevelToolStripMenuItem
        '
        Me.CurrentLevelToolStripMenuItem.Name = "CurrentLevelToolStripMenuItem"
        Me.CurrentLevelToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CurrentLevelToolStripMenuItem.Text = "&Current Level"
        '
        'LevelsetToolStripMenuItem
        '
        Me.LevelsetToolStripMenuItem.Name = "LevelsetToolStripMenuItem"
        Me.LevelsetToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.LevelsetToolStripMenuItem.Text = "&Levelset"
        '
        'LevelToolStripMenuItem
        '
        Me.LevelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PauseToolStripMenuItem, Me.RestartToolStripMenuItem, Me.PreviousToolStripMenuItem, Me.NextToolStripMenuItem, Me.GoToToolStripMenuItem})
        Me.LevelToolStripMenuItem.Name = "LevelToolStripMenuItem"
        Me.LevelToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.LevelToolStripMenuItem.Text = "&Level"
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        Me.PauseToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PauseToolStripMenuItem.Text = "P&ause"
        '
        'RestartToolStripMenuItem
        '
        Me.RestartToolStripMenuItem.Name = "RestartToolStripMenuItem"
        Me.RestartToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RestartToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RestartToolStripMenuItem.Text = "&Restart"
        '
        'PreviousToolStripMenuItem
        '
        Me.PreviousToolStripMenuItem.Name = "PreviousToolStripMenuItem"
        Me.PreviousToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PreviousToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PreviousToolStripMenuItem.Text = "&Previous"
        '
        'NextToolStripMenuItem
        '
        Me.NextToolStripMenuItem.Name = "NextToolStripMenuItem"
        Me.NextToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NextToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.NextToolStripMenuItem.Text = "&Next"
        '
        'GoToToolStripMenuItem
        '
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.GoToToolStripMenuItem.Text = "&Go To..."
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AudioToolStripMenuItem, Me.DataToolStripMenuItem, Me.TilesetsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'AudioToolStripMenuItem
        '
        Me.AudioToolStripMenuItem.Name = "AudioToolStripMenuItem"
        Me.AudioToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.AudioToolStripMenuItem.Text = "&Audio..."
        '
        'DataToolStripMenuItem
        '
        Me.DataToolStripMenuItem.Name = "DataToolStripMenuItem"
        Me.DataToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.DataToolStripMenuItem.Text = "&Data..."
        '
        'TilesetsToolStripMenuItem
        '
        Me.TilesetsToolStripMenuItem.Name = "TilesetsToolStripMenuItem"
        Me.TilesetsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.TilesetsToolStripMenuItem.Text = "&Tilesets..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents..."
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'PictureBoxPaused
        '
        Me.PictureBoxPaused.Image = My.Resources.Resources.Paused
        Me.PictureBoxPaused.Location = New System.Drawing.Point(8, 32)
        Me.PictureBoxPaused.Name = "PictureBoxPaused"
        Me.PictureBoxPaused.Size = New System.Drawing.Size(288, 288)
        Me.PictureBoxPaused.TabIndex = 1
        Me.PictureBoxPaused.TabStop = False
        Me.PictureBoxPaused.Visible = False
        '
        'LabelTitleLevel
        '
        Me.LabelTitleLevel.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleLevel.Location = New System.Drawing.Point(339, 27)
        Me.LabelTitleLevel.Name = "LabelTitleLevel"
        Me.LabelTitleLevel.Size = New System.Drawing.Size(100, 23)
        Me.LabelTitleLevel.TabIndex = 2
        Me.LabelTitleLevel.Text = "LEVEL"
        Me.LabelTitleLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLevel
        '
        Me.LabelLevel.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLevel.Location = New System.Drawing.Point(339, 50)
        Me.LabelLevel.Name = "LabelLevel"
        Me.LabelLevel.Size = New System.Drawing.Size(100, 23)
        Me.LabelLevel.TabIndex = 3
        Me.LabelLevel.Text = "0"
        Me.LabelLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTime
        '
        Me.LabelTime.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTime.Location = New System.Drawing.Point(339, 96)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Size = New System.Drawing.Size(100, 23)
        Me.LabelTime.TabIndex = 5
        Me.LabelTime.Text = "0"
        Me.LabelTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleTime
        '
        Me.LabelTitleTime.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTime.Location = New System.Drawing.Point(339, 73)
        Me.LabelTitleTime.Name = "LabelTitleTime"
        Me.LabelTitleTime.Size = New System.Drawing.Size(100, 23)
        Me.LabelTitleTime.TabIndex = 4
        Me.LabelTitleTime.Text = "TIME"
        Me.LabelTitleTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCount
        '
        Me.LabelCount.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCount.Location = New System.Drawing.Point(339, 188)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(100, 23)
        Me.LabelCount.TabIndex = 9
        Me.LabelCount.Text = "0"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleCount
        '
        Me.LabelTitleCount.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleCount.Location = New System.Drawing.Point(339, 165)
        Me.LabelTitleCount.Name = "LabelTitleCount"
        Me.LabelTitleCount.Size = New System.Drawing.Size(100, 23)
        Me.LabelTitleCount.TabIndex = 8
        Me.LabelTitleCount.Text = "COUNT"
        Me.LabelTitleCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelMove
        '
        Me.LabelMove.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMove.Location = New System.Drawing.Point(339, 142)
        Me.LabelMove.Name = "LabelMove"
        Me.LabelMove.Size = New System.Drawing.Size(100, 23)
        Me.LabelMove.TabIndex = 7
        Me.LabelMove.Text = "0"
        Me.LabelMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTitleMove
        '
        Me.LabelTitleMove.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleMove.Location = New System.Drawing.Point(339, 119)
        Me.LabelTitleMove.Name = "LabelTitleMove"
        Me.LabelTitleMove.Size = New System.Drawing.Size(100, 23)
        Me.LabelTitleMove.TabIndex = 6
        Me.LabelTitleMove.Text = "MOVE"
        Me.LabelTitleMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageListLayer0
        '
        Me.ImageListLayer0.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListLayer0.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListLayer0.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListLayer1
        '
        Me.ImageListLayer1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListLayer1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListLayer1.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialogMain
        '
        Me.OpenFileDialogMain.Filter = "Levelsets (*.set)|*.set"
        '
        'TimerMoveAlt
        '
        Me.TimerMoveAlt.Interval = 200
        '
        'SaveFileDialogMain
        '
        Me.SaveFileDialogMain.Filter = "Sessions (*.ses)|*.ses"
        '
        'FormGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 326)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.LabelTitleCount)
        Me.Controls.Add(Me.LabelMove)
        Me.Controls.Add(Me.LabelTitleMove)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.LabelTitleTime)
        Me.Controls.Add(Me.LabelLevel)
        Me.Controls.Add(Me.LabelTitleLevel)
        Me.Controls.Add(Me.PictureBoxPaused)
        Me.Controls.Add(Me.MenuStripMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.MaximizeBox = False
        Me.Name = "FormGame"
        Me.Text = "Remazed"
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        CType(Me.PictureBoxPaused, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents GameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadLevelsetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LevelsetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TilesetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxPaused As System.Windows.Forms.PictureBox
    Friend WithEvents LabelTitleLevel As System.Windows.Forms.Label
    Friend WithEvents LabelLevel As System.Windows.Forms.Label
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents LabelTitleTime As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents LabelTitleCount As System.Windows.Forms.Label
    Friend WithEvents LabelMove As System.Windows.Forms.Label
    Friend WithEvents LabelTitleMove As System.Windows.Forms.Label
    Friend WithEvents ImageListLayer0 As System.Windows.Forms.ImageList
    Friend WithEvents ImageListLayer1 As System.Windows.Forms.ImageList
    Friend WithEvents TimerMoveMain As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialogMain As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TimerMoveAlt As System.Windows.Forms.Timer
    Friend WithEvents LoadSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialogMain As System.Windows.Forms.SaveFileDialog
End Class
