<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_About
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
        Me.Lb_AppName = New System.Windows.Forms.Label()
        Me.Lb_Info = New System.Windows.Forms.Label()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Bt_Exit = New System.Windows.Forms.Button()
        Me.Lb_Updates = New System.Windows.Forms.Label()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lb_AppName
        '
        Me.Lb_AppName.BackColor = System.Drawing.Color.Transparent
        Me.Lb_AppName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lb_AppName.Dock = System.Windows.Forms.DockStyle.Top
        Me.Lb_AppName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AppName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lb_AppName.Location = New System.Drawing.Point(0, 0)
        Me.Lb_AppName.Name = "Lb_AppName"
        Me.Lb_AppName.Size = New System.Drawing.Size(265, 50)
        Me.Lb_AppName.TabIndex = 0
        Me.Lb_AppName.Text = "M3U Maker vX.Y.Z"
        Me.Lb_AppName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lb_Info
        '
        Me.Lb_Info.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lb_Info.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Lb_Info.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lb_Info.Location = New System.Drawing.Point(0, 193)
        Me.Lb_Info.Name = "Lb_Info"
        Me.Lb_Info.Size = New System.Drawing.Size(265, 60)
        Me.Lb_Info.TabIndex = 1
        Me.Lb_Info.Text = "This music is powered by BASS.NET API"
        Me.Lb_Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox
        '
        Me.PictureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox.Location = New System.Drawing.Point(255, 180)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox.TabIndex = 2
        Me.PictureBox.TabStop = False
        '
        'Bt_Exit
        '
        Me.Bt_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Bt_Exit.Location = New System.Drawing.Point(0, -30)
        Me.Bt_Exit.Name = "Bt_Exit"
        Me.Bt_Exit.Size = New System.Drawing.Size(1, 1)
        Me.Bt_Exit.TabIndex = 3
        Me.Bt_Exit.UseVisualStyleBackColor = True
        '
        'Lb_Updates
        '
        Me.Lb_Updates.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lb_Updates.Location = New System.Drawing.Point(12, 50)
        Me.Lb_Updates.Name = "Lb_Updates"
        Me.Lb_Updates.Size = New System.Drawing.Size(241, 18)
        Me.Lb_Updates.TabIndex = 5
        Me.Lb_Updates.Text = "Updates"
        Me.Lb_Updates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton = Me.Bt_Exit
        Me.ClientSize = New System.Drawing.Size(265, 253)
        Me.Controls.Add(Me.Lb_Updates)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Lb_Info)
        Me.Controls.Add(Me.Lb_AppName)
        Me.Controls.Add(Me.Bt_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_About"
        Me.Opacity = 0.8R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lb_AppName As System.Windows.Forms.Label
    Friend WithEvents Lb_Info As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Bt_Exit As System.Windows.Forms.Button
    Friend WithEvents Lb_Updates As System.Windows.Forms.Label
End Class
