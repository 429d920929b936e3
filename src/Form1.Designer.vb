<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form inherits pro override k vyčištění seznamu komponent
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Vyžadováno Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'POZNÁMKA: Následující postup je vyžadován Windows Form Designer
    'Může být upraven pomocí Windows Form Designer.  
    'Neupravovat v editoru kódu.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StartScript = New System.Windows.Forms.RichTextBox()
        Me.EndScript = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RapidMove = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SafeZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FeedrateXY = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportGCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Depth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DepthStep = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Speed = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FeedrateZ = New System.Windows.Forms.TextBox()
        Me.ToolsChangeCheck = New System.Windows.Forms.CheckBox()
        Me.ToolsChange = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StartScript
        '
        Me.StartScript.Location = New System.Drawing.Point(12, 79)
        Me.StartScript.Name = "StartScript"
        Me.StartScript.Size = New System.Drawing.Size(356, 121)
        Me.StartScript.TabIndex = 0
        Me.StartScript.Text = ""
        '
        'EndScript
        '
        Me.EndScript.Location = New System.Drawing.Point(12, 333)
        Me.EndScript.Name = "EndScript"
        Me.EndScript.Size = New System.Drawing.Size(356, 114)
        Me.EndScript.TabIndex = 1
        Me.EndScript.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 462)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(356, 29)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Export G code"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RapidMove
        '
        Me.RapidMove.Location = New System.Drawing.Point(80, 209)
        Me.RapidMove.Name = "RapidMove"
        Me.RapidMove.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RapidMove.Size = New System.Drawing.Size(57, 20)
        Me.RapidMove.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Rapid Move"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(143, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "mm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(143, 238)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "mm"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 238)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Safe Z"
        '
        'SafeZ
        '
        Me.SafeZ.Location = New System.Drawing.Point(80, 235)
        Me.SafeZ.Name = "SafeZ"
        Me.SafeZ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SafeZ.Size = New System.Drawing.Size(57, 20)
        Me.SafeZ.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(129, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "mm / min"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 264)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Feedrate XY"
        '
        'FeedrateXY
        '
        Me.FeedrateXY.Location = New System.Drawing.Point(80, 261)
        Me.FeedrateXY.Name = "FeedrateXY"
        Me.FeedrateXY.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FeedrateXY.Size = New System.Drawing.Size(43, 20)
        Me.FeedrateXY.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(129, 290)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "mm / min"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 290)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Feedrate Z"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Start script"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 317)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "End script"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ProcessToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(381, 24)
        Me.MenuStrip1.TabIndex = 18
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveOptionsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OpenToolStripMenuItem.Text = "Open Excellon file ..."
        '
        'SaveOptionsToolStripMenuItem
        '
        Me.SaveOptionsToolStripMenuItem.Name = "SaveOptionsToolStripMenuItem"
        Me.SaveOptionsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SaveOptionsToolStripMenuItem.Text = "Save options"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ProcessToolStripMenuItem
        '
        Me.ProcessToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportGCodeToolStripMenuItem})
        Me.ProcessToolStripMenuItem.Name = "ProcessToolStripMenuItem"
        Me.ProcessToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ProcessToolStripMenuItem.Text = "Process"
        '
        'ExportGCodeToolStripMenuItem
        '
        Me.ExportGCodeToolStripMenuItem.Name = "ExportGCodeToolStripMenuItem"
        Me.ExportGCodeToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExportGCodeToolStripMenuItem.Text = "Export G code ..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.AboutToolStripMenuItem.Text = "About ..."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(336, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "mm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(192, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Depth"
        '
        'Depth
        '
        Me.Depth.Location = New System.Drawing.Point(266, 209)
        Me.Depth.Name = "Depth"
        Me.Depth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Depth.Size = New System.Drawing.Size(64, 20)
        Me.Depth.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(336, 238)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "mm"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(192, 238)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Depth step"
        '
        'DepthStep
        '
        Me.DepthStep.Location = New System.Drawing.Point(266, 235)
        Me.DepthStep.Name = "DepthStep"
        Me.DepthStep.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DepthStep.Size = New System.Drawing.Size(64, 20)
        Me.DepthStep.TabIndex = 22
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(336, 264)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "rpm"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(192, 264)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Speed"
        '
        'Speed
        '
        Me.Speed.Location = New System.Drawing.Point(266, 261)
        Me.Speed.Name = "Speed"
        Me.Speed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Speed.Size = New System.Drawing.Size(64, 20)
        Me.Speed.TabIndex = 25
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(356, 29)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "Open Excellon file"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FeedrateZ
        '
        Me.FeedrateZ.Location = New System.Drawing.Point(80, 287)
        Me.FeedrateZ.Name = "FeedrateZ"
        Me.FeedrateZ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FeedrateZ.Size = New System.Drawing.Size(43, 20)
        Me.FeedrateZ.TabIndex = 12
        '
        'ToolsChangeCheck
        '
        Me.ToolsChangeCheck.AutoSize = True
        Me.ToolsChangeCheck.Location = New System.Drawing.Point(195, 290)
        Me.ToolsChangeCheck.Name = "ToolsChangeCheck"
        Me.ToolsChangeCheck.Size = New System.Drawing.Size(91, 17)
        Me.ToolsChangeCheck.TabIndex = 31
        Me.ToolsChangeCheck.Text = "Tools change"
        Me.ToolsChangeCheck.UseVisualStyleBackColor = True
        '
        'ToolsChange
        '
        Me.ToolsChange.Location = New System.Drawing.Point(290, 287)
        Me.ToolsChange.Name = "ToolsChange"
        Me.ToolsChange.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolsChange.Size = New System.Drawing.Size(40, 20)
        Me.ToolsChange.TabIndex = 32
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(336, 290)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "mm"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(381, 503)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ToolsChange)
        Me.Controls.Add(Me.ToolsChangeCheck)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Speed)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.DepthStep)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Depth)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.FeedrateZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.FeedrateXY)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SafeZ)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RapidMove)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.EndScript)
        Me.Controls.Add(Me.StartScript)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Excellon holes milling"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StartScript As RichTextBox
    Friend WithEvents EndScript As RichTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents RapidMove As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents SafeZ As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents FeedrateXY As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveOptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProcessToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportGCodeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Depth As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents DepthStep As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Speed As TextBox
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button2 As Button
    Friend WithEvents FeedrateZ As TextBox
    Friend WithEvents ToolsChangeCheck As CheckBox
    Friend WithEvents ToolsChange As TextBox
    Friend WithEvents Label17 As Label
End Class
