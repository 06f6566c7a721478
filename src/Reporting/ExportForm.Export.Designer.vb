Namespace Reporting
Partial Friend NotInheritable Class ExportForm
    Inherits Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents FirstComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SecondComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ThirdComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents FourthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents FifthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents SixthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderlinePanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents SeventhComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents DetailLabel As RenlevoControls.LabelNC
    Friend WithEvents IndexComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents IndexLabel As RenlevoControls.LabelNC
    Friend WithEvents CategoryComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
    Friend WithEvents InputTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents CounterLabel As RenlevoControls.LabelNC
    Friend WithEvents PrimaryRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondaryRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents TertiaryRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents QuaternaryRadioButton As RenlevoControls.RadioButtonNC
End Class
End Namespace
