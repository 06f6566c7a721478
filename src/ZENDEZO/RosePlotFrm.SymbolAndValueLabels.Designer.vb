Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxNC1 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxNC2 As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
End Class
End Namespace
