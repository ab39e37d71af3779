Imports EvbeLia
Namespace Global.Holders
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PreviewPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ThumbnailPicture As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend SizeLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents PathLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents TagsLabel As System.Windows.Forms.Label
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents InfoGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents KindLabel As System.Windows.Forms.Label
    Friend WithEvents FormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AutoRotateCheck As System.Windows.Forms.CheckBox
    Friend WithEvents QualityLabel As System.Windows.Forms.Label
    Friend WithEvents QualityUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents WidthLabel As System.Windows.Forms.Label
    Friend WithEvents HeightLabel As System.Windows.Forms.Label
    Friend WithEvents ColorLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ShowHiddenCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReadOnlyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ArchiveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents SortLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents ViewLabel As System.Windows.Forms.Label
    Friend WithEvents ViewComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LoadProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button

End Class
End Namespace
