Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the Un-Attended user-locale combo with the display names of ht_UserLocale; the combo
    ''' sorts them.
    ''' </summary>
    Private Sub LoadUserLocale()
        For Each de As DictionaryEntry In ht_UserLocale
            cbo_Regional_UserLocale.Items.Add(de.Key.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Fills the Un-Attended keyboard combo with the keyboard names of ht_KeyBoard.
    ''' </summary>
    Private Sub loadKeyBoard()
        For Each de As DictionaryEntry In ht_KeyBoard
            cbo_Regional_KeyboardLang.Items.Add(de.Key.ToString)
        Next
    End Sub
End Class
