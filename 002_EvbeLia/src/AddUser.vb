''' <summary>
''' Dialog that collects up to five username and password pairs and lets at most one of five radio
''' buttons choose a user for auto-logon. On load, the radio buttons are disabled when user creation
''' is being skipped on the NormeBexHome form. Choosing any radio button unchecks the other four,
''' then forces NormeBexHome's skip-machine-OOBE checkbox to checked and disables it. Cancel clears
''' every field and undoes that forced state, OK only sets the dialog result, and the unmask
''' checkbox switches all five password boxes between plain and masked text.
''' </summary>
Public Class AddUser
    ''' <summary>
    ''' The skip-user-creation state is read only once, when the form loads, so changing that
    ''' checkbox later has no effect until the dialog loads again.
    ''' </summary>
    Private Sub AddUser_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        rb_autologonuser1.Enabled = Not NormeBexHome.chk_General_Skipusercreation.Checked
        rb_autologonuser2.Enabled = Not NormeBexHome.chk_General_Skipusercreation.Checked
        rb_autologonuser3.Enabled = Not NormeBexHome.chk_General_Skipusercreation.Checked
        rb_autologonuser4.Enabled = Not NormeBexHome.chk_General_Skipusercreation.Checked
        rb_autologonuser5.Enabled = Not NormeBexHome.chk_General_Skipusercreation.Checked
    End Sub

    ''' <summary>
    ''' Setting the other buttons to False raises their CheckedChanged handlers, but those handlers
    ''' act only when their own button is checked, so the calls do not recurse.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_autologonuser5.CheckedChanged
        If rb_autologonuser5.Checked = True Then
            rb_autologonuser2.Checked = False
            rb_autologonuser3.Checked = False
            rb_autologonuser4.Checked = False
            rb_autologonuser1.Checked = False
            ' Unchecking a button never re-enables this checkbox; only the cancel handler restores
            ' it.
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = True
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_autologonuser4.CheckedChanged
        If rb_autologonuser4.Checked = True Then
            rb_autologonuser2.Checked = False
            rb_autologonuser3.Checked = False
            rb_autologonuser1.Checked = False
            rb_autologonuser5.Checked = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = True
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_autologonuser3.CheckedChanged
        If rb_autologonuser3.Checked = True Then
            rb_autologonuser2.Checked = False
            rb_autologonuser1.Checked = False
            rb_autologonuser4.Checked = False
            rb_autologonuser5.Checked = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = True
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_autologonuser2.CheckedChanged
        If rb_autologonuser2.Checked = True Then
            rb_autologonuser1.Checked = False
            rb_autologonuser3.Checked = False
            rb_autologonuser4.Checked = False
            rb_autologonuser5.Checked = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_autologonuser1.CheckedChanged
        If rb_autologonuser1.Checked = True Then
            rb_autologonuser2.Checked = False
            rb_autologonuser3.Checked = False
            rb_autologonuser4.Checked = False
            rb_autologonuser5.Checked = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = False
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The radio buttons are cleared first; their handlers do nothing on uncheck, so the OOBE
    ''' checkbox is left for the code below.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        rb_autologonuser1.Checked = False
        rb_autologonuser2.Checked = False
        rb_autologonuser3.Checked = False
        rb_autologonuser4.Checked = False
        rb_autologonuser5.Checked = False

        txt_username1.Text = ""
        txt_password1.Text = ""
        txt_username2.Text = ""
        txt_password2.Text = ""
        txt_username3.Text = ""
        txt_password3.Text = ""
        txt_password4.Text = ""
        txt_username4.Text = ""
        txt_username5.Text = ""
        txt_password5.Text = ""
        txt_username1.Text = ""

        ' A disabled checkbox means a radio button forced it on, so that forced check is undone.
        ' If it is still enabled, the user's own choice is kept. For example, picking button 2
        ' leaves the checkbox checked and disabled, and cancel then leaves it unchecked and
        ' enabled.
        If Not NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled Then
            NormeBexHome.chk_OOBE_SkipMachineOOBE.Checked = False
        End If
        NormeBexHome.chk_OOBE_SkipMachineOOBE.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' On a dialog shown with ShowDialog, setting DialogResult closes it and returns OK,
        ' leaving the entered values on the controls.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub chk_unmask_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_unmask.CheckedChanged
        If chk_unmask.Checked Then
            ' Nothing becomes the null character, which shows the text unmasked.
            txt_password1.PasswordChar = Nothing
            txt_password2.PasswordChar = Nothing
            txt_password3.PasswordChar = Nothing
            txt_password4.PasswordChar = Nothing
            txt_password5.PasswordChar = Nothing
        Else
            txt_password1.PasswordChar = "*"
            txt_password2.PasswordChar = "*"
            txt_password3.PasswordChar = "*"
            txt_password4.PasswordChar = "*"
            txt_password5.PasswordChar = "*"
        End If
    End Sub


End Class
