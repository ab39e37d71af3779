' Edits registry hives loaded as subkeys of HKEY_LOCAL_MACHINE, named NormeBex, NormeBex01 and
' NormeBex02, from the tweak list views on this form. For each list row whose shown value differs
' from its Tag, the row name is looked up in ht_Explorer_View: "S_" keys give subkey names to
' delete or create, and "A_" keys give subkey names or full key/value specs to add. When
' image_is_64 is set, each change is repeated under wow6432node. The shared registrykey1 field
' holds the open key between steps, and each loop reports progress through pb_log_Commit,
' lbl_ISO_Percentage and lbl_ISO_Timing.
Imports Microsoft.Win32

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

#Region " Declaration "

#End Region

    ''' <summary>
    ''' Removes changed Control Panel entries, creates the changed Explorer shortcut entries, then
    ''' writes the Control Panel view values into both NormeBex01 and NormeBex02.
    ''' </summary>
    Private Sub Tweaks_Remove_ControlPane_Add_Explorer()

        'Control Panel Remove
        For Each fxItem As ListViewItem In lv_ControlPanel_Remove.Items
            Try
                ' A row counts as changed only when its edited text differs from the value kept in
                ' the Tag, after trimming both.
                If (fxItem.SubItems(1).Text.Trim <> fxItem.SubItems(1).Tag.ToString.Trim) Then
                    Try
                        ' CreateSubKey opens the NameSpace key, or creates it if it is missing, so
                        ' the delete below always has a parent key to work on.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace")
                        Try
                            ' An ArgumentException here means the named subkey does not exist. It
                            ' is ignored so that the wow6432node copy is still tried.
                            registrykey1.DeleteSubKeyTree(ht_Explorer_View("S_" & fxItem.SubItems(0).Text))
                        Catch ex2 As ArgumentException
                        End Try
                        If image_is_64 Then
                            registrykey1.Close()
                            registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace")
                            ' A missing subkey under wow6432node raises an ArgumentException that
                            ' is caught by the outer handler, so nothing else is left to skip.
                            registrykey1.DeleteSubKeyTree(ht_Explorer_View("S_" & fxItem.SubItems(0).Text))
                        End If
                    Catch ex1 As ArgumentException
                    Finally
                        If registrykey1 IsNot Nothing Then
                            registrykey1.Close()
                        End If
                    End Try
                End If
                ' Progress is increment/300 as a percent, rounded up and capped at 99. For
                ' example, 150 gives 50, and 299 gives ceiling(99.67)=100, which is capped to 99.
                Me.pb_log_Commit.Value = IIf(CInt(Math.Ceiling((increment / 300) * 100)) < 100, CInt(Math.Ceiling((increment / 300) * 100)), 99)
                lbl_ISO_Percentage.Text = Me.pb_log_Commit.Value.ToString & "%"
                ' For the first four minutes this shows 5 minus the whole minutes elapsed, so 2:10
                ' elapsed shows "3 Minutes". After that it shows 60 minus the seconds part only,
                ' so 4:20 shows "40 Seconds".
                If sw_ProgressBar.Elapsed.Minutes < 4 Then
                    lbl_ISO_Timing.Text = "Remaining Time " & (5 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                Else
                    lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                End If
            Catch ex As Exception
            End Try
        Next

        ' For changed shortcut rows the subkey is created rather than deleted. Errors are shown to
        ' the user instead of being swallowed.
        For Each fxItem As ListViewItem In lv_Explorer_Shortcuts.Items
            If (fxItem.SubItems(1).Text.Trim <> fxItem.SubItems(1).Tag.ToString.Trim) Then
                Try
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Explorer\mycomputer\NameSpace\" & ht_Explorer_View("S_" & fxItem.SubItems(0).Text))
                    ' Only the key's existence matters, so it is closed right away. The Finally
                    ' block may close it again, and closing a RegistryKey a second time has no
                    ' effect.
                    registrykey1.Close()
                    If image_is_64 Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Microsoft\Windows\CurrentVersion\Explorer\mycomputer\NameSpace\" & ht_Explorer_View("S_" & fxItem.SubItems(0).Text))
                        registrykey1.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    If registrykey1 IsNot Nothing Then
                        registrykey1.Close()
                    End If
                End Try
            End If
            Me.pb_log_Commit.Value = IIf(CInt(Math.Ceiling((increment / 300) * 100)) < 100, CInt(Math.Ceiling((increment / 300) * 100)), 99)
            lbl_ISO_Percentage.Text = Me.pb_log_Commit.Value.ToString & "%"
            If sw_ProgressBar.Elapsed.Minutes < 4 Then
                lbl_ISO_Timing.Text = "Remaining Time " & (5 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
            Else
                lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
            End If
        Next

        Try
            ' If no view is selected, SelectedItem.ToString throws and no view values are written.
            ' Small icon writes 1/1, Large icon 0/1, anything else 0/0, and both NormeBex01 and
            ' NormeBex02 get the same values.
            If cbo_ControlPanel_View.SelectedItem.ToString.Trim.Trim = "Small icon" Then
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 1, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 1, RegistryValueKind.DWord)
                registrykey1.Close()
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 1, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 1, RegistryValueKind.DWord)
                registrykey1.Close()
            ElseIf cbo_ControlPanel_View.SelectedItem.ToString.Trim = "Large icon" Then
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 0, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 1, RegistryValueKind.DWord)
                registrykey1.Close()
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 0, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 1, RegistryValueKind.DWord)
                registrykey1.Close()
            Else
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 0, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 0, RegistryValueKind.DWord)
                registrykey1.Close()
                registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel")
                registrykey1.SetValue("AllItemsIconView", 0, RegistryValueKind.DWord)
                registrykey1.SetValue("StartupPage", 0, RegistryValueKind.DWord)
                registrykey1.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds changed Control Panel entries. Each entry is either a single NameSpace subkey name or a
    ''' list of full keys with values.
    ''' </summary>
    Private Sub Tweaks_Add_ControlPane_Add_Explorer()

        'Control Panel Add
        For Each fxItem As ListViewItem In lv_ControlPanel_Add.Items
            If (fxItem.SubItems(1).Text.Trim <> fxItem.SubItems(1).Tag.ToString.Trim) Then
                Try
                    ' The bar is set straight to 100% once any row has changed.
                    Me.pb_log_Commit.Value = 100
                    lbl_ISO_Percentage.Text = Me.pb_log_Commit.Value.ToString & "%"
                    If sw_ProgressBar.Elapsed.Minutes < 4 Then
                        lbl_ISO_Timing.Text = "Remaining Time " & (5 - sw_ProgressBar.Elapsed.Minutes).ToString & " Minutes..."
                    Else
                        lbl_ISO_Timing.Text = "Remaining Time " & (60 - sw_ProgressBar.Elapsed.Seconds).ToString & " Seconds..."
                    End If
                    ' A jagged array describes whole keys. Each inner array holds the key path
                    ' first, followed by value specs such as "D_Flag=1", which gives the name
                    ' Flag, the data "1" and the kind DWord.
                    If TypeOf (ht_Explorer_View("A_" & fxItem.SubItems(0).Text)) Is String()() Then
                        Dim strArr As String()() = CType(ht_Explorer_View("A_" & fxItem.SubItems(0).Text), String()())
                        For i As Integer = 0 To strArr.Length - 1
                            For j As Integer = 0 To strArr(i).Length - 1
                                ' The check is case-insensitive. On a non-64-bit image, the first
                                ' element that names wow6432node ends the inner array, so the rest
                                ' of that key is skipped.
                                If image_is_64 Or Not strArr(i)(j).ToLower.Contains("wow6432node") Then
                                    If j = 0 Then
                                        ' Element 0 is the key path. The values that follow are
                                        ' written into this key.
                                        registrykey1 = Registry.LocalMachine.CreateSubKey(strArr(i)(0))
                                    ElseIf strArr(i)(j).Contains("@") Then
                                        ' A spec containing "@" writes the key's default value.
                                        ' Only the text between the first and second "=" is used
                                        ' as data.
                                        registrykey1.SetValue("", strArr(i)(j).Split("=")(1), regkeyType(strArr(i)(j)))
                                    Else
                                        ' The value name is the text between the first "_" and the
                                        ' second "_" of the part before "=".
                                        registrykey1.SetValue(strArr(i)(j).Split("=")(0).Split("_")(1), strArr(i)(j).Split("=")(1), regkeyType(strArr(i)(j)))
                                    End If
                                Else
                                    Exit For
                                End If
                            Next
                            ' Closes the key opened for this inner array, or the key from an
                            ' earlier one if element 0 was skipped.
                            registrykey1.Close()
                        Next
                    Else
                        ' A plain string value is a single subkey name to create under the Control
                        ' Panel NameSpace.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\" + ht_Explorer_View("A_" & fxItem.SubItems(0).Text))
                        registrykey1.Close()
                        If image_is_64 Then
                            registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\wow6432node\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace\" + ht_Explorer_View("A_" & fxItem.SubItems(0).Text))
                            registrykey1.Close()
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If registrykey1 IsNot Nothing Then
                        registrykey1.Close()
                    End If
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the leading type letter of a value spec to a RegistryValueKind. For example, "E_Path=x"
    ''' gives ExpandString.
    ''' </summary>
    Private Function regkeyType(ByVal strTemp As String) As RegistryValueKind
        Dim retVal As RegistryValueKind
        ' LSet pads or cuts the string to exactly one character. An empty spec therefore becomes a
        ' space and maps to Unknown.
        strTemp = LSet(strTemp, 1)
        If strTemp = "S" Then
            retVal = RegistryValueKind.String
        ElseIf strTemp = "E" Then
            retVal = RegistryValueKind.ExpandString
        ElseIf strTemp = "B" Then
            retVal = RegistryValueKind.Binary
        ElseIf strTemp = "D" Then
            retVal = RegistryValueKind.DWord
        ElseIf strTemp = "Q" Then
            retVal = RegistryValueKind.QWord
        ElseIf strTemp = "M" Then
            retVal = RegistryValueKind.MultiString
        Else
            retVal = RegistryValueKind.Unknown
        End If
        Return retVal
    End Function

End Class
