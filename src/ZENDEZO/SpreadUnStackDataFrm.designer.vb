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
End Class
End Namespace
