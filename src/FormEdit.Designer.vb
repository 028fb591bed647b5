<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEdit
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEdit))
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TilesetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaytestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LevelsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelTitleLevels = New System.Windows.Forms.Label
        Me.ListBoxLevels = New System.Windows.Forms.ListBox
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.LabelTitleTitle = New System.Windows.Forms.Label
        Me.TextBoxTitle = New System.Windows.Forms.TextBox
        Me.TextBoxHint = New System.Windows.Forms.TextBox
        Me.LabelTitleHint = New System.Windows.Forms.Label
        Me.LabelTitleTime = New System.Windows.Forms.Label
        Me.NumericUpDownTime = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownMoves = New System.Windows.Forms.NumericUpDown
        Me.LabelTitleMoves = New System.Windows.Forms.Label
        Me.ButtonCreatures = New System.Windows.Forms.Button
        Me.ImageListLayer0 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListLayer1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialogMain = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialogMain = New System.Windows.Forms.SaveFileDialog
        Me.HScrollBarMain = New System.Windows.Forms.HScrollBar
        Me.VScrollBarMain = New System.Windows.Forms.VScrollBar
        Me.LabelTitleTiles = New System.Windows.Forms.Label
        Me.StatusStripMain = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelDimensions = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelLevel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.ButtonRemove = New System.Windows.Forms.Button
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.LabelTitleSelected = New System.Windows.Forms.Label
        Me.MenuStripMain.SuspendLayout()
        CType(Me.NumericUpDownTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMoves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.PlaytestToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(959, 24)
        Me.MenuStripMain.TabIndex = 0
        Me.MenuStripMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.NewToolStripMenuItem.Text = "&New..."
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SaveAsToolStripMenuItem.Text = "S&ave As..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditorToolStripMenuItem, Me.TilesetsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'EditorToolStripMenuItem
        '
        Me.EditorToolStripMenuItem.Name = "EditorToolStripMenuItem"
        Me.EditorToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditorToolStripMenuItem.Text = "&Editor..."
        '
        'TilesetsToolStripMenuItem
        '
        Me.TilesetsToolStripMenuItem.Name = "TilesetsToolStripMenuItem"
        Me.TilesetsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TilesetsToolStripMenuItem.Text = "&Tilesets..."
        '
        'PlaytestToolStripMenuItem
        '
        Me.PlaytestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentLevelToolStripMenuItem, Me.LevelsetToolStripMenuItem})
        Me.PlaytestToolStripMenuItem.Name = "PlaytestToolStripMenuItem"
        Me.PlaytestToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.PlaytestToolStripMenuItem.Text = "&Playtest"
        '
        'CurrentLevelToolStripMenuItem
        '
        Me.CurrentLevelToolStripMenuItem.Name = "CurrentLevelToolStripMenuItem"
        Me.CurrentLevelToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CurrentLevelToolStripMenuItem.Text = "&Current Level"
        '
        'LevelsetToolStripMenuItem
        '
        Me.LevelsetToolStripMenuItem.Name = "LevelsetToolStripMenuItem"
        Me.LevelsetToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LevelsetToolStripMenuItem.Text = "&Levelset"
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
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents..."
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'LabelTitleLevels
        '
        Me.LabelTitleLevels.AutoSize = True
        Me.LabelTitleLevels.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleLevels.Location = New System.Drawing.Point(802, 28)
        Me.LabelTitleLevels.Name = "LabelTitleLevels"
        Me.LabelTitleLevels.Size = New System.Drawing.Size(49, 15)
        Me.LabelTitleLevels.TabIndex = 2
        Me.LabelTitleLevels.Text = "LEVELS"
        '
        'ListBoxLevels
        '
        Me.ListBoxLevels.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxLevels.FormattingEnabled = True
        Me.ListBoxLevels.Location = New System.Drawing.Point(683, 46)
        Me.ListBoxLevels.Name = "ListBoxLevels"
        Me.ListBoxLevels.Size = New System.Drawing.Size(120, 303)
        Me.ListBoxLevels.TabIndex = 3
        '
        'ButtonDown
        '
        Me.ButtonDown.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDown.Image = My.Resources.Resources.Down
        Me.ButtonDown.Location = New System.Drawing.Point(923, 46)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(32, 32)
        Me.ButtonDown.TabIndex = 7
        Me.ButtonDown.UseVisualStyleBackColor = True
        '
        'LabelTitleTitle
        '
        Me.LabelTitleTitle.AutoSize = True
        Me.LabelTitleTitle.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTitle.Location = New System.Drawing.Point(809, 87)
        Me.LabelTitleTitle.Name = "LabelTitleTitle"
        Me.LabelTitleTitle.Size = New System.Drawing.Size(43, 13)
        Me.LabelTitleTitle.TabIndex = 8
        Me.LabelTitleTitle.Text = "Title:"
        '
        'TextBoxTitle
        '
        Me.TextBoxTitle.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxTitle.Location = New System.Drawing.Point(847, 84)
        Me.TextBoxTitle.Name = "TextBoxTitle"
        Me.TextBoxTitle.Size = New System.Drawing.Size(108, 20)
        Me.TextBoxTitle.TabIndex = 9
        '
        'TextBoxHint
        '
        Me.TextBoxHint.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxHint.Location = New System.Drawing.Point(847, 110)
        Me.TextBoxHint.Multiline = True
        Me.TextBoxHint.Name = "TextBoxHint"
        Me.TextBoxHint.Size = New System.Drawing.Size(108, 158)
        Me.TextBoxHint.TabIndex = 11
        '
        'LabelTitleHint
        '
        Me.LabelTitleHint.AutoSize = True
        Me.LabelTitleHint.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleHint.Location = New System.Drawing.Point(809, 113)
        Me.LabelTitleHint.Name = "LabelTitleHint"
        Me.LabelTitleHint.Size = New System.Drawing.Size(37, 13)
        Me.LabelTitleHint.TabIndex = 10
        Me.LabelTitleHint.Text = "Hint:"
        '
        'LabelTitleTime
        '
        Me.LabelTitleTime.AutoSize = True
        Me.LabelTitleTime.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTime.Location = New System.Drawing.Point(809, 276)
        Me.LabelTitleTime.Name = "LabelTitleTime"
        Me.LabelTitleTime.Size = New System.Drawing.Size(37, 13)
        Me.LabelTitleTime.TabIndex = 12
        Me.LabelTitleTime.Text = "Time:"
        '
        'NumericUpDownTime
        '
        Me.NumericUpDownTime.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDownTime.Location = New System.Drawing.Point(847, 274)
        Me.NumericUpDownTime.Name = "NumericUpDownTime"
        Me.NumericUpDownTime.Size = New System.Drawing.Size(108, 20)
        Me.NumericUpDownTime.TabIndex = 13
        '
        'NumericUpDownMoves
        '
        Me.NumericUpDownMoves.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDownMoves.Location = New System.Drawing.Point(847, 300)
        Me.NumericUpDownMoves.Name = "NumericUpDownMoves"
        Me.NumericUpDownMoves.Size = New System.Drawing.Size(108, 20)
        Me.NumericUpDownMoves.TabIndex = 15
        '
        'LabelTitleMoves
        '
        Me.LabelTitleMoves.AutoSize = True
        Me.LabelTitleMoves.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleMoves.Location = New System.Drawing.Point(809, 302)
        Me.LabelTitleMoves.Name = "LabelTitleMoves"
        Me.LabelTitleMoves.Size = New System.Drawing.Size(43, 13)
        Me.LabelTitleMoves.TabIndex = 14
        Me.LabelTitleMoves.Text = "Moves:"
        '
        'ButtonCreatures
        '
        Me.ButtonCreatures.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCreatures.Location = New System.Drawing.Point(809, 326)
        Me.ButtonCreatures.Name = "ButtonCreatures"
        Me.ButtonCreatures.Size = New System.Drawing.Size(146, 23)
        Me.ButtonCreatures.TabIndex = 16
        Me.ButtonCreatures.Text = "Creatures..."
        Me.ButtonCreatures.UseVisualStyleBackColor = True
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
        'SaveFileDialogMain
        '
        Me.SaveFileDialogMain.Filter = "Levelsets (*.set)|*.set"
        '
        'HScrollBarMain
        '
        Me.HScrollBarMain.LargeChange = 2
        Me.HScrollBarMain.Location = New System.Drawing.Point(8, 672)
        Me.HScrollBarMain.Maximum = 1
        Me.HScrollBarMain.Name = "HScrollBarMain"
        Me.HScrollBarMain.Size = New System.Drawing.Size(640, 17)
        Me.HScrollBarMain.TabIndex = 17
        '
        'VScrollBarMain
        '
        Me.VScrollBarMain.LargeChange = 2
        Me.VScrollBarMain.Location = New System.Drawing.Point(648, 32)
        Me.VScrollBarMain.Maximum = 1
        Me.VScrollBarMain.Name = "VScrollBarMain"
        Me.VScrollBarMain.Size = New System.Drawing.Size(17, 640)
        Me.VScrollBarMain.TabIndex = 18
        '
        'LabelTitleTiles
        '
        Me.LabelTitleTiles.AutoSize = True
        Me.LabelTitleTiles.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTiles.Location = New System.Drawing.Point(804, 352)
        Me.LabelTitleTiles.Name = "LabelTitleTiles"
        Me.LabelTitleTiles.Size = New System.Drawing.Size(42, 15)
        Me.LabelTitleTiles.TabIndex = 19
        Me.LabelTitleTiles.Text = "TILES"
        '
        'StatusStripMain
        '
        Me.StatusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelDimensions, Me.ToolStripStatusLabelLevel})
        Me.StatusStripMain.Location = New System.Drawing.Point(0, 697)
        Me.StatusStripMain.Name = "StatusStripMain"
        Me.StatusStripMain.Size = New System.Drawing.Size(959, 22)
        Me.StatusStripMain.SizingGrip = False
        Me.StatusStripMain.TabIndex = 20
        Me.StatusStripMain.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelDimensions
        '
        Me.ToolStripStatusLabelDimensions.Name = "ToolStripStatusLabelDimensions"
        Me.ToolStripStatusLabelDimensions.Size = New System.Drawing.Size(24, 17)
        Me.ToolStripStatusLabelDimensions.Text = "0x0"
        '
        'ToolStripStatusLabelLevel
        '
        Me.ToolStripStatusLabelLevel.Name = "ToolStripStatusLabelLevel"
        Me.ToolStripStatusLabelLevel.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabelLevel.Text = "0"
        '
        'ButtonUp
        '
        Me.ButtonUp.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonUp.Image = My.Resources.Resources.Up
        Me.ButtonUp.Location = New System.Drawing.Point(885, 46)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(32, 32)
        Me.ButtonUp.TabIndex = 6
        Me.ButtonUp.UseVisualStyleBackColor = True
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRemove.Image = My.Resources.Resources.Remove
        Me.ButtonRemove.Location = New System.Drawing.Point(847, 46)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(32, 32)
        Me.ButtonRemove.TabIndex = 5
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAdd.Image = My.Resources.Resources.Add
        Me.ButtonAdd.Location = New System.Drawing.Point(809, 46)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(32, 32)
        Me.ButtonAdd.TabIndex = 4
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'LabelTitleSelected
        '
        Me.LabelTitleSelected.AutoSize = True
        Me.LabelTitleSelected.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleSelected.Location = New System.Drawing.Point(794, 639)
        Me.LabelTitleSelected.Name = "LabelTitleSelected"
        Me.LabelTitleSelected.Size = New System.Drawing.Size(63, 15)
        Me.LabelTitleSelected.TabIndex = 23
        Me.LabelTitleSelected.Text = "SELECTED"
        '
        'FormEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 719)
        Me.Controls.Add(Me.LabelTitleSelected)
        Me.Controls.Add(Me.StatusStripMain)
        Me.Controls.Add(Me.LabelTitleTiles)
        Me.Controls.Add(Me.VScrollBarMain)
        Me.Controls.Add(Me.HScrollBarMain)
        Me.Controls.Add(Me.ButtonCreatures)
        Me.Controls.Add(Me.NumericUpDownMoves)
        Me.Controls.Add(Me.LabelTitleMoves)
        Me.Controls.Add(Me.NumericUpDownTime)
        Me.Controls.Add(Me.LabelTitleTime)
        Me.Controls.Add(Me.TextBoxHint)
        Me.Controls.Add(Me.LabelTitleHint)
        Me.Controls.Add(Me.TextBoxTitle)
        Me.Controls.Add(Me.LabelTitleTitle)
        Me.Controls.Add(Me.ButtonDown)
        Me.Controls.Add(Me.ButtonUp)
        Me.Controls.Add(Me.ButtonRemove)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.ListBoxLevels)
        Me.Controls.Add(Me.LabelTitleLevels)
        Me.Controls.Add(Me.MenuStripMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.MaximizeBox = False
        Me.Name = "FormEdit"
        Me.Text = "Remazed Editor"
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        CType(Me.NumericUpDownTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMoves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStripMain.ResumeLayout(False)
        Me.StatusStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TilesetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelTitleLevels As System.Windows.Forms.Label
    Friend WithEvents ListBoxLevels As System.Windows.Forms.ListBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents LabelTitleTitle As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitle As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHint As System.Windows.Forms.TextBox
    Friend WithEvents LabelTitleHint As System.Windows.Forms.Label
    Friend WithEvents LabelTitleTime As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownMoves As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelTitleMoves As System.Windows.Forms.Label
    Friend WithEvents ButtonCreatures As System.Windows.Forms.Button
    Friend WithEvents ImageListLayer0 As System.Windows.Forms.ImageList
    Friend WithEvents ImageListLayer1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialogMain As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialogMain As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HScrollBarMain As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBarMain As System.Windows.Forms.VScrollBar
    Friend WithEvents LabelTitleTiles As System.Windows.Forms.Label
    Friend WithEvents StatusStripMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelDimensions As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelLevel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelTitleSelected As System.Windows.Forms.Label
    Friend WithEvents PlaytestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LevelsetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
