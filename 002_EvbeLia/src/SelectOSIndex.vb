Imports System.Resources
Public Class SelectOSIndex

    ''' <summary>
    ''' Each non-blank entry of s becomes a radio button named with its 1-based position in s, so
    ''' blank entries are skipped without shifting the other names.
    ''' </summary>
    Public Sub New(ByRef s As String())
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If NormeBexHome.rm IsNot Nothing Then
            GroupBox1.Text = NormeBexHome.rm.GetString("Select a image to configure")
            btn_OK.Text = NormeBexHome.rm.GetString("OK")
            btn_cancel.Text = NormeBexHome.rm.GetString("Cancel")
            Me.Text = NormeBexHome.rm.GetString("List of operating system")
            chk_SlipString.Text = NormeBexHome.rm.GetString("Slipstream Service Pack")
        End If

        ' Declaration
        Dim i As Integer = 0
        'Creating radio button
        ' Dynamically Allocate
        If s IsNot Nothing Then
            For i = 1 To s.Length
                If s(i - 1) IsNot Nothing Then
                    If Not s(i - 1).Trim = "" Then
                        ' Create new radio button
                        Dim rdobut As New RadioButton()
                        ' Fix the position of radio
                        rdobut.AutoSize = True
                        ' Rows are spaced 30 pixels apart by position, so the third entry sits at
                        ' y 90 and a blank entry leaves a gap.
                        rdobut.Location = New System.Drawing.Point(64, 30 * i)
                        ' Set the name dynamical
                        rdobut.Name = i.ToString
                        rdobut.TabIndex = 0
                        rdobut.UseVisualStyleBackColor = True
                        ' Only position 1 starts checked, so if s(0) is blank nothing is
                        ' preselected.
                        If i = 1 Then
                            rdobut.Checked = True
                        End If
                        ' Add the radio button to group Box
                        Me.GroupBox1.Controls.Add(rdobut)
                        ' Display the radio text
                        rdobut.Text = s(i - 1)
                    End If
                End If
            Next
        End If

        ' Set the ok and cancel button state
        btn_OK.Location = New System.Drawing.Point(211, 30 * (i + 1))
        ' After a full loop i is s.Length + 1, so with three entries the buttons sit at y 150. If
        ' s is Nothing, i stays 0 and they sit at y 30.
        btn_cancel.Location = New System.Drawing.Point(310, 30 * (i + 1))
        chk_SlipString.Location = New System.Drawing.Point(18, 30 * (i + 1) + 10)
        ' Inside the group box, these locations are relative to the box, which autosizes to fit
        ' them.
        Me.GroupBox1.Controls.Add(btn_OK)
        Me.GroupBox1.Controls.Add(btn_cancel)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' Only one radio in the box can be checked, so at most one selection is stored. OSno gets
        ' the position name, and OSName gets the shown text.
        For Each ctrl As Control In Me.GroupBox1.Controls
            ' Check if it is radio
            If TypeOf ctrl Is RadioButton Then
                ' Cast control type object to radio button
                Dim rd As RadioButton = CType(ctrl, RadioButton)
                ' Check if the radio is checked and display the radio text
                If rd.Checked Then
                    ' Get the selected os index
                    NormeBexHome.OSno = rd.Name
                    NormeBexHome.OSName = rd.Text
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Dispose()
                    Me.Close()
                End If
            End If
        Next
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Zero never matches a radio name, since names start at 1.
        NormeBexHome.OSno = 0
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
        Me.Close()
    End Sub

End Class
