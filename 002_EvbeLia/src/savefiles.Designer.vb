<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class savefiles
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
        Me.lb_securefiles_list = New System.Windows.Forms.ListBox()
        Me.txt_securefiles_name = New System.Windows.Forms.TextBox()
        Me.btn_securefiles_add = New System.Windows.Forms.Button()
        Me.btn_securefiles_remove = New System.Windows.Forms.Button()
        Me.btn_securefiles_ok = New System.Windows.Forms.Button()
        Me.btn_securefiles_cancel = New System.Windows.Forms.Button()
        Me.lbl_securefiles_enter = New System.Windows.Forms.Label()
        Me.lbl_securefiles_note = New System.Windows.Forms.Label()
        Me.btn_securefile_clear = New System.Windows.Forms.Button()
        Me.chk_load_reminder = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lb_securefiles_list
        '
        Me.lb_securefiles_list.FormattingEnabled = True
        Me.lb_securefiles_list.Location = New System.Drawing.Point(16, 44)
        Me.lb_securefiles_list.Name = "lb_securefiles_list"
        Me.lb_securefiles_list.ScrollAlwaysVisible = True
        Me.lb_securefiles_list.Size = New System.Drawing.Size(331, 186)
        Me.lb_securefiles_list.Sorted = True
        Me.lb_securefiles_list.TabIndex = 0
        '
        'txt_securefiles_name
        '
        Me.txt_securefiles_name.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txt_securefiles_name.Location = New System.Drawing.Point(16, 24)
        Me.txt_securefiles_name.Name = "txt_securefiles_name"
        Me.txt_securefiles_name.Size = New System.Drawing.Size(332, 20)
        Me.txt_securefiles_name.TabIndex = 1
        '
        'btn_securefiles_add
        '
        Me.btn_securefiles_add.Location = New System.Drawing.Point(354, 58)
        Me.btn_securefiles_add.Name = "btn_securefiles_add"
        Me.btn_securefiles_add.Size = New System.Drawing.Size(56, 23)
        Me.btn_securefiles_add.TabIndex = 2
        Me.btn_securefiles_add.Text = "Add"
        Me.btn_securefiles_add.UseVisualStyleBackColor = True
        '
        'btn_securefiles_remove
        '
        Me.btn_securefiles_remove.Location = New System.Drawing.Point(354, 99)
        Me.btn_securefiles_remove.Name = "btn_securefiles_remove"
        Me.btn_securefiles_remove.Size = New System.Drawing.Size(56, 23)
        Me.btn_securefiles_remove.TabIndex = 3
        Me.btn_securefiles_remove.Text = "Remove"
        Me.btn_securefiles_remove.UseVisualStyleBackColor = True
        '
        'btn_securefiles_ok
        '
        Me.btn_securefiles_ok.Location = New System.Drawing.Point(274, 236)
        Me.btn_securefiles_ok.Name = "btn_securefiles_ok"
        Me.btn_securefiles_ok.Size = New System.Drawing.Size(57, 23)
        Me.btn_securefiles_ok.TabIndex = 4
        Me.btn_securefiles_ok.Text = "Ok"
        Me.btn_securefiles_ok.UseVisualStyleBackColor = True
        '
        'btn_securefiles_cancel
        '
        Me.btn_securefiles_cancel.Location = New System.Drawing.Point(353, 236)
        Me.btn_securefiles_cancel.Name = "btn_securefiles_cancel"
        Me.btn_securefiles_cancel.Size = New System.Drawing.Size(57, 23)
        Me.btn_securefiles_cancel.TabIndex = 5
        Me.btn_securefiles_cancel.Text = "Cancel"
        Me.btn_securefiles_cancel.UseVisualStyleBackColor = True
        '
        'lbl_securefiles_enter
        '
        Me.lbl_securefiles_enter.AutoSize = True
        Me.lbl_securefiles_enter.Location = New System.Drawing.Point(1, 5)
        Me.lbl_securefiles_enter.Name = "lbl_securefiles_enter"
        Me.lbl_securefiles_enter.Size = New System.Drawing.Size(80, 13)
        Me.lbl_securefiles_enter.TabIndex = 6
        Me.lbl_securefiles_enter.Text = "Enter file name:"
        '
        'lbl_securefiles_note
        '
        Me.lbl_securefiles_note.AutoSize = True
        Me.lbl_securefiles_note.Location = New System.Drawing.Point(1, 262)
        Me.lbl_securefiles_note.Name = "lbl_securefiles_note"
        Me.lbl_securefiles_note.Size = New System.Drawing.Size(291, 13)
        Me.lbl_securefiles_note.TabIndex = 7
        Me.lbl_securefiles_note.Text = "Note: Add list of files not to be deleted from system32 folder. "
        '
        'btn_securefile_clear
        '
        Me.btn_securefile_clear.Location = New System.Drawing.Point(354, 141)
        Me.btn_securefile_clear.Name = "btn_securefile_clear"
        Me.btn_securefile_clear.Size = New System.Drawing.Size(56, 23)
        Me.btn_securefile_clear.TabIndex = 8
        Me.btn_securefile_clear.Text = "Clear"
        Me.btn_securefile_clear.UseVisualStyleBackColor = True
        '
        'chk_load_reminder
        '
        Me.chk_load_reminder.AutoSize = True
        Me.chk_load_reminder.Location = New System.Drawing.Point(4, 236)
        Me.chk_load_reminder.Name = "chk_load_reminder"
        Me.chk_load_reminder.Size = New System.Drawing.Size(149, 17)
        Me.chk_load_reminder.TabIndex = 9
        Me.chk_load_reminder.Text = "Remember the above files"
        Me.chk_load_reminder.UseVisualStyleBackColor = True
        '
        'savefiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 277)
        Me.Controls.Add(Me.chk_load_reminder)
        Me.Controls.Add(Me.btn_securefile_clear)
        Me.Controls.Add(Me.lbl_securefiles_note)
        Me.Controls.Add(Me.lbl_securefiles_enter)
        Me.Controls.Add(Me.btn_securefiles_cancel)
        Me.Controls.Add(Me.btn_securefiles_ok)
        Me.Controls.Add(Me.btn_securefiles_remove)
        Me.Controls.Add(Me.btn_securefiles_add)
        Me.Controls.Add(Me.txt_securefiles_name)
        Me.Controls.Add(Me.lb_securefiles_list)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "savefiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Secure files"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_securefiles_list As System.Windows.Forms.ListBox
    Friend WithEvents txt_securefiles_name As System.Windows.Forms.TextBox
    Friend WithEvents btn_securefiles_add As System.Windows.Forms.Button
    Friend WithEvents btn_securefiles_remove As System.Windows.Forms.Button
    Friend WithEvents btn_securefiles_ok As System.Windows.Forms.Button
    Friend WithEvents btn_securefiles_cancel As System.Windows.Forms.Button
    Friend WithEvents lbl_securefiles_enter As System.Windows.Forms.Label
    Friend WithEvents lbl_securefiles_note As System.Windows.Forms.Label
    Friend WithEvents btn_securefile_clear As System.Windows.Forms.Button
    Friend WithEvents chk_load_reminder As System.Windows.Forms.CheckBox
End Class
