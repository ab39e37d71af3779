<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddUser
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
        Me.gb_useraccount1 = New System.Windows.Forms.GroupBox()
        Me.gb_group1 = New System.Windows.Forms.GroupBox()
        Me.rb_guest1 = New System.Windows.Forms.RadioButton()
        Me.rb_Administrator1 = New System.Windows.Forms.RadioButton()
        Me.txt_password1 = New System.Windows.Forms.TextBox()
        Me.rb_autologonuser1 = New System.Windows.Forms.RadioButton()
        Me.txt_username1 = New System.Windows.Forms.TextBox()
        Me.lbl_password1 = New System.Windows.Forms.Label()
        Me.lbl_username1 = New System.Windows.Forms.Label()
        Me.gb_useraccount2 = New System.Windows.Forms.GroupBox()
        Me.gb_group2 = New System.Windows.Forms.GroupBox()
        Me.rb_guest2 = New System.Windows.Forms.RadioButton()
        Me.rb_Administrator2 = New System.Windows.Forms.RadioButton()
        Me.rb_autologonuser2 = New System.Windows.Forms.RadioButton()
        Me.txt_password2 = New System.Windows.Forms.TextBox()
        Me.txt_username2 = New System.Windows.Forms.TextBox()
        Me.lbl_password2 = New System.Windows.Forms.Label()
        Me.lbl_username2 = New System.Windows.Forms.Label()
        Me.gb_useraccount3 = New System.Windows.Forms.GroupBox()
        Me.gb_group3 = New System.Windows.Forms.GroupBox()
        Me.rb_guest3 = New System.Windows.Forms.RadioButton()
        Me.rb_Administrator3 = New System.Windows.Forms.RadioButton()
        Me.rb_autologonuser3 = New System.Windows.Forms.RadioButton()
        Me.txt_password3 = New System.Windows.Forms.TextBox()
        Me.txt_username3 = New System.Windows.Forms.TextBox()
        Me.lbl_password3 = New System.Windows.Forms.Label()
        Me.lbl_username3 = New System.Windows.Forms.Label()
        Me.gb_useraccount4 = New System.Windows.Forms.GroupBox()
        Me.gb_group4 = New System.Windows.Forms.GroupBox()
        Me.rb_guest4 = New System.Windows.Forms.RadioButton()
        Me.rb_Administrator4 = New System.Windows.Forms.RadioButton()
        Me.txt_username4 = New System.Windows.Forms.TextBox()
        Me.rb_autologonuser4 = New System.Windows.Forms.RadioButton()
        Me.txt_password4 = New System.Windows.Forms.TextBox()
        Me.lbl_password4 = New System.Windows.Forms.Label()
        Me.lbl_username4 = New System.Windows.Forms.Label()
        Me.gb_useraccount5 = New System.Windows.Forms.GroupBox()
        Me.gb_group5 = New System.Windows.Forms.GroupBox()
        Me.rb_guest5 = New System.Windows.Forms.RadioButton()
        Me.rb_Administrator5 = New System.Windows.Forms.RadioButton()
        Me.rb_autologonuser5 = New System.Windows.Forms.RadioButton()
        Me.txt_password5 = New System.Windows.Forms.TextBox()
        Me.txt_username5 = New System.Windows.Forms.TextBox()
        Me.lbl_password5 = New System.Windows.Forms.Label()
        Me.lbl_username5 = New System.Windows.Forms.Label()
        Me.gb_top = New System.Windows.Forms.GroupBox()
        Me.chk_unmask = New System.Windows.Forms.CheckBox()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.gb_useraccount1.SuspendLayout()
        Me.gb_group1.SuspendLayout()
        Me.gb_useraccount2.SuspendLayout()
        Me.gb_group2.SuspendLayout()
        Me.gb_useraccount3.SuspendLayout()
        Me.gb_group3.SuspendLayout()
        Me.gb_useraccount4.SuspendLayout()
        Me.gb_group4.SuspendLayout()
        Me.gb_useraccount5.SuspendLayout()
        Me.gb_group5.SuspendLayout()
        Me.gb_top.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_useraccount1
        '
        Me.gb_useraccount1.Controls.Add(Me.gb_group1)
        Me.gb_useraccount1.Controls.Add(Me.txt_password1)
        Me.gb_useraccount1.Controls.Add(Me.rb_autologonuser1)
        Me.gb_useraccount1.Controls.Add(Me.txt_username1)
        Me.gb_useraccount1.Controls.Add(Me.lbl_password1)
        Me.gb_useraccount1.Controls.Add(Me.lbl_username1)
        Me.gb_useraccount1.Location = New System.Drawing.Point(23, 14)
        Me.gb_useraccount1.Name = "gb_useraccount1"
        Me.gb_useraccount1.Size = New System.Drawing.Size(347, 114)
        Me.gb_useraccount1.TabIndex = 0
        Me.gb_useraccount1.TabStop = False
        Me.gb_useraccount1.Text = "User Account 1"
        '
        'gb_group1
        '
        Me.gb_group1.Controls.Add(Me.rb_guest1)
        Me.gb_group1.Controls.Add(Me.rb_Administrator1)
        Me.gb_group1.Location = New System.Drawing.Point(19, 58)
        Me.gb_group1.Name = "gb_group1"
        Me.gb_group1.Size = New System.Drawing.Size(296, 37)
        Me.gb_group1.TabIndex = 5
        Me.gb_group1.TabStop = False
        Me.gb_group1.Text = "Group"
        '
        'rb_guest1
        '
        Me.rb_guest1.AutoSize = True
        Me.rb_guest1.Location = New System.Drawing.Point(181, 14)
        Me.rb_guest1.Name = "rb_guest1"
        Me.rb_guest1.Size = New System.Drawing.Size(53, 17)
        Me.rb_guest1.TabIndex = 1
        Me.rb_guest1.Text = "Guest"
        Me.rb_guest1.UseVisualStyleBackColor = True
        '
        'rb_Administrator1
        '
        Me.rb_Administrator1.AutoSize = True
        Me.rb_Administrator1.Checked = True
        Me.rb_Administrator1.Location = New System.Drawing.Point(9, 14)
        Me.rb_Administrator1.Name = "rb_Administrator1"
        Me.rb_Administrator1.Size = New System.Drawing.Size(85, 17)
        Me.rb_Administrator1.TabIndex = 3
        Me.rb_Administrator1.TabStop = True
        Me.rb_Administrator1.Text = "Administrator"
        Me.rb_Administrator1.UseVisualStyleBackColor = True
        '
        'txt_password1
        '
        Me.txt_password1.Location = New System.Drawing.Point(108, 38)
        Me.txt_password1.Name = "txt_password1"
        Me.txt_password1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password1.Size = New System.Drawing.Size(207, 20)
        Me.txt_password1.TabIndex = 1
        '
        'rb_autologonuser1
        '
        Me.rb_autologonuser1.AutoSize = True
        Me.rb_autologonuser1.Location = New System.Drawing.Point(200, 95)
        Me.rb_autologonuser1.Name = "rb_autologonuser1"
        Me.rb_autologonuser1.Size = New System.Drawing.Size(99, 17)
        Me.rb_autologonuser1.TabIndex = 4
        Me.rb_autologonuser1.TabStop = True
        Me.rb_autologonuser1.Text = "Auto logon user"
        Me.rb_autologonuser1.UseVisualStyleBackColor = True
        '
        'txt_username1
        '
        Me.txt_username1.Location = New System.Drawing.Point(108, 14)
        Me.txt_username1.Name = "txt_username1"
        Me.txt_username1.Size = New System.Drawing.Size(207, 20)
        Me.txt_username1.TabIndex = 0
        '
        'lbl_password1
        '
        Me.lbl_password1.AutoSize = True
        Me.lbl_password1.Location = New System.Drawing.Point(16, 41)
        Me.lbl_password1.Name = "lbl_password1"
        Me.lbl_password1.Size = New System.Drawing.Size(53, 13)
        Me.lbl_password1.TabIndex = 1
        Me.lbl_password1.Text = "Password"
        '
        'lbl_username1
        '
        Me.lbl_username1.AutoSize = True
        Me.lbl_username1.Location = New System.Drawing.Point(16, 17)
        Me.lbl_username1.Name = "lbl_username1"
        Me.lbl_username1.Size = New System.Drawing.Size(60, 13)
        Me.lbl_username1.TabIndex = 0
        Me.lbl_username1.Text = "User Name"
        '
        'gb_useraccount2
        '
        Me.gb_useraccount2.Controls.Add(Me.gb_group2)
        Me.gb_useraccount2.Controls.Add(Me.rb_autologonuser2)
        Me.gb_useraccount2.Controls.Add(Me.txt_password2)
        Me.gb_useraccount2.Controls.Add(Me.txt_username2)
        Me.gb_useraccount2.Controls.Add(Me.lbl_password2)
        Me.gb_useraccount2.Controls.Add(Me.lbl_username2)
        Me.gb_useraccount2.Location = New System.Drawing.Point(23, 130)
        Me.gb_useraccount2.Name = "gb_useraccount2"
        Me.gb_useraccount2.Size = New System.Drawing.Size(347, 116)
        Me.gb_useraccount2.TabIndex = 1
        Me.gb_useraccount2.TabStop = False
        Me.gb_useraccount2.Text = "User Account 2"
        '
        'gb_group2
        '
        Me.gb_group2.Controls.Add(Me.rb_guest2)
        Me.gb_group2.Controls.Add(Me.rb_Administrator2)
        Me.gb_group2.Location = New System.Drawing.Point(19, 59)
        Me.gb_group2.Name = "gb_group2"
        Me.gb_group2.Size = New System.Drawing.Size(296, 37)
        Me.gb_group2.TabIndex = 5
        Me.gb_group2.TabStop = False
        Me.gb_group2.Text = "Group"
        '
        'rb_guest2
        '
        Me.rb_guest2.AutoSize = True
        Me.rb_guest2.Location = New System.Drawing.Point(181, 14)
        Me.rb_guest2.Name = "rb_guest2"
        Me.rb_guest2.Size = New System.Drawing.Size(53, 17)
        Me.rb_guest2.TabIndex = 1
        Me.rb_guest2.Text = "Guest"
        Me.rb_guest2.UseVisualStyleBackColor = True
        '
        'rb_Administrator2
        '
        Me.rb_Administrator2.AutoSize = True
        Me.rb_Administrator2.Checked = True
        Me.rb_Administrator2.Location = New System.Drawing.Point(9, 14)
        Me.rb_Administrator2.Name = "rb_Administrator2"
        Me.rb_Administrator2.Size = New System.Drawing.Size(85, 17)
        Me.rb_Administrator2.TabIndex = 7
        Me.rb_Administrator2.TabStop = True
        Me.rb_Administrator2.Text = "Administrator"
        Me.rb_Administrator2.UseVisualStyleBackColor = True
        '
        'rb_autologonuser2
        '
        Me.rb_autologonuser2.AutoSize = True
        Me.rb_autologonuser2.Location = New System.Drawing.Point(200, 97)
        Me.rb_autologonuser2.Name = "rb_autologonuser2"
        Me.rb_autologonuser2.Size = New System.Drawing.Size(99, 17)
        Me.rb_autologonuser2.TabIndex = 8
        Me.rb_autologonuser2.TabStop = True
        Me.rb_autologonuser2.Text = "Auto logon user"
        Me.rb_autologonuser2.UseVisualStyleBackColor = True
        '
        'txt_password2
        '
        Me.txt_password2.Location = New System.Drawing.Point(108, 38)
        Me.txt_password2.Name = "txt_password2"
        Me.txt_password2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password2.Size = New System.Drawing.Size(207, 20)
        Me.txt_password2.TabIndex = 6
        '
        'txt_username2
        '
        Me.txt_username2.Location = New System.Drawing.Point(108, 14)
        Me.txt_username2.Name = "txt_username2"
        Me.txt_username2.Size = New System.Drawing.Size(207, 20)
        Me.txt_username2.TabIndex = 5
        '
        'lbl_password2
        '
        Me.lbl_password2.AutoSize = True
        Me.lbl_password2.Location = New System.Drawing.Point(16, 41)
        Me.lbl_password2.Name = "lbl_password2"
        Me.lbl_password2.Size = New System.Drawing.Size(53, 13)
        Me.lbl_password2.TabIndex = 1
        Me.lbl_password2.Text = "Password"
        '
        'lbl_username2
        '
        Me.lbl_username2.AutoSize = True
        Me.lbl_username2.Location = New System.Drawing.Point(16, 17)
        Me.lbl_username2.Name = "lbl_username2"
        Me.lbl_username2.Size = New System.Drawing.Size(60, 13)
        Me.lbl_username2.TabIndex = 0
        Me.lbl_username2.Text = "User Name"
        '
        'gb_useraccount3
        '
        Me.gb_useraccount3.Controls.Add(Me.gb_group3)
        Me.gb_useraccount3.Controls.Add(Me.rb_autologonuser3)
        Me.gb_useraccount3.Controls.Add(Me.txt_password3)
        Me.gb_useraccount3.Controls.Add(Me.txt_username3)
        Me.gb_useraccount3.Controls.Add(Me.lbl_password3)
        Me.gb_useraccount3.Controls.Add(Me.lbl_username3)
        Me.gb_useraccount3.Location = New System.Drawing.Point(23, 248)
        Me.gb_useraccount3.Name = "gb_useraccount3"
        Me.gb_useraccount3.Size = New System.Drawing.Size(347, 115)
        Me.gb_useraccount3.TabIndex = 2
        Me.gb_useraccount3.TabStop = False
        Me.gb_useraccount3.Text = "User Account 3"
        '
        'gb_group3
        '
        Me.gb_group3.Controls.Add(Me.rb_guest3)
        Me.gb_group3.Controls.Add(Me.rb_Administrator3)
        Me.gb_group3.Location = New System.Drawing.Point(19, 56)
        Me.gb_group3.Name = "gb_group3"
        Me.gb_group3.Size = New System.Drawing.Size(296, 37)
        Me.gb_group3.TabIndex = 5
        Me.gb_group3.TabStop = False
        Me.gb_group3.Text = "Group"
        '
        'rb_guest3
        '
        Me.rb_guest3.AutoSize = True
        Me.rb_guest3.Location = New System.Drawing.Point(181, 14)
        Me.rb_guest3.Name = "rb_guest3"
        Me.rb_guest3.Size = New System.Drawing.Size(53, 17)
        Me.rb_guest3.TabIndex = 1
        Me.rb_guest3.Text = "Guest"
        Me.rb_guest3.UseVisualStyleBackColor = True
        '
        'rb_Administrator3
        '
        Me.rb_Administrator3.AutoSize = True
        Me.rb_Administrator3.Checked = True
        Me.rb_Administrator3.Location = New System.Drawing.Point(9, 14)
        Me.rb_Administrator3.Name = "rb_Administrator3"
        Me.rb_Administrator3.Size = New System.Drawing.Size(85, 17)
        Me.rb_Administrator3.TabIndex = 0
        Me.rb_Administrator3.TabStop = True
        Me.rb_Administrator3.Text = "Administrator"
        Me.rb_Administrator3.UseVisualStyleBackColor = True
        '
        'rb_autologonuser3
        '
        Me.rb_autologonuser3.AutoSize = True
        Me.rb_autologonuser3.Location = New System.Drawing.Point(200, 95)
        Me.rb_autologonuser3.Name = "rb_autologonuser3"
        Me.rb_autologonuser3.Size = New System.Drawing.Size(99, 17)
        Me.rb_autologonuser3.TabIndex = 11
        Me.rb_autologonuser3.TabStop = True
        Me.rb_autologonuser3.Text = "Auto logon user"
        Me.rb_autologonuser3.UseVisualStyleBackColor = True
        '
        'txt_password3
        '
        Me.txt_password3.Location = New System.Drawing.Point(108, 36)
        Me.txt_password3.Name = "txt_password3"
        Me.txt_password3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password3.Size = New System.Drawing.Size(207, 20)
        Me.txt_password3.TabIndex = 10
        '
        'txt_username3
        '
        Me.txt_username3.Location = New System.Drawing.Point(108, 12)
        Me.txt_username3.Name = "txt_username3"
        Me.txt_username3.Size = New System.Drawing.Size(207, 20)
        Me.txt_username3.TabIndex = 9
        '
        'lbl_password3
        '
        Me.lbl_password3.AutoSize = True
        Me.lbl_password3.Location = New System.Drawing.Point(16, 39)
        Me.lbl_password3.Name = "lbl_password3"
        Me.lbl_password3.Size = New System.Drawing.Size(53, 13)
        Me.lbl_password3.TabIndex = 1
        Me.lbl_password3.Text = "Password"
        '
        'lbl_username3
        '
        Me.lbl_username3.AutoSize = True
        Me.lbl_username3.Location = New System.Drawing.Point(16, 15)
        Me.lbl_username3.Name = "lbl_username3"
        Me.lbl_username3.Size = New System.Drawing.Size(60, 13)
        Me.lbl_username3.TabIndex = 0
        Me.lbl_username3.Text = "User Name"
        '
        'gb_useraccount4
        '
        Me.gb_useraccount4.Controls.Add(Me.gb_group4)
        Me.gb_useraccount4.Controls.Add(Me.txt_username4)
        Me.gb_useraccount4.Controls.Add(Me.rb_autologonuser4)
        Me.gb_useraccount4.Controls.Add(Me.txt_password4)
        Me.gb_useraccount4.Controls.Add(Me.lbl_password4)
        Me.gb_useraccount4.Controls.Add(Me.lbl_username4)
        Me.gb_useraccount4.Location = New System.Drawing.Point(23, 364)
        Me.gb_useraccount4.Name = "gb_useraccount4"
        Me.gb_useraccount4.Size = New System.Drawing.Size(347, 121)
        Me.gb_useraccount4.TabIndex = 3
        Me.gb_useraccount4.TabStop = False
        Me.gb_useraccount4.Text = "User Account 4"
        '
        'gb_group4
        '
        Me.gb_group4.Controls.Add(Me.rb_guest4)
        Me.gb_group4.Controls.Add(Me.rb_Administrator4)
        Me.gb_group4.Location = New System.Drawing.Point(19, 60)
        Me.gb_group4.Name = "gb_group4"
        Me.gb_group4.Size = New System.Drawing.Size(296, 37)
        Me.gb_group4.TabIndex = 6
        Me.gb_group4.TabStop = False
        Me.gb_group4.Text = "Group"
        '
        'rb_guest4
        '
        Me.rb_guest4.AutoSize = True
        Me.rb_guest4.Location = New System.Drawing.Point(181, 14)
        Me.rb_guest4.Name = "rb_guest4"
        Me.rb_guest4.Size = New System.Drawing.Size(53, 17)
        Me.rb_guest4.TabIndex = 1
        Me.rb_guest4.Text = "Guest"
        Me.rb_guest4.UseVisualStyleBackColor = True
        '
        'rb_Administrator4
        '
        Me.rb_Administrator4.AutoSize = True
        Me.rb_Administrator4.Checked = True
        Me.rb_Administrator4.Location = New System.Drawing.Point(9, 14)
        Me.rb_Administrator4.Name = "rb_Administrator4"
        Me.rb_Administrator4.Size = New System.Drawing.Size(85, 17)
        Me.rb_Administrator4.TabIndex = 14
        Me.rb_Administrator4.TabStop = True
        Me.rb_Administrator4.Text = "Administrator"
        Me.rb_Administrator4.UseVisualStyleBackColor = True
        '
        'txt_username4
        '
        Me.txt_username4.Location = New System.Drawing.Point(108, 14)
        Me.txt_username4.Name = "txt_username4"
        Me.txt_username4.Size = New System.Drawing.Size(207, 20)
        Me.txt_username4.TabIndex = 12
        '
        'rb_autologonuser4
        '
        Me.rb_autologonuser4.AutoSize = True
        Me.rb_autologonuser4.Location = New System.Drawing.Point(200, 98)
        Me.rb_autologonuser4.Name = "rb_autologonuser4"
        Me.rb_autologonuser4.Size = New System.Drawing.Size(99, 17)
        Me.rb_autologonuser4.TabIndex = 15
        Me.rb_autologonuser4.TabStop = True
        Me.rb_autologonuser4.Text = "Auto logon user"
        Me.rb_autologonuser4.UseVisualStyleBackColor = True
        '
        'txt_password4
        '
        Me.txt_password4.Location = New System.Drawing.Point(108, 38)
        Me.txt_password4.Name = "txt_password4"
        Me.txt_password4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password4.Size = New System.Drawing.Size(207, 20)
        Me.txt_password4.TabIndex = 13
        '
        'lbl_password4
        '
        Me.lbl_password4.AutoSize = True
        Me.lbl_password4.Location = New System.Drawing.Point(16, 41)
        Me.lbl_password4.Name = "lbl_password4"
        Me.lbl_password4.Size = New System.Drawing.Size(53, 13)
        Me.lbl_password4.TabIndex = 1
        Me.lbl_password4.Text = "Password"
        '
        'lbl_username4
        '
        Me.lbl_username4.AutoSize = True
        Me.lbl_username4.Location = New System.Drawing.Point(16, 17)
        Me.lbl_username4.Name = "lbl_username4"
        Me.lbl_username4.Size = New System.Drawing.Size(60, 13)
        Me.lbl_username4.TabIndex = 0
        Me.lbl_username4.Text = "User Name"
        '
        'gb_useraccount5
        '
        Me.gb_useraccount5.Controls.Add(Me.gb_group5)
        Me.gb_useraccount5.Controls.Add(Me.rb_autologonuser5)
        Me.gb_useraccount5.Controls.Add(Me.txt_password5)
        Me.gb_useraccount5.Controls.Add(Me.txt_username5)
        Me.gb_useraccount5.Controls.Add(Me.lbl_password5)
        Me.gb_useraccount5.Controls.Add(Me.lbl_username5)
        Me.gb_useraccount5.Location = New System.Drawing.Point(23, 486)
        Me.gb_useraccount5.Name = "gb_useraccount5"
        Me.gb_useraccount5.Size = New System.Drawing.Size(347, 117)
        Me.gb_useraccount5.TabIndex = 4
        Me.gb_useraccount5.TabStop = False
        Me.gb_useraccount5.Text = "User Account 5"
        '
        'gb_group5
        '
        Me.gb_group5.Controls.Add(Me.rb_guest5)
        Me.gb_group5.Controls.Add(Me.rb_Administrator5)
        Me.gb_group5.Location = New System.Drawing.Point(19, 59)
        Me.gb_group5.Name = "gb_group5"
        Me.gb_group5.Size = New System.Drawing.Size(296, 37)
        Me.gb_group5.TabIndex = 5
        Me.gb_group5.TabStop = False
        Me.gb_group5.Text = "Group"
        '
        'rb_guest5
        '
        Me.rb_guest5.AutoSize = True
        Me.rb_guest5.Location = New System.Drawing.Point(181, 14)
        Me.rb_guest5.Name = "rb_guest5"
        Me.rb_guest5.Size = New System.Drawing.Size(53, 17)
        Me.rb_guest5.TabIndex = 1
        Me.rb_guest5.Text = "Guest"
        Me.rb_guest5.UseVisualStyleBackColor = True
        '
        'rb_Administrator5
        '
        Me.rb_Administrator5.AutoSize = True
        Me.rb_Administrator5.Checked = True
        Me.rb_Administrator5.Location = New System.Drawing.Point(9, 14)
        Me.rb_Administrator5.Name = "rb_Administrator5"
        Me.rb_Administrator5.Size = New System.Drawing.Size(85, 17)
        Me.rb_Administrator5.TabIndex = 18
        Me.rb_Administrator5.TabStop = True
        Me.rb_Administrator5.Text = "Administrator"
        Me.rb_Administrator5.UseVisualStyleBackColor = True
        '
        'rb_autologonuser5
        '
        Me.rb_autologonuser5.AutoSize = True
        Me.rb_autologonuser5.Location = New System.Drawing.Point(200, 98)
        Me.rb_autologonuser5.Name = "rb_autologonuser5"
        Me.rb_autologonuser5.Size = New System.Drawing.Size(99, 17)
        Me.rb_autologonuser5.TabIndex = 19
        Me.rb_autologonuser5.TabStop = True
        Me.rb_autologonuser5.Text = "Auto logon user"
        Me.rb_autologonuser5.UseVisualStyleBackColor = True
        '
        'txt_password5
        '
        Me.txt_password5.Location = New System.Drawing.Point(105, 36)
        Me.txt_password5.Name = "txt_password5"
        Me.txt_password5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password5.Size = New System.Drawing.Size(210, 20)
        Me.txt_password5.TabIndex = 17
        '
        'txt_username5
        '
        Me.txt_username5.Location = New System.Drawing.Point(105, 13)
        Me.txt_username5.Name = "txt_username5"
        Me.txt_username5.Size = New System.Drawing.Size(210, 20)
        Me.txt_username5.TabIndex = 16
        '
        'lbl_password5
        '
        Me.lbl_password5.AutoSize = True
        Me.lbl_password5.Location = New System.Drawing.Point(16, 39)
        Me.lbl_password5.Name = "lbl_password5"
        Me.lbl_password5.Size = New System.Drawing.Size(53, 13)
        Me.lbl_password5.TabIndex = 1
        Me.lbl_password5.Text = "Password"
        '
        'lbl_username5
        '
        Me.lbl_username5.AutoSize = True
        Me.lbl_username5.Location = New System.Drawing.Point(16, 16)
        Me.lbl_username5.Name = "lbl_username5"
        Me.lbl_username5.Size = New System.Drawing.Size(60, 13)
        Me.lbl_username5.TabIndex = 0
        Me.lbl_username5.Text = "User Name"
        '
        'gb_top
        '
        Me.gb_top.Controls.Add(Me.chk_unmask)
        Me.gb_top.Controls.Add(Me.btn_cancel)
        Me.gb_top.Controls.Add(Me.btn_OK)
        Me.gb_top.Controls.Add(Me.gb_useraccount1)
        Me.gb_top.Controls.Add(Me.gb_useraccount5)
        Me.gb_top.Controls.Add(Me.gb_useraccount4)
        Me.gb_top.Controls.Add(Me.gb_useraccount2)
        Me.gb_top.Controls.Add(Me.gb_useraccount3)
        Me.gb_top.Location = New System.Drawing.Point(16, 3)
        Me.gb_top.Name = "gb_top"
        Me.gb_top.Size = New System.Drawing.Size(390, 641)
        Me.gb_top.TabIndex = 5
        Me.gb_top.TabStop = False
        Me.gb_top.Text = "Add user accounts"
        '
        'chk_unmask
        '
        Me.chk_unmask.AutoSize = True
        Me.chk_unmask.Location = New System.Drawing.Point(23, 614)
        Me.chk_unmask.Name = "chk_unmask"
        Me.chk_unmask.Size = New System.Drawing.Size(118, 17)
        Me.chk_unmask.TabIndex = 22
        Me.chk_unmask.Text = "Unmask passwords"
        Me.chk_unmask.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(189, 614)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 21
        Me.btn_cancel.Text = "Clear"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(295, 614)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 20
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'AddUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 649)
        Me.Controls.Add(Me.gb_top)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add more users"
        Me.gb_useraccount1.ResumeLayout(False)
        Me.gb_useraccount1.PerformLayout()
        Me.gb_group1.ResumeLayout(False)
        Me.gb_group1.PerformLayout()
        Me.gb_useraccount2.ResumeLayout(False)
        Me.gb_useraccount2.PerformLayout()
        Me.gb_group2.ResumeLayout(False)
        Me.gb_group2.PerformLayout()
        Me.gb_useraccount3.ResumeLayout(False)
        Me.gb_useraccount3.PerformLayout()
        Me.gb_group3.ResumeLayout(False)
        Me.gb_group3.PerformLayout()
        Me.gb_useraccount4.ResumeLayout(False)
        Me.gb_useraccount4.PerformLayout()
        Me.gb_group4.ResumeLayout(False)
        Me.gb_group4.PerformLayout()
        Me.gb_useraccount5.ResumeLayout(False)
        Me.gb_useraccount5.PerformLayout()
        Me.gb_group5.ResumeLayout(False)
        Me.gb_group5.PerformLayout()
        Me.gb_top.ResumeLayout(False)
        Me.gb_top.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_useraccount1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_password1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_username1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password1 As System.Windows.Forms.Label
    Friend WithEvents lbl_username1 As System.Windows.Forms.Label
    Friend WithEvents gb_useraccount2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_autologonuser2 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_password2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_username2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password2 As System.Windows.Forms.Label
    Friend WithEvents lbl_username2 As System.Windows.Forms.Label
    Friend WithEvents gb_useraccount3 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_autologonuser3 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_password3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_username3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password3 As System.Windows.Forms.Label
    Friend WithEvents lbl_username3 As System.Windows.Forms.Label
    Friend WithEvents gb_useraccount4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_autologonuser4 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_username4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_password4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password4 As System.Windows.Forms.Label
    Friend WithEvents lbl_username4 As System.Windows.Forms.Label
    Friend WithEvents gb_useraccount5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_autologonuser5 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_password5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_username5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password5 As System.Windows.Forms.Label
    Friend WithEvents lbl_username5 As System.Windows.Forms.Label
    Friend WithEvents gb_top As System.Windows.Forms.GroupBox
    Friend WithEvents rb_autologonuser1 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents gb_group1 As System.Windows.Forms.GroupBox
    Friend WithEvents gb_group2 As System.Windows.Forms.GroupBox
    Friend WithEvents gb_group3 As System.Windows.Forms.GroupBox
    Friend WithEvents gb_group4 As System.Windows.Forms.GroupBox
    Friend WithEvents gb_group5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_guest1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Administrator1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_guest2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Administrator2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_guest3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Administrator3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_guest4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Administrator4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_guest5 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Administrator5 As System.Windows.Forms.RadioButton
    Friend WithEvents chk_unmask As System.Windows.Forms.CheckBox
End Class
