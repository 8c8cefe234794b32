<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NumericTextBox1 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.NumericTextBox2 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NumericTextBox3 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.NumericTextBox4 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.NumericTextBox5 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.NumericTextBox6 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.NumericTextBox7 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.NumericTextBox8 = New DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowBaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowInsideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTrianglesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewInGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.MenuStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(12, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(238, 469)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "X:"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Y:"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Y:"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "X:"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(6, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Y:"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(6, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "X:"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(6, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Y:"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(8, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "X:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NumericTextBox1)
        Me.GroupBox1.Controls.Add(Me.NumericTextBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(256, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(110, 71)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Front"
        '
        'NumericTextBox1
        '
        Me.NumericTextBox1.Location = New System.Drawing.Point(29, 19)
        Me.NumericTextBox1.Name = "NumericTextBox1"
        Me.NumericTextBox1.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox1.TabIndex = 0
        Me.NumericTextBox1.Text = "0"
        Me.NumericTextBox1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'NumericTextBox2
        '
        Me.NumericTextBox2.Location = New System.Drawing.Point(29, 45)
        Me.NumericTextBox2.Name = "NumericTextBox2"
        Me.NumericTextBox2.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox2.TabIndex = 1
        Me.NumericTextBox2.Text = "0"
        Me.NumericTextBox2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NumericTextBox3)
        Me.GroupBox2.Controls.Add(Me.NumericTextBox4)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(256, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(110, 71)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Middle Front"
        '
        'NumericTextBox3
        '
        Me.NumericTextBox3.Location = New System.Drawing.Point(29, 19)
        Me.NumericTextBox3.Name = "NumericTextBox3"
        Me.NumericTextBox3.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox3.TabIndex = 2
        Me.NumericTextBox3.Text = "0"
        Me.NumericTextBox3.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'NumericTextBox4
        '
        Me.NumericTextBox4.Location = New System.Drawing.Point(29, 45)
        Me.NumericTextBox4.Name = "NumericTextBox4"
        Me.NumericTextBox4.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox4.TabIndex = 3
        Me.NumericTextBox4.Text = "0"
        Me.NumericTextBox4.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.NumericTextBox5)
        Me.GroupBox3.Controls.Add(Me.NumericTextBox6)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(256, 181)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(110, 71)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Middle Back"
        '
        'NumericTextBox5
        '
        Me.NumericTextBox5.Location = New System.Drawing.Point(29, 19)
        Me.NumericTextBox5.Name = "NumericTextBox5"
        Me.NumericTextBox5.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox5.TabIndex = 4
        Me.NumericTextBox5.Text = "0"
        Me.NumericTextBox5.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'NumericTextBox6
        '
        Me.NumericTextBox6.Location = New System.Drawing.Point(29, 45)
        Me.NumericTextBox6.Name = "NumericTextBox6"
        Me.NumericTextBox6.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox6.TabIndex = 5
        Me.NumericTextBox6.Text = "0"
        Me.NumericTextBox6.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.NumericTextBox7)
        Me.GroupBox4.Controls.Add(Me.NumericTextBox8)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(256, 258)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(110, 71)
        Me.GroupBox4.TabIndex = 21
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "Back"
        '
        'NumericTextBox7
        '
        Me.NumericTextBox7.Location = New System.Drawing.Point(29, 19)
        Me.NumericTextBox7.Name = "NumericTextBox7"
        Me.NumericTextBox7.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox7.TabIndex = 6
        Me.NumericTextBox7.Text = "0"
        Me.NumericTextBox7.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'NumericTextBox8
        '
        Me.NumericTextBox8.Location = New System.Drawing.Point(29, 45)
        Me.NumericTextBox8.Name = "NumericTextBox8"
        Me.NumericTextBox8.Size = New System.Drawing.Size(75, 20)
        Me.NumericTextBox8.TabIndex = 7
        Me.NumericTextBox8.Text = "0"
        Me.NumericTextBox8.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 502)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = true
        Me.TextBox1.Size = New System.Drawing.Size(354, 20)
        Me.TextBox1.TabIndex = 22
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(378, 24)
        Me.MenuStrip1.TabIndex = 26
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewToolStripMenuItem.Text = "Close"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.openHS
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = false
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.saveHS
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+S"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = false
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ResetToolStripMenuItem.Text = "Reset"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowBaseToolStripMenuItem, Me.ShowInsideToolStripMenuItem, Me.ShowTrianglesToolStripMenuItem, Me.ShowPointsToolStripMenuItem, Me.ShowFillToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ShowBaseToolStripMenuItem
        '
        Me.ShowBaseToolStripMenuItem.CheckOnClick = true
        Me.ShowBaseToolStripMenuItem.Name = "ShowBaseToolStripMenuItem"
        Me.ShowBaseToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowBaseToolStripMenuItem.Text = "Show Base"
        '
        'ShowInsideToolStripMenuItem
        '
        Me.ShowInsideToolStripMenuItem.Checked = true
        Me.ShowInsideToolStripMenuItem.CheckOnClick = true
        Me.ShowInsideToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowInsideToolStripMenuItem.Name = "ShowInsideToolStripMenuItem"
        Me.ShowInsideToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowInsideToolStripMenuItem.Text = "Show Inside"
        '
        'ShowTrianglesToolStripMenuItem
        '
        Me.ShowTrianglesToolStripMenuItem.CheckOnClick = true
        Me.ShowTrianglesToolStripMenuItem.Name = "ShowTrianglesToolStripMenuItem"
        Me.ShowTrianglesToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowTrianglesToolStripMenuItem.Text = "Show Triangles"
        '
        'ShowPointsToolStripMenuItem
        '
        Me.ShowPointsToolStripMenuItem.Checked = true
        Me.ShowPointsToolStripMenuItem.CheckOnClick = true
        Me.ShowPointsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowPointsToolStripMenuItem.Name = "ShowPointsToolStripMenuItem"
        Me.ShowPointsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowPointsToolStripMenuItem.Text = "Show Points"
        '
        'ShowFillToolStripMenuItem
        '
        Me.ShowFillToolStripMenuItem.Checked = true
        Me.ShowFillToolStripMenuItem.CheckOnClick = true
        Me.ShowFillToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowFillToolStripMenuItem.Name = "ShowFillToolStripMenuItem"
        Me.ShowFillToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ShowFillToolStripMenuItem.Text = "Show Fill"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewInGameToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'PreviewInGameToolStripMenuItem
        '
        Me.PreviewInGameToolStripMenuItem.Name = "PreviewInGameToolStripMenuItem"
        Me.PreviewInGameToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PreviewInGameToolStripMenuItem.Text = "Preview In Game"
        '
        'MainWindow
        '
        Me.AllowDrop = true
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 534)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = false
        Me.Name = "MainWindow"
        Me.Text = "Meldara' Simpsons Hit & Run Car Shadow Adjuster"
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NumericTextBox1 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox2 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox3 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox4 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox5 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox6 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox7 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents NumericTextBox8 As DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.NumericTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowBaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowInsideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowTrianglesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewInGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowPointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
