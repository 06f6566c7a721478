Imports RenlevoControls

Namespace ZENDEZO
Partial Class OptionsFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ActionButton As Button
    Friend WithEvents Label01 As LabelNC
    Friend WithEvents Panel01 As PanelNC
    Friend WithEvents RichTextBox01 As RichTextBox
    Friend WithEvents Panel02 As PanelNC
    Friend WithEvents PanelHeading01 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading02 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading03 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading04 As PanelHeadingUnderlineTop
    Friend WithEvents Label02 As LabelNC
    Friend WithEvents Label03 As LabelNC
    Friend WithEvents PanelHeading05 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading06 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading07 As PanelHeadingUnderlineTop
    Friend WithEvents CheckBox01 As CheckBoxNC
    Friend WithEvents TabPage01 As TabPage
    Friend WithEvents PanelHeading08 As PanelHeadingUnderlineTop
    Friend WithEvents Label04 As LabelNC
    Friend WithEvents Label05 As LabelNC
    Friend WithEvents Label06 As LabelNC
    Friend WithEvents Label07 As LabelNC
    Friend WithEvents Label08 As LabelNC
    Friend WithEvents Label09 As LabelNC
    Friend WithEvents Button01 As ButtonNC
    Friend WithEvents Button02 As ButtonNC
    Friend WithEvents TableLayout01 As TableLayoutPanel
    Friend WithEvents CheckBox02 As CheckBoxNC
    Friend WithEvents TabPage02 As TabPage
    Friend WithEvents PanelHeading09 As PanelHeadingUnderlineTop
    Friend WithEvents CheckBox03 As CheckBoxNC
    Friend WithEvents PanelHeading10 As PanelHeadingUnderlineTop
    Friend WithEvents SpinBox01 As SpinBoxNC
    Friend WithEvents Label10 As LabelNC
    Friend WithEvents CheckBox04 As CheckBoxNC
    Friend WithEvents CheckBox05 As CheckBoxNC
    Friend WithEvents Label11 As LabelNC
    Friend WithEvents Label12 As LabelNC
    Friend WithEvents SpinBox02 As SpinBoxNC
    Friend WithEvents Label13 As LabelNC
    Friend WithEvents SpinBox03 As SpinBoxNC
    Friend WithEvents Label14 As LabelNC
    Friend WithEvents SpinBox04 As SpinBoxNC
    Friend WithEvents Label15 As LabelNC
    Friend WithEvents SpinBox05 As SpinBoxNC
    Friend WithEvents Label16 As LabelNC
    Friend WithEvents PanelHeading11 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeading12 As PanelHeadingUnderlineTop
    Friend WithEvents Label17 As LabelNC
    Friend WithEvents SpinBox06 As SpinBoxNC
    Friend WithEvents PanelHeading13 As PanelHeadingUnderlineTop
    Friend WithEvents CheckBox06 As CheckBoxNC
    Friend WithEvents Button03 As ButtonNC
    Friend WithEvents Button04 As ButtonNC
End Class
End Namespace
