<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplicationDetails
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
        Me.lbl_applicationname = New System.Windows.Forms.Label()
        Me.txt_Appname = New System.Windows.Forms.TextBox()
        Me.lbl_switch = New System.Windows.Forms.Label()
        Me.txt_switch = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_applicationname
        '
        Me.lbl_applicationname.AutoSize = True
        Me.lbl_applicationname.Location = New System.Drawing.Point(12, 15)
        Me.lbl_applicationname.Name = "lbl_applicationname"
        Me.lbl_applicationname.Size = New System.Drawing.Size(91, 13)
        Me.lbl_applicationname.TabIndex = 0
        Me.lbl_applicationname.Text = "Application name:"
        '
        'txt_Appname
        '
        Me.txt_Appname.Location = New System.Drawing.Point(15, 33)
        Me.txt_Appname.Name = "txt_Appname"
        Me.txt_Appname.Size = New System.Drawing.Size(380, 20)
        Me.txt_Appname.TabIndex = 1
        '
        'lbl_switch
        '
        Me.lbl_switch.AutoSize = True
        Me.lbl_switch.Location = New System.Drawing.Point(12, 65)
        Me.lbl_switch.Name = "lbl_switch"
        Me.lbl_switch.Size = New System.Drawing.Size(330, 13)
        Me.lbl_switch.TabIndex = 2
        Me.lbl_switch.Text = "Command line switch ( if switch not provided for the above exe ):"
        '
        'txt_switch
        '
        Me.txt_switch.Location = New System.Drawing.Point(15, 83)
        Me.txt_switch.Name = "txt_switch"
        Me.txt_switch.Size = New System.Drawing.Size(380, 20)
        Me.txt_switch.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(239, 118)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(320, 118)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ApplicationDetails
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(407, 153)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txt_switch)
        Me.Controls.Add(Me.lbl_switch)
        Me.Controls.Add(Me.txt_Appname)
        Me.Controls.Add(Me.lbl_applicationname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ApplicationDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Application Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_applicationname As System.Windows.Forms.Label
    Friend WithEvents txt_Appname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_switch As System.Windows.Forms.Label
    Friend WithEvents txt_switch As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
