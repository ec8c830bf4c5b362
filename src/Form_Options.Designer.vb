<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Options
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BT_Apply = New System.Windows.Forms.Button
        Me.BT_Cancel = New System.Windows.Forms.Button
        Me.BT_OK = New System.Windows.Forms.Button
        Me.Link_ExtVideo = New System.Windows.Forms.LinkLabel
        Me.Link_ExtAudio = New System.Windows.Forms.LinkLabel
        Me.TB_Ext = New System.Windows.Forms.TextBox
        Me.LB_Ext = New System.Windows.Forms.Label
        Me.CoB_Lang = New System.Windows.Forms.ComboBox
        Me.Lb_Lang = New System.Windows.Forms.Label
        Me.BT_Defaults = New System.Windows.Forms.Button
        Me.Lb_Filename = New System.Windows.Forms.Label
        Me.Tb_Filename = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CkB_FileName = New System.Windows.Forms.CheckBox
        Me.CkB_Relative = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'BT_Apply
        '
        Me.BT_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_Apply.Location = New System.Drawing.Point(185, 239)
        Me.BT_Apply.Name = "BT_Apply"
        Me.BT_Apply.Size = New System.Drawing.Size(75, 23)
        Me.BT_Apply.TabIndex = 0
        Me.BT_Apply.Text = "Apply"
        Me.BT_Apply.UseVisualStyleBackColor = True
        '
        'BT_Cancel
        '
        Me.BT_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BT_Cancel.Location = New System.Drawing.Point(185, 268)
        Me.BT_Cancel.Name = "BT_Cancel"
        Me.BT_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BT_Cancel.TabIndex = 1
        Me.BT_Cancel.Text = "Cancel"
        Me.BT_Cancel.UseVisualStyleBackColor = True
        '
        'BT_OK
        '
        Me.BT_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_OK.Location = New System.Drawing.Point(104, 268)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(75, 23)
        Me.BT_OK.TabIndex = 2
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'Link_ExtVideo
        '
        Me.Link_ExtVideo.AutoSize = True
        Me.Link_ExtVideo.Location = New System.Drawing.Point(111, 106)
        Me.Link_ExtVideo.Name = "Link_ExtVideo"
        Me.Link_ExtVideo.Size = New System.Drawing.Size(93, 13)
        Me.Link_ExtVideo.TabIndex = 14
        Me.Link_ExtVideo.TabStop = True
        Me.Link_ExtVideo.Text = "Video File Formats"
        '
        'Link_ExtAudio
        '
        Me.Link_ExtAudio.AutoSize = True
        Me.Link_ExtAudio.Location = New System.Drawing.Point(12, 106)
        Me.Link_ExtAudio.Name = "Link_ExtAudio"
        Me.Link_ExtAudio.Size = New System.Drawing.Size(93, 13)
        Me.Link_ExtAudio.TabIndex = 13
        Me.Link_ExtAudio.TabStop = True
        Me.Link_ExtAudio.Text = "Audio File Formats"
        '
        'TB_Ext
        '
        Me.TB_Ext.Location = New System.Drawing.Point(12, 83)
        Me.TB_Ext.Name = "TB_Ext"
        Me.TB_Ext.Size = New System.Drawing.Size(224, 20)
        Me.TB_Ext.TabIndex = 12
        '
        'LB_Ext
        '
        Me.LB_Ext.AutoSize = True
        Me.LB_Ext.Location = New System.Drawing.Point(12, 67)
        Me.LB_Ext.Name = "LB_Ext"
        Me.LB_Ext.Size = New System.Drawing.Size(77, 13)
        Me.LB_Ext.TabIndex = 11
        Me.LB_Ext.Text = "File Extensions"
        '
        'CoB_Lang
        '
        Me.CoB_Lang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CoB_Lang.FormattingEnabled = True
        Me.CoB_Lang.IntegralHeight = False
        Me.CoB_Lang.Location = New System.Drawing.Point(12, 34)
        Me.CoB_Lang.Name = "CoB_Lang"
        Me.CoB_Lang.Size = New System.Drawing.Size(224, 21)
        Me.CoB_Lang.TabIndex = 10
        '
        'Lb_Lang
        '
        Me.Lb_Lang.AutoSize = True
        Me.Lb_Lang.Location = New System.Drawing.Point(12, 18)
        Me.Lb_Lang.Name = "Lb_Lang"
        Me.Lb_Lang.Size = New System.Drawing.Size(55, 13)
        Me.Lb_Lang.TabIndex = 9
        Me.Lb_Lang.Text = "Language"
        '
        'BT_Defaults
        '
        Me.BT_Defaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_Defaults.Location = New System.Drawing.Point(104, 239)
        Me.BT_Defaults.Name = "BT_Defaults"
        Me.BT_Defaults.Size = New System.Drawing.Size(75, 23)
        Me.BT_Defaults.TabIndex = 15
        Me.BT_Defaults.Text = "Defaults"
        Me.BT_Defaults.UseVisualStyleBackColor = True
        '
        'Lb_Filename
        '
        Me.Lb_Filename.AutoSize = True
        Me.Lb_Filename.Location = New System.Drawing.Point(12, 130)
        Me.Lb_Filename.Name = "Lb_Filename"
        Me.Lb_Filename.Size = New System.Drawing.Size(49, 13)
        Me.Lb_Filename.TabIndex = 16
        Me.Lb_Filename.Text = "Filename"
        '
        'Tb_Filename
        '
        Me.Tb_Filename.Location = New System.Drawing.Point(12, 146)
        Me.Tb_Filename.Name = "Tb_Filename"
        Me.Tb_Filename.Size = New System.Drawing.Size(192, 20)
        Me.Tb_Filename.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(204, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = ".m3u"
        '
        'CkB_FileName
        '
        Me.CkB_FileName.AutoSize = True
        Me.CkB_FileName.Location = New System.Drawing.Point(12, 172)
        Me.CkB_FileName.Name = "CkB_FileName"
        Me.CkB_FileName.Size = New System.Drawing.Size(108, 17)
        Me.CkB_FileName.TabIndex = 19
        Me.CkB_FileName.Text = "Use Folder Name"
        Me.CkB_FileName.UseVisualStyleBackColor = True
        '
        'CkB_Relative
        '
        Me.CkB_Relative.AutoSize = True
        Me.CkB_Relative.Location = New System.Drawing.Point(12, 204)
        Me.CkB_Relative.Name = "CkB_Relative"
        Me.CkB_Relative.Size = New System.Drawing.Size(94, 17)
        Me.CkB_Relative.TabIndex = 20
        Me.CkB_Relative.Text = "Relative paths"
        Me.CkB_Relative.UseVisualStyleBackColor = True
        '
        'Form_Options
        '
        Me.AcceptButton = Me.BT_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BT_Cancel
        Me.ClientSize = New System.Drawing.Size(272, 303)
        Me.Controls.Add(Me.CkB_Relative)
        Me.Controls.Add(Me.CkB_FileName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tb_Filename)
        Me.Controls.Add(Me.Lb_Filename)
        Me.Controls.Add(Me.BT_Defaults)
        Me.Controls.Add(Me.Link_ExtVideo)
        Me.Controls.Add(Me.Link_ExtAudio)
        Me.Controls.Add(Me.TB_Ext)
        Me.Controls.Add(Me.LB_Ext)
        Me.Controls.Add(Me.CoB_Lang)
        Me.Controls.Add(Me.Lb_Lang)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.BT_Cancel)
        Me.Controls.Add(Me.BT_Apply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Options"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Apply As System.Windows.Forms.Button
    Friend WithEvents BT_Cancel As System.Windows.Forms.Button
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents Link_ExtVideo As System.Windows.Forms.LinkLabel
    Friend WithEvents Link_ExtAudio As System.Windows.Forms.LinkLabel
    Friend WithEvents TB_Ext As System.Windows.Forms.TextBox
    Friend WithEvents LB_Ext As System.Windows.Forms.Label
    Friend WithEvents CoB_Lang As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Lang As System.Windows.Forms.Label
    Friend WithEvents BT_Defaults As System.Windows.Forms.Button
    Friend WithEvents Lb_Filename As System.Windows.Forms.Label
    Friend WithEvents Tb_Filename As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CkB_FileName As System.Windows.Forms.CheckBox
    Friend WithEvents CkB_Relative As System.Windows.Forms.CheckBox
End Class
