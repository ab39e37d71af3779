<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotePad_Font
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
        Me.lbl_Notepad_font = New System.Windows.Forms.Label()
        Me.lbl_Notepad_fontstyle = New System.Windows.Forms.Label()
        Me.lbl_Notepad_size = New System.Windows.Forms.Label()
        Me.txt_Notepad_font = New System.Windows.Forms.TextBox()
        Me.txt_Notepad_fontstyle = New System.Windows.Forms.TextBox()
        Me.txt_Notepad_size = New System.Windows.Forms.TextBox()
        Me.lb_Notepad_font = New System.Windows.Forms.ListBox()
        Me.lb_Notepad_fontstyle = New System.Windows.Forms.ListBox()
        Me.lb_Notepad_size = New System.Windows.Forms.ListBox()
        Me.chk_Notepad_underline = New System.Windows.Forms.CheckBox()
        Me.chk_Notepad_Strikeout = New System.Windows.Forms.CheckBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.gb_notepad_sample = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_notepad_Sampletext = New System.Windows.Forms.Label()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.gb_notepad_sample.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Notepad_font
        '
        Me.lbl_Notepad_font.AutoSize = True
        Me.lbl_Notepad_font.Location = New System.Drawing.Point(11, 21)
        Me.lbl_Notepad_font.Name = "lbl_Notepad_font"
        Me.lbl_Notepad_font.Size = New System.Drawing.Size(31, 13)
        Me.lbl_Notepad_font.TabIndex = 0
        Me.lbl_Notepad_font.Text = "Font:"
        '
        'lbl_Notepad_fontstyle
        '
        Me.lbl_Notepad_fontstyle.AutoSize = True
        Me.lbl_Notepad_fontstyle.Location = New System.Drawing.Point(247, 21)
        Me.lbl_Notepad_fontstyle.Name = "lbl_Notepad_fontstyle"
        Me.lbl_Notepad_fontstyle.Size = New System.Drawing.Size(55, 13)
        Me.lbl_Notepad_fontstyle.TabIndex = 1
        Me.lbl_Notepad_fontstyle.Text = "Font style:"
        '
        'lbl_Notepad_size
        '
        Me.lbl_Notepad_size.AutoSize = True
        Me.lbl_Notepad_size.Location = New System.Drawing.Point(421, 21)
        Me.lbl_Notepad_size.Name = "lbl_Notepad_size"
        Me.lbl_Notepad_size.Size = New System.Drawing.Size(30, 13)
        Me.lbl_Notepad_size.TabIndex = 2
        Me.lbl_Notepad_size.Text = "Size:"
        '
        'txt_Notepad_font
        '
        Me.txt_Notepad_font.Location = New System.Drawing.Point(14, 38)
        Me.txt_Notepad_font.Name = "txt_Notepad_font"
        Me.txt_Notepad_font.Size = New System.Drawing.Size(218, 20)
        Me.txt_Notepad_font.TabIndex = 1
        '
        'txt_Notepad_fontstyle
        '
        Me.txt_Notepad_fontstyle.Location = New System.Drawing.Point(249, 38)
        Me.txt_Notepad_fontstyle.Name = "txt_Notepad_fontstyle"
        Me.txt_Notepad_fontstyle.Size = New System.Drawing.Size(156, 20)
        Me.txt_Notepad_fontstyle.TabIndex = 2
        '
        'txt_Notepad_size
        '
        Me.txt_Notepad_size.Location = New System.Drawing.Point(424, 38)
        Me.txt_Notepad_size.Name = "txt_Notepad_size"
        Me.txt_Notepad_size.Size = New System.Drawing.Size(60, 20)
        Me.txt_Notepad_size.TabIndex = 3
        '
        'lb_Notepad_font
        '
        Me.lb_Notepad_font.FormattingEnabled = True
        Me.lb_Notepad_font.Location = New System.Drawing.Point(14, 58)
        Me.lb_Notepad_font.Name = "lb_Notepad_font"
        Me.lb_Notepad_font.ScrollAlwaysVisible = True
        Me.lb_Notepad_font.Size = New System.Drawing.Size(217, 160)
        Me.lb_Notepad_font.TabIndex = 8
        '
        'lb_Notepad_fontstyle
        '
        Me.lb_Notepad_fontstyle.FormattingEnabled = True
        Me.lb_Notepad_fontstyle.Location = New System.Drawing.Point(250, 58)
        Me.lb_Notepad_fontstyle.Name = "lb_Notepad_fontstyle"
        Me.lb_Notepad_fontstyle.ScrollAlwaysVisible = True
        Me.lb_Notepad_fontstyle.Size = New System.Drawing.Size(155, 160)
        Me.lb_Notepad_fontstyle.TabIndex = 9
        '
        'lb_Notepad_size
        '
        Me.lb_Notepad_size.FormattingEnabled = True
        Me.lb_Notepad_size.Location = New System.Drawing.Point(424, 58)
        Me.lb_Notepad_size.Name = "lb_Notepad_size"
        Me.lb_Notepad_size.ScrollAlwaysVisible = True
        Me.lb_Notepad_size.Size = New System.Drawing.Size(59, 160)
        Me.lb_Notepad_size.TabIndex = 10
        '
        'chk_Notepad_underline
        '
        Me.chk_Notepad_underline.AutoSize = True
        Me.chk_Notepad_underline.Location = New System.Drawing.Point(30, 256)
        Me.chk_Notepad_underline.Name = "chk_Notepad_underline"
        Me.chk_Notepad_underline.Size = New System.Drawing.Size(78, 17)
        Me.chk_Notepad_underline.TabIndex = 4
        Me.chk_Notepad_underline.Text = "Under Line"
        Me.chk_Notepad_underline.UseVisualStyleBackColor = True
        '
        'chk_Notepad_Strikeout
        '
        Me.chk_Notepad_Strikeout.AutoSize = True
        Me.chk_Notepad_Strikeout.Location = New System.Drawing.Point(32, 298)
        Me.chk_Notepad_Strikeout.Name = "chk_Notepad_Strikeout"
        Me.chk_Notepad_Strikeout.Size = New System.Drawing.Size(73, 17)
        Me.chk_Notepad_Strikeout.TabIndex = 5
        Me.chk_Notepad_Strikeout.Text = "Strike Out"
        Me.chk_Notepad_Strikeout.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(250, 387)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 6
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'gb_notepad_sample
        '
        Me.gb_notepad_sample.Controls.Add(Me.Panel1)
        Me.gb_notepad_sample.Location = New System.Drawing.Point(269, 235)
        Me.gb_notepad_sample.Name = "gb_notepad_sample"
        Me.gb_notepad_sample.Size = New System.Drawing.Size(200, 100)
        Me.gb_notepad_sample.TabIndex = 14
        Me.gb_notepad_sample.TabStop = False
        Me.gb_notepad_sample.Text = "Sample"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_notepad_Sampletext)
        Me.Panel1.Location = New System.Drawing.Point(2, 14)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(196, 82)
        Me.Panel1.TabIndex = 0
        '
        'lbl_notepad_Sampletext
        '
        Me.lbl_notepad_Sampletext.AutoSize = True
        Me.lbl_notepad_Sampletext.Location = New System.Drawing.Point(61, 34)
        Me.lbl_notepad_Sampletext.Name = "lbl_notepad_Sampletext"
        Me.lbl_notepad_Sampletext.Size = New System.Drawing.Size(57, 13)
        Me.lbl_notepad_Sampletext.TabIndex = 0
        Me.lbl_notepad_Sampletext.Text = "AaBbYyZz"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(394, 387)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 7
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'NotePad_Font
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 433)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.gb_notepad_sample)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.chk_Notepad_Strikeout)
        Me.Controls.Add(Me.chk_Notepad_underline)
        Me.Controls.Add(Me.lb_Notepad_size)
        Me.Controls.Add(Me.lb_Notepad_fontstyle)
        Me.Controls.Add(Me.lb_Notepad_font)
        Me.Controls.Add(Me.txt_Notepad_size)
        Me.Controls.Add(Me.txt_Notepad_fontstyle)
        Me.Controls.Add(Me.txt_Notepad_font)
        Me.Controls.Add(Me.lbl_Notepad_size)
        Me.Controls.Add(Me.lbl_Notepad_fontstyle)
        Me.Controls.Add(Me.lbl_Notepad_font)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotePad_Font"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notepad Tweaks Settings"
        Me.gb_notepad_sample.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Notepad_font As System.Windows.Forms.Label
    Friend WithEvents lbl_Notepad_fontstyle As System.Windows.Forms.Label
    Friend WithEvents lbl_Notepad_size As System.Windows.Forms.Label
    Friend WithEvents txt_Notepad_font As System.Windows.Forms.TextBox
    Friend WithEvents txt_Notepad_fontstyle As System.Windows.Forms.TextBox
    Friend WithEvents txt_Notepad_size As System.Windows.Forms.TextBox
    Friend WithEvents lb_Notepad_font As System.Windows.Forms.ListBox
    Friend WithEvents lb_Notepad_fontstyle As System.Windows.Forms.ListBox
    Friend WithEvents lb_Notepad_size As System.Windows.Forms.ListBox
    Friend WithEvents chk_Notepad_underline As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Notepad_Strikeout As System.Windows.Forms.CheckBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents gb_notepad_sample As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_notepad_Sampletext As System.Windows.Forms.Label
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
