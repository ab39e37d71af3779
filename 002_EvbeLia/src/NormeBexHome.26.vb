' Handlers for a five-box entry of a 25-character, dash-grouped key plus a plain-text editor whose
' contents are saved to a chosen path. Focusing the first box swaps in the hidden box
' txt_General_Split6. That box takes typing or a pasted whole key and spreads it over the five
' boxes. Each full box moves the cursor to the next one. getproductkey either returns a fixed
' string looked up by OSFlag when chk_General_SPK is checked, or joins the five boxes with dashes.
Imports EvbeLia.XPEfunctions

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the editor text as plain text to the path typed in txt_customreg_browse, then locks
    ''' the editor and swaps Save back to Edit. If SaveFile throws (for example on an empty or
    ''' invalid path), the lines after it do not run, so the editor stays editable and Save stays
    ''' enabled.
    ''' </summary>
    Private Sub btn_Customreg_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Customreg_save.Click
        rtxt_Customreg.SaveFile(txt_customreg_browse.Text, RichTextBoxStreamType.PlainText)
        rtxt_Customreg.ReadOnly = True
        rtxt_Customreg.BackColor = SystemColors.Control
        btn_customreg_Edit.Enabled = True
        btn_Customreg_save.Enabled = False
    End Sub

    ''' <summary>
    ''' Entry into the first box is redirected to the overlay box txt_General_Split6, seeded with
    ''' the current text. This lets a whole dash-separated key be typed or pasted in one place
    ''' before it is split up.
    ''' </summary>
    Private Sub txt_General_Split1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_General_Split1.GotFocus
        txt_General_Split6.Text = txt_General_Split1.Text
        txt_General_Split6.Visible = True
        txt_General_Split6.Focus()
    End Sub

    ''' <summary>
    ''' Accepts only letters, digits and backspace (8). Once the box already holds 5 or more
    ''' characters, focus jumps to the second box.
    ''' </summary>
    Private Sub txt_General_Split1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split1.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
            If txt_General_Split1.Text.Length > 4 Then
                txt_General_Split2.Focus()
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts letters, digits, backspace (8) and Ctrl+V (22). Every other character is swallowed.
    ''' </summary>
    Private Sub txt_General_Split6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split6.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 22 Then
            e.Handled = False
            ' Only when the overlay is already full (5+ characters) and the key is not a backspace
            ' does it hand off. The first group is committed to Split1, the overlay is hidden, and
            ' Split2 gets focus with all its text selected.
            If (txt_General_Split6.Text.Length > 4) And (Not Asc(e.KeyChar) = 8) Then
                txt_General_Split1.Text = txt_General_Split6.Text
                txt_General_Split2.Focus()
                txt_General_Split2.SelectionStart = 0
                txt_General_Split2.SelectionLength = txt_General_Split2.Text.Length
                txt_General_Split6.Visible = False
                ' A typed character replaces the Split2 selection and is marked handled so it does
                ' not also land in the overlay. Ctrl+V is left unhandled so the control's own
                ' paste still proceeds.
                If Not Asc(e.KeyChar) = 22 Then
                    txt_General_Split2.SelectedText = e.KeyChar.ToString()
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Over 6 characters means more than one group arrived, usually from a paste. Dashes and spaces
    ''' are removed and LSet pads with spaces or cuts to exactly 25, so the five Substring calls
    ''' never run past the end. Example: "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY" (29) becomes 25 letters,
    ''' giving "ABCDE" through "UVWXY". "ABCDE-FG" becomes "ABCDEFG" padded, giving Split2 "FG" plus
    ''' three spaces and blanks for the rest; getproductkey trims those spaces. A length of exactly
    ''' 6 changes nothing.
    ''' </summary>
    Private Sub txt_General_Split6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_General_Split6.TextChanged
        If txt_General_Split6.Text.Length > 6 Then
            Dim str As String = txt_General_Split6.Text
            str = str.Replace("-", "")
            str = str.Replace(" ", "")
            str = LSet(str, 25)
            txt_General_Split1.Text = str.Substring(0, 5)
            txt_General_Split2.Text = str.Substring(5, 5)
            txt_General_Split3.Text = str.Substring(10, 5)
            txt_General_Split4.Text = str.Substring(15, 5)
            txt_General_Split5.Text = str.Substring(20, 5)
            txt_General_Split6.Visible = False
        ElseIf txt_General_Split6.Text.Length <= 5 Then
            ' Up to 5 characters is still the first group, so it is mirrored into Split1 as it is
            ' typed.
            txt_General_Split1.Text = txt_General_Split6.Text
        End If


    End Sub

    ''' <summary>
    ''' Same filter as the overlay. When this box already holds 5+ characters and the key is not
    ''' backspace, focus moves to the third box with its contents selected. A typed character then
    ''' replaces that selection instead of being added here. Example: with "ABCDE" here, typing "F"
    ''' leaves this box unchanged and sets the third box to "F".
    ''' </summary>
    Private Sub txt_General_Split2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split2.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 22 Then
            e.Handled = False
            If (txt_General_Split2.Text.Length > 4) And (Not Asc(e.KeyChar) = 8) Then
                txt_General_Split3.Focus()
                txt_General_Split3.SelectionStart = 0
                txt_General_Split3.SelectionLength = txt_General_Split3.Text.Length
                If Not Asc(e.KeyChar) = 22 Then
                    txt_General_Split3.SelectedText = e.KeyChar.ToString()
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance as the second box, moving on to the fourth box once this one holds 5+
    ''' characters.
    ''' </summary>
    Private Sub txt_General_Split3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split3.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 22 Then
            e.Handled = False
            If (txt_General_Split3.Text.Length > 4) And (Not Asc(e.KeyChar) = 8) Then
                txt_General_Split4.Focus()
                txt_General_Split4.SelectionStart = 0
                txt_General_Split4.SelectionLength = txt_General_Split4.Text.Length
                If Not Asc(e.KeyChar) = 22 Then
                    txt_General_Split4.SelectedText = e.KeyChar.ToString()
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance again, moving on to the fifth box once this one holds 5+ characters.
    ''' </summary>
    Private Sub txt_General_Split4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split4.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 22 Then
            e.Handled = False
            If (txt_General_Split4.Text.Length > 4) And (Not Asc(e.KeyChar) = 8) Then
                txt_General_Split5.Focus()
                txt_General_Split5.SelectionStart = 0
                txt_General_Split5.SelectionLength = txt_General_Split5.Text.Length
                If Not Asc(e.KeyChar) = 22 Then
                    txt_General_Split5.SelectedText = e.KeyChar.ToString()
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Last box, so there is only the character filter and no jump onward.
    ''' </summary>
    Private Sub txt_General_Split5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_General_Split5.KeyPress
        If Char.IsLetter(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 22 Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The branch taken depends on chk_General_SPK.Checked. When it is checked, OSFlag is
    ''' lowercased and trimmed before each comparison, and the first exact match returns its fixed
    ''' string. Several flags share one string, such as serverweb and serverwebcore. An OSFlag of
    ''' Nothing would throw on ToLower.
    ''' </summary>
    Private Function getproductkey(ByVal spk As Boolean) As String
        Dim key As String = ""
        If chk_General_SPK.Checked Then
            If OSFlag.ToLower.Trim = "homebasicn" Then Return "MD83G-H98CG-DXPYQ-Q8GCR-HM8X2"
            If OSFlag.ToLower.Trim = "serverhomestandard" Then Return "MCQYD-2TJYQ-JP7KR-7GYYF-YGPXQ"
            If OSFlag.ToLower.Trim = "serverforsbsolutions" Then Return "PHYFD-HQ4XW-78PR4-2CXKF-V67KJ"
            If OSFlag.ToLower.Trim = "serversolutionspremium" Then Return "4TMY4-8JG4B-VKY8X-6TVDH-J7XFV"
            If OSFlag.ToLower.Trim = "professionale" Then Return "3YHKG-DVQ27-RYRBX-JMPVM-WG38T"
            If OSFlag.ToLower.Trim = "ultimatee" Then Return "TWMF7-M387V-XKW4Y-PVQQD-RK7C8"
            If OSFlag.ToLower.Trim = "professional" Then Return "HYF8J-CVRMY-CM74G-RPHKF-PW487"
            If OSFlag.ToLower.Trim = "serverwinsbv" Then Return "WQG3Q-VWT72-VX39Q-VRTRD-2RF7K"
            If OSFlag.ToLower.Trim = "starter" Then Return "7Q28W-FT9PC-CMMYT-WHMY2-89M6G"
            If OSFlag.ToLower.Trim = "ultimaten" Then Return "HTJK6-DXX8T-TVCR6-KDG67-97J8Q"
            If OSFlag.ToLower.Trim = "serversolution" Then Return "Y7GVM-YFQQW-HV8HW-GRW6D-YJ84M"
            If OSFlag.ToLower.Trim = "serversbspremiumcore" Then Return "BXQQP-Q6Q6D-TR7TR-3YXQW-VFHKM"
            If OSFlag.ToLower.Trim = "serverhomepremium" Then Return "4BWDV-9MKGX-V9QJ4-YWFWR-P6974"
            If OSFlag.ToLower.Trim = "serveressentialadditional" Then Return "7PDBG-28HK4-276G6-XVJF4-KH9Y4"
            If OSFlag.ToLower.Trim = "servermediumbusinessmanagement" Then Return "FD499-FD79G-V9D2W-F9WQ6-MD2VC"
            If OSFlag.ToLower.Trim = "serveressentialmanagement" Then Return "4F37J-4YTKY-6DFDJ-FDRFY-2HT34"
            If OSFlag.ToLower.Trim = "homebasice" Then Return "VTKM9-74GQY-K3W94-47DHV-FTXJY"
            If OSFlag.ToLower.Trim = "startere" Then Return "BRQCV-K7HGQ-CKXP6-2XP7K-F233B"
            If OSFlag.ToLower.Trim = "serversolutionspremiumcore" Then Return "4TMY4-8JG4B-VKY8X-6TVDH-J7XFV"
            If OSFlag.ToLower.Trim = "serverforsbsolutionsem" Then Return "JR4Y2-WC84X-PBRDJ-QTBTB-TQGGH"
            If OSFlag.ToLower.Trim = "serverenterpriseia64" Then Return "7YKJ4-CX8QP-Q23QY-7BYQM-H2893"
            If OSFlag.ToLower.Trim = "enterprise" Then Return "H7X92-3VPBB-Q799D-Y6JJ3-86WC6"
            If OSFlag.ToLower.Trim = "ultimate" Then Return "D4F6K-QK3RD-TMVMJ-BBMRX-3MBMV"
            If OSFlag.ToLower.Trim = "serverhpc" Then Return "Q7PRR-M2WBM-RJJ99-FG393-MGY3B"
            If OSFlag.ToLower.Trim = "homepremiume" Then Return "76BRM-9Q4K3-QDJ48-FH4F3-9WT2R"
            If OSFlag.ToLower.Trim = "serverhypercore" Then Return "Q8R8C-T2W6H-7MGPB-4CQ9R-KR36H"
            If OSFlag.ToLower.Trim = "serverembeddedsolution" Then Return "M2KD2-F2333-Q3TJ8-BQMHX-9PWX6"
            If OSFlag.ToLower.Trim = "serverwinfoundation" Then Return "36RXV-4Y4PJ-B7DWH-XY4VW-KQXDQ"
            If OSFlag.ToLower.Trim = "serverstandard" Then Return "HMG6P-C7VGP-47GJ9-TWBD4-2YYCD"
            If OSFlag.ToLower.Trim = "serversbsstandard" Then Return "YMFM8-J2RV2-66G78-XPQ7C-4RY3B"
            If OSFlag.ToLower.Trim = "homebasic" Then Return "YGFVB-QTFXQ-3H233-PTWTJ-YRYRV"
            If OSFlag.ToLower.Trim = "serveressentialadditionalsvc" Then Return "RCDPD-97Q7B-MRDC3-GTRYF-MCD6G"
            If OSFlag.ToLower.Trim = "homepremium" Then Return "RHPQ2-RMFJH-74XYM-BH4JX-XM76F"
            If OSFlag.ToLower.Trim = "homepremiumn" Then Return "D3PVQ-V7M4J-9Q9K3-GG4K3-F99JM"
            If OSFlag.ToLower.Trim = "serverdatacentercore" Then Return "7X29B-RDCR7-J6R29-K27FF-H9CR9"
            If OSFlag.ToLower.Trim = "serverweb" Then Return "YGTGP-9XH8D-8BVGY-BVK4V-3CPRF"
            If OSFlag.ToLower.Trim = "servermediumbusinesssecurity" Then Return "YQ3V7-79DM4-42PVW-BYRH8-69VXK"
            If OSFlag.ToLower.Trim = "serversbspremium" Then Return "BXQQP-Q6Q6D-TR7TR-3YXQW-VFHKM"
            If OSFlag.ToLower.Trim = "serverwebcore" Then Return "YGTGP-9XH8D-8BVGY-BVK4V-3CPRF"
            If OSFlag.ToLower.Trim = "serverembeddedsolutioncore" Then Return "M2KD2-F2333-Q3TJ8-BQMHX-9PWX6"
            If OSFlag.ToLower.Trim = "serverenterprise" Then Return "7P8GH-FV2FF-8FDCR-YK49D-D7P97"
            If OSFlag.ToLower.Trim = "professionaln" Then Return "BKFRB-RTCT3-9HW44-FX3X8-M48M6"
            If OSFlag.ToLower.Trim = "servermediumbusinessmessaging" Then Return "YVYC7-KVQ8G-XF6K4-9MG8M-QXFC2"
            If OSFlag.ToLower.Trim = "serversolutionem" Then Return "WF9T8-VT7D2-GD629-WTKGH-3WBJT"
            If OSFlag.ToLower.Trim = "serverenterprisecore" Then Return "7P8GH-FV2FF-8FDCR-YK49D-D7P97"
            If OSFlag.ToLower.Trim = "serveressentialmanagementsvc" Then Return "4HFV2-KB9P6-TQVJF-87D8X-2YYBF"
            If OSFlag.ToLower.Trim = "startern" Then Return "D4C3G-38HGY-HGQCV-QCWR8-97FFR"
            If OSFlag.ToLower.Trim = "serverdatacenter" Then Return "7X29B-RDCR7-J6R29-K27FF-H9CR9"
            If OSFlag.ToLower.Trim = "enterprisee" Then Return "H3V6Q-JKQJG-GKVK3-FDDRF-TCKVR"
            If OSFlag.ToLower.Trim = "serverwinsb" Then Return "JG43G-CMPHG-VPBC6-9TDQR-RRFJ4"
            If OSFlag.ToLower.Trim = "serverstandardcore" Then Return "HMG6P-C7VGP-47GJ9-TWBD4-2YYCD"
            If OSFlag.ToLower.Trim = "enterprisen" Then Return "BQ4TH-BWRRY-424Y9-7PQX2-B4WBD"
            If OSFlag.ToLower.Trim = "gvlkserverhpc" Then Return "TT8MH-CG224-D3D7Q-498W2-9QCTX"
            If OSFlag.ToLower.Trim = "gvlkserverwebcore" Then Return "6TPJF-RBVHG-WBW2R-86QPH-6RTM4"
            If OSFlag.ToLower.Trim = "gvlkserverstandard" Then Return "YC6KT-GKW9T-YTKYR-T4X34-R7VHC"
            If OSFlag.ToLower.Trim = "gvlkserverenterprise" Then Return "489J6-VHDMP-X63PK-3K798-CPX3Y"
            If OSFlag.ToLower.Trim = "gvlkprofessionale" Then Return "W82YF-2Q76Y-63HXB-FGJG9-GF7QX"
            If OSFlag.ToLower.Trim = "gvlkprofessionaln" Then Return "MRPKT-YTG23-K7D7T-X2JMM-QY7MG"
            If OSFlag.ToLower.Trim = "gvlkserverenterprisecore" Then Return "489J6-VHDMP-X63PK-3K798-CPX3Y"
            If OSFlag.ToLower.Trim = "gvlkserverdatacentercore" Then Return "74YFP-3QFB3-KQT8W-PMXWJ-7M648"
            If OSFlag.ToLower.Trim = "gvlkserverweb" Then Return "6TPJF-RBVHG-WBW2R-86QPH-6RTM4"
            If OSFlag.ToLower.Trim = "gvlkprofessional" Then Return "FJ82H-XT6CR-J8D7P-XQJJ2-GPDD4"
            If OSFlag.ToLower.Trim = "gvlkserverenterpriseia64" Then Return "GT63C-RJFQ3-4GMB6-BRFB9-CB83V"
            If OSFlag.ToLower.Trim = "gvlkenterprisee" Then Return "C29WB-22CC8-VJ326-GHFJW-H9DH4"
            If OSFlag.ToLower.Trim = "gvlkserverdatacenter" Then Return "74YFP-3QFB3-KQT8W-PMXWJ-7M648"
            If OSFlag.ToLower.Trim = "gvlkserverstandardcore" Then Return "YC6KT-GKW9T-YTKYR-T4X34-R7VHC"
            If OSFlag.ToLower.Trim = "gvlkenterprise" Then Return "33PXH-7Y6KF-2VJC9-XBBR8-HVTHH"
            If OSFlag.ToLower.Trim = "gvlkenterprisen" Then Return "YDRBP-3D83W-TY26F-D46B2-XCKRJ"
        Else
            ' Unchecked: if any box has non-blank text, the trimmed boxes are joined with dashes
            ' even when some are empty. For example, "ABCDE", "FG" and three blanks give
            ' "ABCDE-FG---".
            If Not (txt_General_Split1.Text.Trim = "" And txt_General_Split2.Text.Trim = "" And _
                txt_General_Split3.Text.Trim = "" And txt_General_Split4.Text.Trim = "" And _
                txt_General_Split5.Text.Trim = "") Then
                Return txt_General_Split1.Text.Trim & "-" & txt_General_Split2.Text.Trim & "-" & txt_General_Split3.Text.Trim & "-" & txt_General_Split4.Text.Trim & "-" & txt_General_Split5.Text.Trim
            End If
        End If
        ' Reached when the checkbox is set but OSFlag matches no entry, or when all five boxes are
        ' blank. In the first case, typed boxes are ignored.
        Return ""
    End Function

End Class
