' Runs a font-picker dialog with three list boxes (font, style, size), each paired with a text
' box, plus underline and strikeout check boxes and a sample label that previews the current
' choice. On its first load the form fills two per-font tables, lists the font names, and then
' restores earlier settings from a key=value file. Picking a font refills the style and size lists
' from the table. Each list writes its choice into its text box, and each text-box change looks
' the text up in its list and redraws the preview, so one selection ripples through all three
' pairs. OK and Cancel set the form's DialogResult.
Imports System.IO
Public Class NotePad_Font
    ''' <summary>
    ''' Display names for the short style codes stored in ht_NPF. Add_Fontstyle turns codes into
    ''' these names, and view_fontstyle matches the selected name against them again.
    ''' </summary>
    Private Const FONT_R As String = "Regular"
    Private Const FONT_I As String = "Italic"
    Private Const FONT_B As String = "Bold"
    Private Const FONT_BI As String = "Bold Italic"
    Private Const FONT_BL As String = "Black"
    Private Const FONT_BLO As String = "Black Oblique"
    Private Const FONT_O As String = "Oblique"
    Private Const FONT_BO As String = "Bold Oblique"
    Private Const FONT_M As String = "Medium"
    Private Const FONT_MI As String = "Medium Italic"
    Private Const FONT_IB As String = "Italic Bold"
    Private Const FONT_SB As String = "Semibold"
    Private Const FONT_LO As String = "Light Oblique"
    Private Const FONT_SBO As String = "Semibold Oblique"
    ''' <summary>
    ''' Keyed by font name. Each value is an Object array whose element 0 is the font's style-code
    ''' array and whose element 1 is either its own size list or Nothing, which means FONT_SIZE is
    ''' used.
    ''' </summary>
    Public ht_NPF As New Hashtable
    ''' <summary>
    ''' Keyed by the same font names as ht_NPF. Each value holds one three-integer array per entry
    ''' in that font's style-code list, so the counts agree: six for Arial and Segoe UI, two for
    ''' System, four for the rest.
    ''' </summary>
    Public ht_NPF_reg As New Hashtable
    ''' <summary>
    ''' Default size list for fonts whose ht_NPF entry has Nothing as its size list. The range
    ''' checks read its first and last items as the smallest and largest sizes, so it must stay in
    ''' ascending order.
    ''' </summary>
    Private FONT_SIZE() As String = {"8", "9", "10", "11", "12", "14", "16", "18", "22", "24", "26", "28", "36", "48", "72"}
    ''' <summary>
    ''' Works out a size from the text box when its number lies between the first and last size-list
    ''' items, and otherwise takes the selected list item. Non-numeric text makes CInt throw, and
    ''' the Catch then falls back to the list selection.
    ''' </summary>
    Private Sub NotePad_Font_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim font_size As Integer = 0
        Try
            If CInt(txt_Notepad_size.Text) >= CInt(lb_Notepad_size.Items.Item(0)) And CInt(txt_Notepad_size.Text) <= CInt(lb_Notepad_size.Items.Item(lb_Notepad_size.Items.Count - 1)) Then
                font_size = CInt(txt_Notepad_size.Text)
            Else
                font_size = CInt(lb_Notepad_size.SelectedItem)
            End If
        Catch ex As Exception
            font_size = CInt(lb_Notepad_size.SelectedItem)
        End Try

    End Sub
    ''' <summary>
    ''' True until the first Load has filled the tables. Hashtable.Add throws on a duplicate key, so
    ''' refilling them on a second Load of the same instance would fail.
    ''' </summary>
    Dim load1 As Boolean = True
    ''' <summary>
    ''' Filling the tables and the font list happens only once per instance, but saved settings are
    ''' re-read on every Load, so each showing starts from the stored values.
    ''' </summary>
    Private Sub NotePad_Font_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If load1 = True Then
            ' Each inner array is a triple of integers, and every font name here must also appear
            ' in ht_NPF.
            ht_NPF_reg.Add("Arial", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}, New Integer() {0, 34, 900}, New Integer() {255, 34, 900}})
            ht_NPF_reg.Add("Calibri", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Cambria", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Cambria Math", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Candara", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Comic Sans MS", New Object() {New Integer() {0, 66, 400}, New Integer() {255, 66, 400}, New Integer() {0, 66, 700}, New Integer() {255, 66, 700}})
            ht_NPF_reg.Add("Consolas", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Constantia", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Corbel", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Courier", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Courier New", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Fixedsys", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Franklin Gothic", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Gabriola", New Object() {New Integer() {0, 82, 400}, New Integer() {255, 82, 400}, New Integer() {0, 82, 700}, New Integer() {255, 82, 700}})
            ht_NPF_reg.Add("Georgia", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Impact", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Lucida Console", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Lucida Sans Unicode", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Microsoft Sans Serif", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Modern", New Object() {New Integer() {0, 50, 400}, New Integer() {255, 50, 400}, New Integer() {0, 50, 700}, New Integer() {255, 50, 700}})
            ht_NPF_reg.Add("MS Sans Serif", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("MS Serif", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Palatino Linotype", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Roman", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("script", New Object() {New Integer() {0, 66, 400}, New Integer() {255, 66, 400}, New Integer() {0, 66, 700}, New Integer() {255, 66, 700}})
            ht_NPF_reg.Add("Segoe Print", New Object() {New Integer() {0, 2, 400}, New Integer() {255, 2, 400}, New Integer() {0, 2, 700}, New Integer() {255, 2, 700}})
            ht_NPF_reg.Add("Segoe Script", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Segoe UI", New Object() {New Integer() {255, 34, 400}, New Integer() {0, 34, 600}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}, New Integer() {255, 34, 300}, New Integer() {255, 34, 600}})
            ht_NPF_reg.Add("Segoe UI Symbol", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Small Fonts", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Symbol", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("System", New Object() {New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Tahoma", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Terminal", New Object() {New Integer() {0, 49, 400}, New Integer() {255, 49, 400}, New Integer() {0, 49, 700}, New Integer() {255, 49, 700}})
            ht_NPF_reg.Add("Times New Roman", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Trebuchet MS", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Verdana", New Object() {New Integer() {0, 34, 400}, New Integer() {255, 34, 400}, New Integer() {0, 34, 700}, New Integer() {255, 34, 700}})
            ht_NPF_reg.Add("Webdings", New Object() {New Integer() {0, 18, 400}, New Integer() {255, 18, 400}, New Integer() {0, 18, 700}, New Integer() {255, 18, 700}})
            ht_NPF_reg.Add("Wingdings", New Object() {New Integer() {0, 2, 400}, New Integer() {255, 2, 400}, New Integer() {0, 2, 700}, New Integer() {255, 2, 700}})

            ' Style codes must be among those handled in Add_Fontstyle, or they are skipped
            ' silently. A size list given here replaces FONT_SIZE and must be ascending for the
            ' range checks.
            ht_NPF.Add("Arial", New Object() {New String() {"R", "I", "B", "BI", "BL", "BLO"}, Nothing})
            ht_NPF.Add("Calibri", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Cambria", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Cambria Math", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Candara", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Comic Sans MS", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Consolas", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Constantia", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Corbel", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ' Courier offers only three sizes, so for it a typed 11 is accepted (within 10 to 15)
            ' while 20 is rejected by the range check.
            ht_NPF.Add("Courier", New Object() {New String() {"R", "O", "B", "BO"}, New String() {"10", "12", "15"}})
            ht_NPF.Add("Courier New", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ' The numeric literal 9 is converted implicitly to the string "9" in this String
            ' array; the same happens for Symbol's 10.
            ht_NPF.Add("Fixedsys", New Object() {New String() {"R", "O", "B", "BO"}, New String() {9}})
            ht_NPF.Add("Franklin Gothic", New Object() {New String() {"M", "MI", "B", "IB"}, Nothing})
            ht_NPF.Add("Gabriola", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Georgia", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Impact", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Lucida Console", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Lucida Sans Unicode", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Microsoft Sans Serif", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Modern", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("MS Sans Serif", New Object() {New String() {"R", "O", "B", "BO"}, New String() {"8", "10", "12", "14", "18", "24"}})
            ht_NPF.Add("MS Serif", New Object() {New String() {"R", "O", "B", "BO"}, New String() {"6", "7", "8", "10", "12", "14", "18", "24"}})
            ht_NPF.Add("Palatino Linotype", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Roman", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("script", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Segoe Print", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Segoe Script", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ' Segoe UI has no "R" code, so Italic is listed first and becomes the default style
            ' whenever this font is picked.
            ht_NPF.Add("Segoe UI", New Object() {New String() {"I", "SB", "B", "BI", "LO", "SBO"}, Nothing})
            ht_NPF.Add("Segoe UI Symbol", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Small Fonts", New Object() {New String() {"R", "O", "B", "BO"}, New String() {"2", "3", "4", "5", "6", "7"}})
            ht_NPF.Add("Symbol", New Object() {New String() {"R", "O", "B", "BO"}, New String() {10}})
            ht_NPF.Add("System", New Object() {New String() {"B", "BO"}, Nothing})
            ht_NPF.Add("Tahoma", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Terminal", New Object() {New String() {"R", "O", "B", "BO"}, New String() {"5", "6", "9", "12", "14"}})
            ht_NPF.Add("Times New Roman", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Trebuchet MS", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Verdana", New Object() {New String() {"R", "I", "B", "BI"}, Nothing})
            ht_NPF.Add("Webdings", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ht_NPF.Add("Wingdings", New Object() {New String() {"R", "O", "B", "BO"}, Nothing})
            ' Hashtable enumeration order is unspecified, which is why the list is sorted once all
            ' names are added.
            Dim entry As DictionaryEntry
            Dim enumerator As IDictionaryEnumerator
            enumerator = ht_NPF.GetEnumerator
            Do While enumerator.MoveNext
                entry = enumerator.Current
                lb_Notepad_font.Items.Add(entry.Key)
            Loop
            ' Selecting a font raises SelectedIndexChanged, which fills the style and size lists;
            ' only after that can size "10" be selected from the refilled list.
            lb_Notepad_font.SelectedItem = "Lucida Console"
            lb_Notepad_size.SelectedItem = "10"
            lb_Notepad_font.Sorted = True
            load1 = False

        End If
        ' Restoring saved values runs after the defaults above, so any key found in the file
        ' overrides them.
        read_previousSett()
    End Sub

    ''' <summary>
    ''' Whenever the font changes, the style and size lists are rebuilt from ht_NPF, which resets
    ''' style and size to their first items. The font text box is then synced, and its TextChanged
    ''' handler redraws the preview.
    ''' </summary>
    Private Sub lb_Notepad_font_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Notepad_font.SelectedIndexChanged
        ' The list raises this event even when the selection is cleared; the count check avoids a
        ' lookup with no selected item.
        If lb_Notepad_font.SelectedIndices.Count > 0 Then
            Add_Fontstyle(ht_NPF(lb_Notepad_font.SelectedItem.ToString)(0))
            Add_FontSize(ht_NPF(lb_Notepad_font.SelectedItem.ToString)(1))
            txt_Notepad_font.Text = lb_Notepad_font.SelectedItem
        End If

    End Sub
    ''' <summary>
    ''' Clears and refills the style list in the order of the given codes, then selects the first
    ''' entry. That selection fires the style list's change event, which copies the name into the
    ''' style text box and redraws the preview.
    ''' </summary>
    Private Sub Add_Fontstyle(ByVal fstyle() As String)
        lb_Notepad_fontstyle.Items.Clear()
        For Each i As String In fstyle
            Select Case i
                Case "R"
                    lb_Notepad_fontstyle.Items.Add(FONT_R)
                Case "I"
                    lb_Notepad_fontstyle.Items.Add(FONT_I)
                Case "B"
                    lb_Notepad_fontstyle.Items.Add(FONT_B)
                Case "BI"
                    lb_Notepad_fontstyle.Items.Add(FONT_BI)
                Case "BL"
                    lb_Notepad_fontstyle.Items.Add(FONT_BL)
                Case "BLO"
                    lb_Notepad_fontstyle.Items.Add(FONT_BLO)
                Case "O"
                    lb_Notepad_fontstyle.Items.Add(FONT_O)
                Case "BO"
                    lb_Notepad_fontstyle.Items.Add(FONT_BO)
                Case "M"
                    lb_Notepad_fontstyle.Items.Add(FONT_M)
                Case "MI"
                    lb_Notepad_fontstyle.Items.Add(FONT_MI)
                Case "IB"
                    lb_Notepad_fontstyle.Items.Add(FONT_IB)
                Case "SB"
                    lb_Notepad_fontstyle.Items.Add(FONT_SB)
                Case "LO"
                    lb_Notepad_fontstyle.Items.Add(FONT_LO)
                Case "SBO"
                    lb_Notepad_fontstyle.Items.Add(FONT_SBO)
            End Select
        Next
        If lb_Notepad_fontstyle.Items.Count > 0 Then
            lb_Notepad_fontstyle.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' A Nothing argument means the font has no size list of its own. Selecting index 0 picks the
    ''' smallest size, for example "8" from FONT_SIZE, and pushes it into the size text box.
    ''' </summary>
    Private Sub Add_FontSize(ByVal fsize() As String)
        lb_Notepad_size.Items.Clear()
        If fsize IsNot Nothing Then
            lb_Notepad_size.Items.AddRange(fsize)
        Else
            lb_Notepad_size.Items.AddRange(FONT_SIZE)
        End If
        If lb_Notepad_size.Items.Count > 0 Then
            lb_Notepad_size.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Copying the selection into the text box raises its TextChanged, which routes through
    ''' searchkey to refresh the preview.
    ''' </summary>
    Private Sub lb_Notepad_fontstyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Notepad_fontstyle.SelectedIndexChanged
        txt_Notepad_fontstyle.Text = lb_Notepad_fontstyle.SelectedItem
    End Sub
    Private Sub lb_Notepad_size_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Notepad_size.SelectedIndexChanged
        txt_Notepad_size.Text = lb_Notepad_size.SelectedItem
    End Sub
    ''' <summary>
    ''' Typing a size re-selects a matching list entry if there is one. A size not in the list, such
    ''' as 13 from FONT_SIZE, still reaches the preview through the range check in view_fontstyle.
    ''' </summary>
    Private Sub txt_Notepad_size_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Notepad_size.TextChanged
        searchkey(Me.lb_Notepad_size, Me.txt_Notepad_size)
    End Sub
    Private Sub txt_Notepad_font_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Notepad_font.TextChanged
        searchkey(Me.lb_Notepad_font, Me.txt_Notepad_font)
    End Sub
    Private Sub txt_Notepad_fontstyle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Notepad_fontstyle.TextChanged
        searchkey(Me.lb_Notepad_fontstyle, Me.txt_Notepad_fontstyle)
    End Sub
    ''' <summary>
    ''' Keeps a list box in step with typing in its text box. An exact (case-insensitive) match
    ''' selects the item; otherwise the list only scrolls to the first prefix match and the
    ''' selection stays. In either case the preview is redrawn.
    ''' </summary>
    Private Sub searchkey(ByVal lb As ListBox, ByVal ss As TextBox)
        If lb.FindStringExact(ss.Text) <> -1 Then
            lb.SelectedIndex = lb.FindStringExact(ss.Text)
            ' Selecting the item can write the text box again through the list's change handler,
            ' so the caret is put back at the end of the text to let typing go on.
            ss.Select(ss.Text.Length, ss.Text.Length)
        Else
            lb.TopIndex = lb.FindString(ss.Text)
        End If
        view_fontstyle()
    End Sub
    ''' <summary>
    ''' Builds the sample label from the current font, style, size and check boxes, or shows a
    ''' fallback message when no preview can be made. A size of 0 is the signal for "no preview" all
    ''' through this method.
    ''' </summary>
    Private Sub view_fontstyle()
        Dim font_size As Integer = 0
        Try
            ' The typed size must lie between the first and last entries of the current size list.
            ' For FONT_SIZE that is 8 to 72, so 100 or "abc" yields 0 and the fallback text.
            If CInt(txt_Notepad_size.Text) >= CInt(lb_Notepad_size.Items.Item(0)) And CInt(txt_Notepad_size.Text) <= CInt(lb_Notepad_size.Items.Item(lb_Notepad_size.Items.Count - 1)) Then
                font_size = CInt(txt_Notepad_size.Text)
            Else
                font_size = 0
            End If
        Catch ex As Exception
            font_size = 0
        End Try

        ' FontStyle values are bit flags (Regular 0, Bold 1, Italic 2, Underline 4, Strikeout 8),
        ' so adding distinct flags combines them.
        Dim fSty As FontStyle = FontStyle.Regular ' selected font's style


        If Me.chk_Notepad_underline.Checked = True Then
            fSty = fSty + FontStyle.Underline
        End If

        If Me.chk_Notepad_Strikeout.Checked = True Then
            fSty = fSty + FontStyle.Strikeout
        End If
        ' Only the first four style names map onto FontStyle. Every other name forces size 0 and
        ' so the fallback text. If no style is selected, nothing matches and only the underline
        ' and strikeout flags stay set.
        Select Case Convert.ToString(lb_Notepad_fontstyle.SelectedItem)
            Case FONT_R
                fSty = fSty + FontStyle.Regular

            Case FONT_I
                fSty = fSty + FontStyle.Italic

            Case FONT_B
                fSty = fSty + FontStyle.Bold

            Case FONT_BI
                ' With underline checked and "Bold Italic" selected, fSty is 4 + 1 + 2 = 7.
                fSty = fSty + FontStyle.Bold + FontStyle.Italic

            Case FONT_BL
                font_size = 0
            Case FONT_BLO
                font_size = 0
            Case FONT_O
                font_size = 0
            Case FONT_BO
                font_size = 0
            Case FONT_M
                font_size = 0
            Case FONT_MI
                font_size = 0
            Case FONT_IB
                font_size = 0
            Case FONT_SB
                font_size = 0
            Case FONT_LO
                font_size = 0
            Case FONT_SBO
                font_size = 0
        End Select
        ' A preview needs a selected font, a selected style and a non-zero size. Missing any of
        ' them shows the fixed fallback label.
        If lb_Notepad_font.SelectedIndex <> -1 And lb_Notepad_fontstyle.SelectedIndex <> -1 And font_size <> 0 Then
            Me.lbl_notepad_Sampletext.Text = "AaBbYyZz"
            Me.lbl_notepad_Sampletext.Font = New Font(lb_Notepad_font.SelectedItem.ToString, font_size, fSty)
            ' Centres the label in Panel1, with x held at 0 when the label is wider than the
            ' panel. For example, a 300-wide panel and a 100-wide label give x = 100. The vertical
            ' position is not held at 0.
            Me.lbl_notepad_Sampletext.Location = New Point(IIf((Panel1.Width - Me.lbl_notepad_Sampletext.Width) / 2 > 0, (Panel1.Width - Me.lbl_notepad_Sampletext.Width) / 2, 0), (Panel1.Height - Me.lbl_notepad_Sampletext.Height) / 2)
        Else
            Me.lbl_notepad_Sampletext.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            Me.lbl_notepad_Sampletext.Text = "Preview Not Available"
        End If

    End Sub


    ''' <summary>
    ''' Setting DialogResult on a form shown modally closes it with that result.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Sets OK first and then works out a size with the same rule as FormClosing: the typed size
    ''' when it is within the list's first-to-last range, otherwise the selected list item.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim font_size As Integer = 0
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Try
            If CInt(txt_Notepad_size.Text) >= CInt(lb_Notepad_size.Items.Item(0)) And CInt(txt_Notepad_size.Text) <= CInt(lb_Notepad_size.Items.Item(lb_Notepad_size.Items.Count - 1)) Then
                font_size = CInt(txt_Notepad_size.Text)
            Else
                font_size = CInt(lb_Notepad_size.SelectedItem)
            End If
        Catch ex As Exception
            font_size = CInt(lb_Notepad_size.SelectedItem)
        End Try
    End Sub

    ''' <summary>
    ''' Both check boxes only change the flags, so the preview is simply rebuilt.
    ''' </summary>
    Private Sub chk_Notepad_Strikeout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Notepad_Strikeout.CheckedChanged
        view_fontstyle()
    End Sub


    Private Sub chk_Notepad_underline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Notepad_underline.CheckedChanged
        view_fontstyle()
    End Sub

    ''' <summary>
    ''' Chooses where saved settings come from, in this priority: the last-session preset when the
    ''' home form's check box is ticked, then the path in session's browse box if that file exists,
    ''' then a file under NormeBexHome.temp. With none of these, fixed defaults are applied. If the
    ''' chosen file does not exist, the controls keep their current values.
    ''' </summary>
    Private Sub read_previousSett()
        Dim varf As String = ""
        If NormeBexHome.chk_home_lastsession.Checked = True Then
            ' The path is StartupPath\Preset\Lastsession plus the number returned by
            ' Identify_Lastsession, followed by ".inf".
            varf = Application.StartupPath & "\Preset\Lastsession" & NormeBexHome.Identify_Lastsession().ToString & ".inf"
        ElseIf File.Exists(session.txt_browse.Text.Trim) Then
            varf = session.txt_browse.Text.Trim
        ElseIf File.Exists(NormeBexHome.temp & "RT_Mount\Windows\System32\RTSLCS.dll") Then
            varf = NormeBexHome.temp & "RT_Mount\Windows\System32\RTSLCS.dll"
        Else
            lb_Notepad_font.SelectedItem = "Lucida Console"
            lb_Notepad_fontstyle.SelectedIndex = 0
            lb_Notepad_size.SelectedItem = "10"
            chk_Notepad_Strikeout.Checked = False
            chk_Notepad_underline.Checked = False
        End If
        ' Lines are read as key=value pairs. Matching is case-insensitive and uses Contains, so a
        ' key may appear anywhere in a line. The value is the text between the first and second
        ' "=".
        If File.Exists(varf) Then
            Dim objReader As New StreamReader(varf)
            Dim strval As String
            Try
                ' Loop through the lines in the file and get variables.
                strval = objReader.ReadLine()

                ' An empty file leaves strval Nothing, so ToLower throws. The outer Catch swallows
                ' this, and Finally still closes the reader.
                Do
                    If strval.ToLower.Contains("fontname=") Then
                        ' Selecting the font rebuilds the style and size lists, so a fontname line
                        ' must come before the style and size lines, or their values are replaced
                        ' by the first list items.
                        lb_Notepad_font.SelectedItem = strval.Split("="c)(1)
                    ElseIf strval.ToLower.Contains("fontsytle=") Then

                        ' Only lines containing "fontsytle=", spelled this way, are read as the
                        ' style.
                        lb_Notepad_fontstyle.SelectedItem = strval.Split("="c)(1)
                    ElseIf strval.ToLower.Contains("fontsize=") Then
                        ' The size goes into the text box rather than the list, so a stored size
                        ' missing from the list still counts as long as it lies within the list's
                        ' range.
                        txt_Notepad_size.Text = strval.Split("="c)(1)
                    ElseIf strval.ToLower.Contains("isunderline=") Then
                        Try
                            ' Text such as "True" or "False" is converted to Boolean. Other text
                            ' throws, and the empty Catch leaves the check box as it was.
                            chk_Notepad_underline.Checked = strval.Split("="c)(1)
                        Catch ex As Exception

                        End Try
                    ElseIf strval.ToLower.Contains("isstrikeout=") Then
                        Try
                            chk_Notepad_Strikeout.Checked = strval.Split("="c)(1)
                        Catch ex As Exception

                        End Try
                    End If
                    ' Reading goes on until ReadLine returns Nothing at end of file, which the
                    ' Loop While test checks after each pass.
                    strval = objReader.ReadLine()
                Loop While Not strval Is Nothing
            Catch ex As Exception
            Finally
                ' Close the file
                objReader.Close()
            End Try


        End If
    End Sub
End Class
