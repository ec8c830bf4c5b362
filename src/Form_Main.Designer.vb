<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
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
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecursiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.File4AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolsOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.Bt_Browse = New System.Windows.Forms.Button
        Me.Tb_Path = New System.Windows.Forms.TextBox
        Me.Lb_Info = New System.Windows.Forms.Label
        Me.Bt_OK = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.Bt_Cancel = New System.Windows.Forms.Button
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(328, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "Menu"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenLogToolStripMenuItem, Me.FileExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'FileOpenLogToolStripMenuItem
        '
        Me.FileOpenLogToolStripMenuItem.Name = "FileOpenLogToolStripMenuItem"
        Me.FileOpenLogToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.FileOpenLogToolStripMenuItem.Text = "File_OpenLog"
        '
        'FileExitToolStripMenuItem
        '
        Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
        Me.FileExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.FileExitToolStripMenuItem.Text = "File_Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecursiveToolStripMenuItem, Me.File4AllToolStripMenuItem, Me.LogToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolsOptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'RecursiveToolStripMenuItem
        '
        Me.RecursiveToolStripMenuItem.Checked = True
        Me.RecursiveToolStripMenuItem.CheckOnClick = True
        Me.RecursiveToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RecursiveToolStripMenuItem.Name = "RecursiveToolStripMenuItem"
        Me.RecursiveToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.RecursiveToolStripMenuItem.Text = "Recursive"
        '
        'File4AllToolStripMenuItem
        '
        Me.File4AllToolStripMenuItem.Checked = True
        Me.File4AllToolStripMenuItem.CheckOnClick = True
        Me.File4AllToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.File4AllToolStripMenuItem.Name = "File4AllToolStripMenuItem"
        Me.File4AllToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.File4AllToolStripMenuItem.Text = "1 file 4 all"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Checked = True
        Me.LogToolStripMenuItem.CheckOnClick = True
        Me.LogToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.LogToolStripMenuItem.Text = "log"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'ToolsOptionsToolStripMenuItem
        '
        Me.ToolsOptionsToolStripMenuItem.Name = "ToolsOptionsToolStripMenuItem"
        Me.ToolsOptionsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ToolsOptionsToolStripMenuItem.Text = "Tools_Options..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpAboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.HelpAboutToolStripMenuItem.Text = "Help_About..."
        '
        'FolderBrowser
        '
        Me.FolderBrowser.ShowNewFolderButton = False
        '
        'Bt_Browse
        '
        Me.Bt_Browse.Location = New System.Drawing.Point(262, 47)
        Me.Bt_Browse.Name = "Bt_Browse"
        Me.Bt_Browse.Size = New System.Drawing.Size(29, 23)
        Me.Bt_Browse.TabIndex = 1
        Me.Bt_Browse.Text = "..."
        Me.Bt_Browse.UseVisualStyleBackColor = True
        '
        'Tb_Path
        '
        Me.Tb_Path.Location = New System.Drawing.Point(12, 49)
        Me.Tb_Path.Name = "Tb_Path"
        Me.Tb_Path.Size = New System.Drawing.Size(244, 20)
        Me.Tb_Path.TabIndex = 2
        '
        'Lb_Info
        '
        Me.Lb_Info.AutoSize = True
        Me.Lb_Info.Location = New System.Drawing.Point(12, 33)
        Me.Lb_Info.Name = "Lb_Info"
        Me.Lb_Info.Size = New System.Drawing.Size(25, 13)
        Me.Lb_Info.TabIndex = 3
        Me.Lb_Info.Text = "Info"
        '
        'Bt_OK
        '
        Me.Bt_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bt_OK.Location = New System.Drawing.Point(241, 89)
        Me.Bt_OK.Name = "Bt_OK"
        Me.Bt_OK.Size = New System.Drawing.Size(75, 23)
        Me.Bt_OK.TabIndex = 7
        Me.Bt_OK.Text = "OK"
        Me.Bt_OK.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 49)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(304, 23)
        Me.ProgressBar.TabIndex = 8
        '
        'Bt_Cancel
        '
        Me.Bt_Cancel.Location = New System.Drawing.Point(241, 89)
        Me.Bt_Cancel.Name = "Bt_Cancel"
        Me.Bt_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Cancel.TabIndex = 9
        Me.Bt_Cancel.Text = "Cancel"
        Me.Bt_Cancel.UseVisualStyleBackColor = True
        '
        'Form_Main
        '
        Me.AcceptButton = Me.Bt_OK
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 124)
        Me.Controls.Add(Me.Tb_Path)
        Me.Controls.Add(Me.Bt_Browse)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Bt_OK)
        Me.Controls.Add(Me.Bt_Cancel)
        Me.Controls.Add(Me.Lb_Info)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Oplisker"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpAboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Bt_Browse As System.Windows.Forms.Button
    Friend WithEvents Tb_Path As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Info As System.Windows.Forms.Label
    Friend WithEvents Bt_OK As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents RecursiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File4AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Bt_Cancel As System.Windows.Forms.Button
    Friend WithEvents FileOpenLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
