<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class extract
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
        Me.btn_ISO = New System.Windows.Forms.Button()
        Me.btn_Destination = New System.Windows.Forms.Button()
        Me.txt_ISO = New System.Windows.Forms.TextBox()
        Me.txt_destination = New System.Windows.Forms.TextBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'btn_ISO
        '
        Me.btn_ISO.Location = New System.Drawing.Point(12, 24)
        Me.btn_ISO.Name = "btn_ISO"
        Me.btn_ISO.Size = New System.Drawing.Size(75, 20)
        Me.btn_ISO.TabIndex = 0
        Me.btn_ISO.Text = "Select ISO file"
        Me.btn_ISO.UseVisualStyleBackColor = True
        '
        'btn_Destination
        '
        Me.btn_Destination.Location = New System.Drawing.Point(12, 64)
        Me.btn_Destination.Name = "btn_Destination"
        Me.btn_Destination.Size = New System.Drawing.Size(75, 20)
        Me.btn_Destination.TabIndex = 1
        Me.btn_Destination.Text = "Extract path"
        Me.btn_Destination.UseVisualStyleBackColor = True
        '
        'txt_ISO
        '
        Me.txt_ISO.Location = New System.Drawing.Point(123, 25)
        Me.txt_ISO.Name = "txt_ISO"
        Me.txt_ISO.ReadOnly = True
        Me.txt_ISO.Size = New System.Drawing.Size(327, 20)
        Me.txt_ISO.TabIndex = 2
        '
        'txt_destination
        '
        Me.txt_destination.Location = New System.Drawing.Point(123, 64)
        Me.txt_destination.Name = "txt_destination"
        Me.txt_destination.ReadOnly = True
        Me.txt_destination.Size = New System.Drawing.Size(327, 20)
        Me.txt_destination.TabIndex = 3
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(265, 102)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 20)
        Me.btn_ok.TabIndex = 4
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(375, 102)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 20)
        Me.btn_cancel.TabIndex = 5
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'extract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 132)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.txt_destination)
        Me.Controls.Add(Me.txt_ISO)
        Me.Controls.Add(Me.btn_Destination)
        Me.Controls.Add(Me.btn_ISO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "extract"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extract ISO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_ISO As System.Windows.Forms.Button
    Friend WithEvents btn_Destination As System.Windows.Forms.Button
    Friend WithEvents txt_ISO As System.Windows.Forms.TextBox
    Friend WithEvents txt_destination As System.Windows.Forms.TextBox
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
