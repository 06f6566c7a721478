Imports RenlevoControls

Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelNC92 As PanelNC
    Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_GLabelFontI As ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As CheckBoxNC
    Friend WithEvents HeadingUnderline54 As HeadingUnderline
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel5 As PanelNC
    Friend WithEvents Label179 As LabelNC
    Friend WithEvents Label180 As LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As SpinBoxNC
    Friend WithEvents DropDown_LegendUseSizeGrp As ComboBoxNC
    Friend WithEvents LabelNC41 As LabelNC
    Friend WithEvents HeadingUnderline39 As HeadingUnderline
    Friend WithEvents PanelNC113 As PanelNC
    Friend WithEvents DropDown_LegendDispSymGrp As ComboBoxNC
    Friend WithEvents LabelNC65 As LabelNC
    Friend WithEvents Panel2 As PanelNC
    Friend WithEvents LabelNC63 As LabelNC
    Friend WithEvents Label173 As LabelNC
    Friend WithEvents DropDown_GLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_GLabelFont As ButtonNC
    Friend WithEvents HeadingUnderline38 As HeadingUnderline
    Friend WithEvents Check_ConnectBetweenGroups As CheckBoxNC
    Friend WithEvents PanelNC122 As PanelNC
    Friend WithEvents Btn_ConnectGroupsLine As SplitButton
    Friend WithEvents Btn_ConnectBetweenGroupsLines As ButtonNC
    Friend WithEvents LabelNC4 As LabelNC
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents LabelNC5 As LabelNC
    Friend WithEvents PanelNC23 As PanelNC
    Friend WithEvents DropDown_LineShape As ComboBoxNC
    Friend WithEvents LabelNC7 As LabelNC
End Class
End Namespace
