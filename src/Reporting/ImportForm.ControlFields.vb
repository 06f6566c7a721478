' Declares the import form's controls as fields of one partial form class, so every part of the
' class shares the same control references. Each field is Friend and WithEvents. Other code in the
' same assembly can reach the controls, and methods elsewhere in the class can bind to their
' events through Handles clauses.
Namespace Reporting
    Partial Friend NotInheritable Class ImportForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Each field holds Nothing until a control object is assigned to it. Because the fields
        ''' are WithEvents, assigning a new control moves any Handles-bound handlers from the old
        ''' object to the new one, and assigning Nothing unhooks them.
        ''' </summary>
        Friend WithEvents ChoiceList As RenlevoControls.ListBoxNC
        Friend WithEvents TitleLabel As RenlevoControls.LabelNC
        Friend WithEvents NameTextBox As RenlevoControls.TextBoxNC
        Friend WithEvents OptionOne As RenlevoControls.RadioButtonNC
        Friend WithEvents OptionTwo As RenlevoControls.RadioButtonNC
        Friend WithEvents OptionThree As RenlevoControls.RadioButtonNC
        Friend WithEvents OptionFour As RenlevoControls.RadioButtonNC
        Friend WithEvents OptionFive As RenlevoControls.RadioButtonNC
        Friend WithEvents OptionSix As RenlevoControls.RadioButtonNC
        Friend WithEvents ValueTextBox As RenlevoControls.TextBoxNC
        Friend WithEvents StatusLabel As RenlevoControls.LabelNC
        Friend WithEvents HintLabel As RenlevoControls.LabelNC
        Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
        Friend WithEvents FooterLabel As RenlevoControls.LabelNC
        Friend WithEvents SaveButton As RenlevoControls.ButtonNC
        ''' <summary>
        ''' NotesEditor and LogoPicture use the standard Windows Forms types rather than
        ''' RenlevoControls ones, so only the base library's members and events apply to them.
        ''' </summary>
        Friend WithEvents NotesEditor As System.Windows.Forms.RichTextBox
        Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
        Friend WithEvents BackPanel As RenlevoControls.PanelFormBack
        Friend WithEvents CancelButton As RenlevoControls.ButtonNC
        Friend WithEvents ResetButton As RenlevoControls.ButtonNC
        Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
        Friend WithEvents CloseButton As RenlevoControls.ButtonNC
        Friend WithEvents ContentPanel As RenlevoControls.PanelNC
        Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
        Friend WithEvents HeaderPanel As RenlevoControls.PanelLabelTop
        Friend WithEvents MainPanel As RenlevoControls.PanelNC
        Friend WithEvents SidePanel As RenlevoControls.PanelNC
        Friend WithEvents AccentBorderPanel As RenlevoControls.PanelBlueBorder
        Friend WithEvents HeadingUnderlinePanel As RenlevoControls.PanelHeadingUnderlineTop
        Friend WithEvents FooterPanel As RenlevoControls.PanelNC
        Friend WithEvents SubHeadingUnderlinePanel As RenlevoControls.PanelHeadingUnderlineTop
        Friend WithEvents DescriptionLabel As RenlevoControls.LabelNC
        Friend WithEvents DetailLabel As RenlevoControls.LabelNC
        Friend WithEvents ModeComboBox As RenlevoControls.ComboBoxNC
        Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC
        Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
        Friend WithEvents ChoiceRadioButton As RenlevoControls.RadioButtonNC
        Friend WithEvents VersionLabel As RenlevoControls.LabelNC
    End Class
End Namespace
