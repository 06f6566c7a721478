' Declares, as Friend fields marked WithEvents, the panels, labels, inputs and buttons of a
' partial form class that derives from the framework Form. Because each field is WithEvents, a
' method in any part of the class can subscribe with a Handles clause naming the field, and
' assigning a new control to the field moves those subscriptions to the new instance. The
' declarations create no controls, so every field reads Nothing until it is assigned, and reaching
' a member through one before then throws a NullReferenceException.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Friend scope lets code anywhere in the same assembly, not only this class, read these
    ''' controls or assign replacements to them.
    ''' </summary>
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents ResultsPanel As RenlevoControls.PanelNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The declared type of each field fixes which members and events are reachable through it, so
    ''' a Handles clause can only name events that this declared type exposes.
    ''' </summary>
    Friend WithEvents MethodComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ColorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents XAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ShowOutliersCheckBox As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' This is the standard CheckedListBox, not one of the Renlevo controls, so it has only the
    ''' framework's members and events.
    ''' </summary>
    Friend WithEvents GroupsListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ShowMeanCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents BinCountSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents ShowBoxesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NormalizeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MainHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents SubHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SettingsPanel As RenlevoControls.PanelNC
    Friend WithEvents YAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents PaletteComboBox As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' ResetButton is declared as ButtonOrange rather than ButtonNC like the other buttons, so code
    ''' written against one of these button types cannot assume the other's members.
    ''' </summary>
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents AxisHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents StatusLabel2 As RenlevoControls.LabelNC
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents ShowJitterCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents DataPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowDensityCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents UseLogScaleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LinearRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents QuartileRadioButton As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' SectionHeadingLine is declared as HeadingLine, a different type from the HeadingUnderline
    ''' fields declared around it.
    ''' </summary>
    Friend WithEvents SectionHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents BottomPanel As RenlevoControls.PanelNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents HelpButton As RenlevoControls.ButtonNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' Renaming or removing a field here makes every Handles clause and reference that names it
    ''' fail to compile, in each part of the partial class.
    ''' </summary>
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC

#End Region

End Class
End Namespace
