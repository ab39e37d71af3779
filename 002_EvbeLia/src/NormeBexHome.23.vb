' Lets the user edit settings shown as two-column rows in several ListViews, using one floating
' ComboBox per list as an in-place editor. The load routines fill each list from a hashtable,
' putting a starting value in the second column and also in that subitem's Tag. A mouse-up on a
' row stores it in the shared field myServiceitem, moves the list's combo over the row's second
' cell, fills the combo with choices picked by the row's label, and focuses the combo. The combo's
' KeyUp and Validated handlers then write its text back into that row. The getXxxVal functions
' turn a cell's text into an integer code. lv_Desktop and lv_Desktop_Taskbar share cbo_Desktop.
Partial Public Class NormeBexHome
	Inherits System.Windows.Forms.Form

#Region "Explorer Visual Effects"
	''' <summary>
	''' Escape, Enter and Tab all commit here, so Escape does not cancel. The combo text is written
	''' into the second cell of myServiceitem, and focus goes back to that row. myServiceitem must
	''' already hold a row from a mouse-up handler, because it is used without a Nothing check.
	''' </summary>
	Private Sub cbo_Explorer_View_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Explorer_View.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			Me.myServiceitem.SubItems(1).Text = cbo_Explorer_View.Text 'Use for User Custom value
			cbo_Explorer_View.Visible = False
			Me.myServiceitem.Focused = True
		End If
	End Sub

	''' <summary>
	''' Validated runs when focus leaves the combo, so clicking elsewhere also commits the combo
	''' text into the current row and hides the editor.
	''' </summary>
	Private Sub cbo_Explorer_View_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Explorer_View.Validated
		Me.myServiceitem.SubItems(1).Text = cbo_Explorer_View.Text
		cbo_Explorer_View.Visible = False
	End Sub

	''' <summary>
	''' The comparison is case-insensitive, so "enable" or "ENABLE" gives 1. Any other text,
	''' including "Default" and "Disable", gives -1, and the value comes back through the String
	''' return type.
	''' </summary>
	Private Function getExplorerVal(ByVal str As String) As String
		If str.ToUpper = "ENABLE" Then
			Return 1
		Else
			Return -1
		End If
	End Function
#End Region

#Region "Visual Effects"
	''' <summary>
	''' Each key of ht_Explorer_VE becomes one row, in the hashtable's enumeration order rather than
	''' insertion order. Every row starts at "Default".
	''' </summary>
	Private Sub loadVisualEffects()
		Dim de As DictionaryEntry
		Dim myItem As ListViewItem
		Dim ide As IDictionaryEnumerator = ht_Explorer_VE.GetEnumerator
		While ide.MoveNext
			de = ide.Current
			' Each '&' in the key is doubled before display, so a key "A & B" is shown as "A && B"
			' in the row text.
			myItem = New ListViewItem(de.Key.ToString.Replace("&", "&&"))
			myItem.SubItems.Add("Default")
			' The Tag holds the starting value next to the editable Text, so both begin as
			' "Default".
			myItem.SubItems.Item(1).Tag = "Default"
			lv_VisualEffects.Items.Add(myItem)
		End While
	End Sub

	''' <summary>
	''' Keeps the combo over the current row's second cell while a column is resized. Subitem bounds
	''' are relative to the list, so the list's Left and Top are added to give coordinates in the
	''' list's container.
	''' </summary>
	Private Sub lv_VisualEffects_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_VisualEffects.ColumnWidthChanging
		If Not myServiceitem Is Nothing Then
			Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
			myRec.X += lv_VisualEffects.Left
			myRec.Y += lv_VisualEffects.Top
			cbo_VisualEffects.Bounds = myRec
		End If
	End Sub

	''' <summary>
	''' Capture changes when a click ends. If the pointer is then outside the list's client area,
	''' the editor is hidden without writing its text back.
	''' </summary>
	Private Sub lv_VisualEffects_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_VisualEffects.MouseCaptureChanged
		If lv_VisualEffects.ClientRectangle.Contains(lv_VisualEffects.PointToClient(Cursor.Position)) = False Then
			cbo_VisualEffects.Visible = False
		End If
	End Sub

	''' <summary>
	''' Escape on the list only hides the combo, while Escape inside the combo commits its text.
	''' </summary>
	Private Sub lv_VisualEffects_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_VisualEffects.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Then
			cbo_VisualEffects.Visible = False
		End If
	End Sub

	Private Sub lv_VisualEffects_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_VisualEffects.MouseUp
		' OwnerDraw is switched off while both columns are reset to 650 and 200 on every click,
		' then switched back on.
		lv_VisualEffects.OwnerDraw = False
		lv_VisualEffects.Columns(0).Width = 650
		lv_VisualEffects.Columns(1).Width = 200
		lv_VisualEffects.OwnerDraw = True

		' GetItemAt returns Nothing over empty space. In that case myServiceitem is cleared and
		' the combo is left as it was.
		myServiceitem = lv_VisualEffects.GetItemAt(e.X, e.Y)
		If Not myServiceitem Is Nothing Then
			' Rows for which isEnableList returns True get no editor, and any open combo is
			' hidden.
			If Not Me.isEnableList(myServiceitem) Then
				Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
				myRec.X += lv_VisualEffects.Left
				myRec.Y += lv_VisualEffects.Top
				cbo_VisualEffects.Bounds = myRec
				' Clearing first keeps the choices of a previously clicked row from carrying over
				' into this one.
				cbo_VisualEffects.Items.Clear()

				' These five effects can only be switched on, so they offer Default and Enable.
				If myServiceitem.SubItems(0).Text = "Slow Motion Windows Effects" Or _
						 myServiceitem.SubItems(0).Text = "Avalon effects" Or _
						 myServiceitem.SubItems(0).Text = "Transparent Glass" Or _
						 myServiceitem.SubItems(0).Text = "Thick Window frame" Or _
						  myServiceitem.SubItems(0).Text = "Windows Dreamscenes" Then
					cbo_VisualEffects.Items.AddRange(New Object() {"Default", "Enable"})
				ElseIf myServiceitem.SubItems(0).Text = "Aero snap" Or _
				myServiceitem.SubItems(0).Text = "Aero shake" Then
					cbo_VisualEffects.Items.AddRange(New Object() {"Default", "Disable"})
				Else
					cbo_VisualEffects.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
				End If
				' Preselecting the cell's current text makes a reopened row show the value already
				' chosen.
				cbo_VisualEffects.SelectedItem = myServiceitem.SubItems(1).Text.Trim
				cbo_VisualEffects.Visible = True
				cbo_VisualEffects.BringToFront()
				' BringToFront draws the combo over the list. Focus makes its KeyUp and Validated
				' handlers the ones that later commit the edit.
				cbo_VisualEffects.Focus()
			Else
				cbo_VisualEffects.Visible = False
			End If
		End If
	End Sub

	Private Sub cbo_VisualEffects_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_VisualEffects.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			Me.myServiceitem.SubItems(1).Text = cbo_VisualEffects.Text 'Use for User Custom value
			cbo_VisualEffects.Visible = False
			Me.myServiceitem.Focused = True
		End If
	End Sub

	Private Sub cbo_VisualEffects_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_VisualEffects.Validated
		Me.myServiceitem.SubItems(1).Text = cbo_VisualEffects.Text
		cbo_VisualEffects.Visible = False
	End Sub

	''' <summary>
	''' For example, "disable" gives 0, "Enable" gives 1, and "Default" or any unrecognised text
	''' gives -1.
	''' </summary>
	Private Function getVisualVal(ByVal str As String) As Integer
		If str.ToUpper = "ENABLE" Then
			Return 1
		ElseIf str.ToUpper = "DISABLE" Then
			Return 0
		Else
			Return -1
		End If
	End Function
#End Region

#Region "Internet Explorer"
	Private Sub loadInternetExplorer()
		Dim de As DictionaryEntry
		Dim myItem As ListViewItem
		Dim ide As IDictionaryEnumerator = ht_InternetExplorer.GetEnumerator
		While ide.MoveNext
			de = ide.Current
			myItem = New ListViewItem(de.Key.ToString.Replace("&", "&&"))
			If "Default Search Page" = de.Key.ToString.Trim Then
				myItem.SubItems.Add("www.bing.com")
				myItem.SubItems.Item(1).Tag = "www.bing.com"
			Else
				myItem.SubItems.Add("Default")
				myItem.SubItems.Item(1).Tag = "Default"
			End If
			lv_InternetExplorer.Items.Add(myItem)
		End While
	End Sub

	''' <summary>
	''' Uses the same re-alignment as the visual-effects list, without the width clamp that the
	''' desktop list applies.
	''' </summary>
	Private Sub lv_InternetExplorer_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_InternetExplorer.ColumnWidthChanging
		If Not myServiceitem Is Nothing Then
			Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
			myRec.X += lv_InternetExplorer.Left
			myRec.Y += lv_InternetExplorer.Top
			cbo_InternetExplorer.Bounds = myRec
		End If
	End Sub

	''' <summary>
	''' Hides the Internet Explorer editor once a click ends outside this list.
	''' </summary>
	Private Sub lv_InternetExplorer_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_InternetExplorer.MouseCaptureChanged
		If lv_InternetExplorer.ClientRectangle.Contains(lv_InternetExplorer.PointToClient(Cursor.Position)) = False Then
			cbo_InternetExplorer.Visible = False
		End If
	End Sub

	Private Sub cbo_InternetExplorer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_InternetExplorer.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			Me.myServiceitem.SubItems(1).Text = cbo_InternetExplorer.Text
			cbo_InternetExplorer.Visible = False
			Me.myServiceitem.Focused = True
		End If
	End Sub

	Private Sub cbo_InternetExplorer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_InternetExplorer.SelectedIndexChanged
		If cbo_InternetExplorer.SelectedItem = "Custom..." Then
			favorite = InputBox("Enter your Favorite web page", Me.ProductName, IIf(Not favorite Is Nothing, favorite, "www."))
		End If
	End Sub

	Private Sub cbo_InternetExplorer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_InternetExplorer.Validated
		Me.myServiceitem.SubItems(1).Text = cbo_InternetExplorer.Text
		cbo_InternetExplorer.Visible = False
	End Sub

	Private Sub lv_InternetExplorer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_InternetExplorer.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			' Unlike the other lists, keys pressed on this list itself also commit the combo text
			' into the current row while the combo is shown.
			If cbo_InternetExplorer.Visible AndAlso Not Me.myServiceitem Is Nothing Then
				Me.myServiceitem.SubItems(1).Text = cbo_InternetExplorer.Text
			End If
			cbo_InternetExplorer.Visible = False
			' The list can get these keys before any row has been clicked, when myServiceitem is
			' still Nothing. The checks avoid dereferencing it in that case.
			If Not Me.myServiceitem Is Nothing Then
				Me.myServiceitem.Focused = True
			End If
		End If
	End Sub

	Private Sub lv_InternetExplorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_InternetExplorer.MouseUp
		' Column widths are forced back to 650 and 200 with owner drawing paused, as in the other
		' lists.
		lv_InternetExplorer.OwnerDraw = False
		lv_InternetExplorer.Columns(0).Width = 650
		lv_InternetExplorer.Columns(1).Width = 200
		lv_InternetExplorer.OwnerDraw = True

		myServiceitem = lv_InternetExplorer.GetItemAt(e.X, e.Y)
		If Not myServiceitem Is Nothing Then
			If Not Me.isEnableList(myServiceitem) Then
				Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
				myRec.X += lv_InternetExplorer.Left
				myRec.Y += lv_InternetExplorer.Top
				cbo_InternetExplorer.Bounds = myRec
				cbo_InternetExplorer.Items.Clear()

				' Labels are trimmed before comparison, so leading or trailing spaces in a key
				' still match.
				If myServiceitem.SubItems(0).Text.Trim = "Set Maximum downloads to 20" Then
					cbo_InternetExplorer.Items.AddRange(New Object() {"Default", "Enable"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Default Search Page" Then
					cbo_InternetExplorer.Items.AddRange(New Object() {"www.bing.com", "www.google.com", "www.yahoo.com"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Default Start Page" Then
					' "Custom..." here triggers the InputBox in the SelectedIndexChanged handler.
					cbo_InternetExplorer.Items.AddRange(New Object() {"Default", "Custom..."})
				Else
					cbo_InternetExplorer.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
				End If
				cbo_InternetExplorer.SelectedItem = myServiceitem.SubItems(1).Text.Trim
				cbo_InternetExplorer.Visible = True
				cbo_InternetExplorer.BringToFront()
				cbo_InternetExplorer.Focus()
			Else
				cbo_InternetExplorer.Visible = False
			End If
		End If
	End Sub

	''' <summary>
	''' Uses the same mapping as getVisualVal: "Enable" gives 1, "Disable" gives 0, and anything
	''' else gives -1, in any letter case.
	''' </summary>
	Private Function getInternetExVal(ByVal str As String) As Integer
		If str.ToUpper = "ENABLE" Then
			Return 1
		ElseIf str.ToUpper = "DISABLE" Then
			Return 0
		Else
			Return -1
		End If
	End Function
#End Region

#Region "Desktop & Taskbar"
	''' <summary>
	''' Splits ht_Desktop between two lists. Keys starting with "T_" go to the taskbar list with the
	''' prefix removed, and all others go to the desktop list. For example, "T_Task bar location"
	''' becomes the row "Task bar location" starting at "Bottom".
	''' </summary>
	Private Sub loadDesktop()
		Dim de As DictionaryEntry
		Dim myItem As ListViewItem
		Dim myItemTaskBar As ListViewItem
		Dim ide As IDictionaryEnumerator = ht_Desktop.GetEnumerator
		While ide.MoveNext
			de = ide.Current
			' Substring(0, 2) needs every key to be at least two characters long. A shorter key
			' raises ArgumentOutOfRangeException and stops the load.
			If de.Key.ToString.Substring(0, 2) <> "T_" Then
				myItem = New ListViewItem(de.Key.ToString.Replace("&", "&&"))
				myItem.SubItems.Add("Default")
				myItem.SubItems.Item(1).Tag = "Default"
				lv_Desktop.Items.Add(myItem)
			Else
				myItemTaskBar = New ListViewItem(de.Key.ToString.Substring(2).Replace("&", "&&"))
				If "Task bar location" = de.Key.ToString.Substring(2).Trim Then
					myItemTaskBar.SubItems.Add("Bottom")
					myItemTaskBar.SubItems.Item(1).Tag = "Bottom"
				ElseIf "Taskbar buttons" = de.Key.ToString.Substring(2).Trim Then
					' "Taskbar buttons" starts at the first of its three combine modes instead of
					' "Default".
					myItemTaskBar.SubItems.Add("Always combine and hide labels")
					myItemTaskBar.SubItems.Item(1).Tag = "Always combine and hide labels"
				Else
					myItemTaskBar.SubItems.Add("Default")
					myItemTaskBar.SubItems.Item(1).Tag = "Default"
				End If
				lv_Desktop_Taskbar.Items.Add(myItemTaskBar)
			End If
		End While
	End Sub

	''' <summary>
	''' Besides the usual offset, the combo is narrowed so it stays inside the list.
	''' </summary>
	Private Sub lv_Desktop_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_Desktop.ColumnWidthChanging
		If Not myServiceitem Is Nothing Then
			Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
			myRec.X += lv_Desktop.Left
			myRec.Y += lv_Desktop.Top
			' Example: list width 800, first column 650, cell 200 gives 200 + 650 + 15 = 865,
			' which exceeds 800, so the width becomes 800 - 650 - 20 = 130.
			If myRec.Width + lv_Desktop.Columns(0).Width + 15 > lv_Desktop.Width Then
				myRec.Width = lv_Desktop.Width - lv_Desktop.Columns(0).Width - 20
			End If
			cbo_Desktop.Bounds = myRec
		End If
	End Sub

	Private Sub lv_Desktop_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Desktop.MouseCaptureChanged
		If lv_Desktop.ClientRectangle.Contains(lv_Desktop.PointToClient(Cursor.Position)) = False Then
			cbo_Desktop.Visible = False
		End If
	End Sub

	''' <summary>
	''' This single handler commits edits for both desktop lists, since lv_Desktop_Taskbar also uses
	''' cbo_Desktop.
	''' </summary>
	Private Sub cbo_Desktop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_Desktop.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			Me.myServiceitem.SubItems(1).Text = cbo_Desktop.Text
			cbo_Desktop.Visible = False
			Me.myServiceitem.Focused = True
		End If
	End Sub

	Private Sub cbo_Desktop_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Desktop.Validated
		Me.myServiceitem.SubItems(1).Text = cbo_Desktop.Text
		cbo_Desktop.Visible = False
	End Sub

	''' <summary>
	''' Escape on the list hides the shared desktop combo without committing its text.
	''' </summary>
	Private Sub lv_Desktop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Desktop.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Then
			cbo_Desktop.Visible = False
		End If
	End Sub

	Private Sub lv_Desktop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Desktop.MouseUp
		lv_Desktop.OwnerDraw = False
		lv_Desktop.Columns(0).Width = 650
		lv_Desktop.Columns(1).Width = 200
		lv_Desktop.OwnerDraw = True

		myServiceitem = lv_Desktop.GetItemAt(e.X, e.Y)
		If Not myServiceitem Is Nothing Then
			If Not Me.isEnableList(myServiceitem) Then
				Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
				myRec.X += lv_Desktop.Left
				myRec.Y += lv_Desktop.Top
				' Here the items are cleared before the bounds are set, the reverse of the other
				' lists, and the result is the same.
				cbo_Desktop.Items.Clear()
				cbo_Desktop.Bounds = myRec
				' Only "Personalization" offers all three states. Each branch below offers the
				' fixed set for one label.
				If myServiceitem.SubItems(0).Text.Trim = "Personalization" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Allow change desktop background" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Disable"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Application TimeOut" Or myServiceitem.SubItems(0).Text.Trim() = "Lowlevel Hooks TimeOut" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "1000", "2000", "3000"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Menu Show Delay" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "6", "8", "20", "40"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Wait to Kill Application TimeOut" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "2000", "3000", "4000", "5000"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Screensaver TimeOut" Then
					' Screensaver choices are display labels, not numbers, so any later conversion
					' must parse them as text.
					cbo_Desktop.Items.AddRange(New Object() {"Default", "1 Minute", "5 Minutes", "10 Minutes", "15 Minutes", "20 Minutes"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Tool tips" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Disable"})
				Else
					' Every desktop row not named above offers only Default and Enable.
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Enable"})
				End If
				cbo_Desktop.SelectedItem = myServiceitem.SubItems(1).Text.Trim
				cbo_Desktop.Visible = True
				cbo_Desktop.BringToFront()
				cbo_Desktop.Focus()
			Else
				cbo_Desktop.Visible = False
			End If
		End If
	End Sub
#End Region

#Region "Taskbar"
	''' <summary>
	''' The taskbar list has no combo of its own. Its Escape and capture handlers hide cbo_Desktop,
	''' and committing goes through cbo_Desktop's handlers into whichever row myServiceitem holds.
	''' </summary>
	Private Sub lv_Desktop_Taskbar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_Desktop_Taskbar.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Then
			cbo_Desktop.Visible = False
		End If
	End Sub

	Private Sub lv_Desktop_Taskbar_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_Desktop_Taskbar.MouseCaptureChanged
		If lv_Desktop_Taskbar.ClientRectangle.Contains(lv_Desktop_Taskbar.PointToClient(Cursor.Position)) = False Then
			cbo_Desktop.Visible = False
		End If
	End Sub

	''' <summary>
	''' Follows the same steps as the desktop mouse-up handler, but fills cbo_Desktop with the
	''' taskbar choices.
	''' </summary>
	Private Sub lv_Desktop_Taskbar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_Desktop_Taskbar.MouseUp
		lv_Desktop_Taskbar.OwnerDraw = False
		lv_Desktop_Taskbar.Columns(0).Width = 650
		lv_Desktop_Taskbar.Columns(1).Width = 200
		lv_Desktop_Taskbar.OwnerDraw = True

		myServiceitem = lv_Desktop_Taskbar.GetItemAt(e.X, e.Y)
		If Not myServiceitem Is Nothing Then
			If Not Me.isEnableList(myServiceitem) Then
				Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
				myRec.X += lv_Desktop_Taskbar.Left
				myRec.Y += lv_Desktop_Taskbar.Top
				cbo_Desktop.Bounds = myRec
				cbo_Desktop.Items.Clear()

				' The location offers four sides and no "Default", which matches the "Bottom"
				' starting value from loadDesktop.
				If myServiceitem.SubItems(0).Text.Trim = "Task bar location" Then
					cbo_Desktop.Items.AddRange(New Object() {"Bottom", "Top", "Left", "Right"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Taskbar buttons" Then
					cbo_Desktop.Items.AddRange(New Object() {"Always combine and hide labels", _
															 "Combine when task bar is full", _
															 "Never combine"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Start menu power button action" Then
					' The power button action lists six actions after "Default".
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Switch user", "Log off", "Lock", "Restart", "Sleep", "Shut down"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Show run on start menu" Or _
				myServiceitem.SubItems(0).Text.Trim = "Use small icons" Or _
				myServiceitem.SubItems(0).Text.Trim = "Show start menu Administrative tools" Then
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Enable"})
				ElseIf myServiceitem.SubItems(0).Text.Trim = "Lock the taskbar" Then
					' "Lock the taskbar" uses "Unlock" rather than Enable or Disable as its
					' non-default choice.
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Unlock"})
				Else
					' Every taskbar row not named above offers only Default and Disable.
					cbo_Desktop.Items.AddRange(New Object() {"Default", "Disable"})
				End If
				cbo_Desktop.SelectedItem = myServiceitem.SubItems(1).Text.Trim
				cbo_Desktop.Visible = True
				cbo_Desktop.BringToFront()
				cbo_Desktop.Focus()
			Else
				cbo_Desktop.Visible = False
			End If
		End If
	End Sub
#End Region

#Region "Media Center"
	''' <summary>
	''' Unlike the other loaders, rows here are labelled from the hashtable's Value, not its Key.
	''' Every row starts at "Default".
	''' </summary>
	Private Sub loadMedia()
		Dim de As DictionaryEntry
		Dim myItem As ListViewItem
		Dim ide As IDictionaryEnumerator = ht_MediaCenter.GetEnumerator
		While ide.MoveNext
			de = ide.Current
			myItem = New ListViewItem(de.Value.ToString.Replace("&", "&&"))
			myItem.SubItems.Add("Default")
			myItem.SubItems.Item(1).Tag = "Default"
			lv_MediaCenter.Items.Add(myItem)
		End While
	End Sub

	Private Sub lv_MediaCenter_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lv_MediaCenter.ColumnWidthChanging
		If Not myServiceitem Is Nothing Then
			Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
			myRec.X += lv_MediaCenter.Left
			myRec.Y += lv_MediaCenter.Top
			cbo_MediaCenter.Bounds = myRec
		End If
	End Sub

	Private Sub lv_MediaCenter_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_MediaCenter.MouseCaptureChanged
		If lv_MediaCenter.ClientRectangle.Contains(lv_MediaCenter.PointToClient(Cursor.Position)) = False Then
			cbo_MediaCenter.Visible = False
		End If
	End Sub

	Private Sub cbo_MediaCenter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo_MediaCenter.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Tab Then
			Me.myServiceitem.SubItems(1).Text = cbo_MediaCenter.Text
			cbo_MediaCenter.Visible = False
			Me.myServiceitem.Focused = True
		End If
	End Sub

	Private Sub cbo_MediaCenter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_MediaCenter.Validated
		Me.myServiceitem.SubItems(1).Text = cbo_MediaCenter.Text
		cbo_MediaCenter.Visible = False
	End Sub

	Private Sub lv_MediaCenter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_MediaCenter.KeyUp
		If e.KeyCode = Windows.Forms.Keys.Escape Then
			cbo_MediaCenter.Visible = False
		End If
	End Sub

	''' <summary>
	''' The Media Center list uses 750 and 100 for its column widths, not 650 and 200.
	''' </summary>
	Private Sub lv_MediaCenter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv_MediaCenter.MouseUp
		lv_MediaCenter.OwnerDraw = False
		lv_MediaCenter.Columns(0).Width = 750
		lv_MediaCenter.Columns(1).Width = 100
		lv_MediaCenter.OwnerDraw = True

		myServiceitem = lv_MediaCenter.GetItemAt(e.X, e.Y)
		If Not myServiceitem Is Nothing Then
			If Not Me.isEnableList(myServiceitem) Then
				Dim myRec As Rectangle = myServiceitem.SubItems(1).Bounds
				myRec.X += lv_MediaCenter.Left
				myRec.Y += lv_MediaCenter.Top
				cbo_MediaCenter.Bounds = myRec
				cbo_MediaCenter.Items.Clear()

				' Only "Optimize Display for" has display-type choices. All other media rows offer
				' Default, Enable and Disable.
				If myServiceitem.SubItems(0).Text.Trim = "Optimize Display for" Then
					cbo_MediaCenter.Items.AddRange(New Object() {"Default", "Computer Monitor", "LCD", "Traditional TV"})
				Else
					cbo_MediaCenter.Items.AddRange(New Object() {"Default", "Enable", "Disable"})
				End If
				cbo_MediaCenter.SelectedItem = myServiceitem.SubItems(1).Text.Trim
				cbo_MediaCenter.Visible = True
				cbo_MediaCenter.BringToFront()
				cbo_MediaCenter.Focus()
			Else
				cbo_MediaCenter.Visible = False
			End If
		End If
	End Sub
#End Region

End Class
