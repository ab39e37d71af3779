<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cleaning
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
        Me.lbl_Cleaning = New System.Windows.Forms.Label()
        Me.pb_Cleaning = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lbl_Cleaning
        '
        Me.lbl_Cleaning.AutoEllipsis = True
        Me.lbl_Cleaning.Location = New System.Drawing.Point(12, 15)
        Me.lbl_Cleaning.Name = "lbl_Cleaning"
        Me.lbl_Cleaning.Size = New System.Drawing.Size(360, 13)
        Me.lbl_Cleaning.TabIndex = 0
        Me.lbl_Cleaning.Text = "Cleaning..."
        '
        'pb_Cleaning
        '
        Me.pb_Cleaning.Location = New System.Drawing.Point(15, 40)
        Me.pb_Cleaning.Name = "pb_Cleaning"
        Me.pb_Cleaning.Size = New System.Drawing.Size(357, 20)
        Me.pb_Cleaning.TabIndex = 1
        '
        'Cleaning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 75)
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_Cleaning)
        Me.Controls.Add(Me.lbl_Cleaning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Cleaning"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cleaning"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Cleaning As System.Windows.Forms.Label
    Friend WithEvents pb_Cleaning As System.Windows.Forms.ProgressBar
End Class
