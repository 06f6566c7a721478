Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SpreadUnStackDataFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private Components As System.ComponentModel.IContainer

    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents TitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents UnstackingOptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents ResultColumnsPanel As RenlevoControls.PanelNC
    Friend WithEvents FirstResultVarButton As RenlevoControls.ButtonNC
    Friend WithEvents FirstResultVarTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents FirstHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents FirstResultVarLabel As RenlevoControls.LabelNC
    Friend WithEvents TypePanel As RenlevoControls.PanelNC
    Friend WithEvents UnstackByColumnRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents UnstackByRowRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ResultExLabel As RenlevoControls.LabelNC
    Friend WithEvents SixthLabel As RenlevoControls.LabelNC
    Friend WithEvents FifthLabel As RenlevoControls.LabelNC
    Friend WithEvents EighthLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents UnstackColumnsButton As RenlevoControls.ButtonNC
    Friend WithEvents UnstackColumnsTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents UnstackColumnsLabel As RenlevoControls.LabelNC
    Friend WithEvents ColumnCountLabel As RenlevoControls.LabelNC
    Friend WithEvents ResultColumnsSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ThirdHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents GroupingHintLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirdLabel As RenlevoControls.LabelNC
    Friend WithEvents FourthLabel As RenlevoControls.LabelNC
    Friend WithEvents TwelfthLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirteenthLabel As RenlevoControls.LabelNC
    Friend WithEvents UnstackByGroupRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents GroupingColumnsButton As RenlevoControls.ButtonNC
    Friend WithEvents GroupingColumnsTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents FifteenthLabel As RenlevoControls.LabelNC
    Friend WithEvents NumberOfColumnsPanel As RenlevoControls.PanelNC
    Friend WithEvents GroupingColumnsPanel As RenlevoControls.PanelNC
    Friend WithEvents InputColumnsPanel As RenlevoControls.PanelNC
    Friend WithEvents SixteenthLabel As RenlevoControls.LabelNC
    Friend WithEvents SeventeenthLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelColumnsTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents LabelColumnsButton As RenlevoControls.ButtonNC
    Friend WithEvents DataOrderTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents EighteenthLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelColumnsPanel As RenlevoControls.PanelNC
    Friend WithEvents LabelOrderTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NineteenthLabel As RenlevoControls.LabelNC
    Friend WithEvents RenameColumnsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ExRowByRowPanel As RenlevoControls.PanelNC
    Friend WithEvents ExColByColPanel As RenlevoControls.PanelNC
    Friend WithEvents TwentiethLabel As RenlevoControls.LabelNC
    Friend WithEvents TwentyFirstLabel As RenlevoControls.LabelNC
    Friend WithEvents TwentySecondLabel As RenlevoControls.LabelNC
    Friend WithEvents TwentyThirdLabel As RenlevoControls.LabelNC
    Friend WithEvents ExByGroupPanel As RenlevoControls.PanelNC
    Friend WithEvents RemoveMissingValsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents WriteNotesCheckBox As RenlevoControls.CheckBoxNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonOrange

    Private IsInitialized As Boolean
    Friend IsDirty As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Components IsNot Nothing Then
                Components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents BackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents BlueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents TimestampLabel As RenlevoControls.LabelNC
    Friend WithEvents EmailTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents WarningLabel As RenlevoControls.LabelNC
    Friend WithEvents NameTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents ApplyButton2 As RenlevoControls.ButtonNC
    Friend WithEvents MainPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
    Friend WithEvents QuantitySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SummaryLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents SubtitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents HeaderUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents CountLabel As RenlevoControls.LabelNC
    Friend WithEvents DescriptionLabel As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents LegendLabel As RenlevoControls.LabelNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents TotalLabel As RenlevoControls.LabelNC
    Friend WithEvents DateLabel As RenlevoControls.LabelNC
    Friend WithEvents PathLabel As RenlevoControls.LabelNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents CloseButton2 As RenlevoControls.ButtonNC
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
End Class
End Namespace
