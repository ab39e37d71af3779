<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class session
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_note = New System.Windows.Forms.Label()
        Me.txt_browse = New System.Windows.Forms.TextBox()
        Me.btn_browse = New System.Windows.Forms.Button()
        Me.chk_savecurrentsettings = New System.Windows.Forms.CheckBox()
        Me.txt_saveas = New System.Windows.Forms.TextBox()
        Me.btn_saveas = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbl_note)
        Me.GroupBox1.Controls.Add(Me.txt_browse)
        Me.GroupBox1.Controls.Add(Me.btn_browse)
        Me.GroupBox1.Controls.Add(Me.chk_savecurrentsettings)
        Me.GroupBox1.Controls.Add(Me.txt_saveas)
        Me.GroupBox1.Controls.Add(Me.btn_saveas)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 130)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Session settings"
        '
        'lbl_note
        '
        Me.lbl_note.AutoSize = True
        Me.lbl_note.Location = New System.Drawing.Point(10, 22)
        Me.lbl_note.Name = "lbl_note"
        Me.lbl_note.Size = New System.Drawing.Size(200, 13)
        Me.lbl_note.TabIndex = 0
        Me.lbl_note.Text = "Note : Browse to previous session setup"
        '
        'txt_browse
        '
        Me.txt_browse.Location = New System.Drawing.Point(13, 42)
        Me.txt_browse.Name = "txt_browse"
        Me.txt_browse.ReadOnly = True
        Me.txt_browse.Size = New System.Drawing.Size(330, 20)
        Me.txt_browse.TabIndex = 1
        '
        'btn_browse
        '
        Me.btn_browse.Location = New System.Drawing.Point(352, 40)
        Me.btn_browse.Name = "btn_browse"
        Me.btn_browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_browse.TabIndex = 2
        Me.btn_browse.Text = "Browse"
        Me.btn_browse.UseVisualStyleBackColor = True
        '
        'chk_savecurrentsettings
        '
        Me.chk_savecurrentsettings.AutoSize = True
        Me.chk_savecurrentsettings.Location = New System.Drawing.Point(13, 72)
        Me.chk_savecurrentsettings.Name = "chk_savecurrentsettings"
        Me.chk_savecurrentsettings.Size = New System.Drawing.Size(130, 17)
        Me.chk_savecurrentsettings.TabIndex = 3
        Me.chk_savecurrentsettings.Text = "Save current settings"
        Me.chk_savecurrentsettings.UseVisualStyleBackColor = True
        '
        'txt_saveas
        '
        Me.txt_saveas.Location = New System.Drawing.Point(13, 97)
        Me.txt_saveas.Name = "txt_saveas"
        Me.txt_saveas.ReadOnly = True
        Me.txt_saveas.Size = New System.Drawing.Size(330, 20)
        Me.txt_saveas.TabIndex = 4
        '
        'btn_saveas
        '
        Me.btn_saveas.Location = New System.Drawing.Point(352, 95)
        Me.btn_saveas.Name = "btn_saveas"
        Me.btn_saveas.Size = New System.Drawing.Size(75, 23)
        Me.btn_saveas.TabIndex = 5
        Me.btn_saveas.Text = "Save As"
        Me.btn_saveas.UseVisualStyleBackColor = True
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(296, 152)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 23)
        Me.btn_ok.TabIndex = 1
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(377, 152)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 2
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'session
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(464, 187)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "session"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "session"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_note As System.Windows.Forms.Label
    Friend WithEvents txt_browse As System.Windows.Forms.TextBox
    Friend WithEvents btn_browse As System.Windows.Forms.Button
    Friend WithEvents chk_savecurrentsettings As System.Windows.Forms.CheckBox
    Friend WithEvents txt_saveas As System.Windows.Forms.TextBox
    Friend WithEvents btn_saveas As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
