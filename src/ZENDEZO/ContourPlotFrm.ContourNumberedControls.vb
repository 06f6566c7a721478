' Declares the fields that hold this form's contour controls: labels, buttons, a split button, a
' text box, check boxes, spin boxes, combo boxes, panels, tab pages and heading underlines. The
' fields are only declared and never assigned here, so each stays Nothing until the class assigns
' it. Any access or handler that runs before then sees Nothing.
#Region "Imports"
Imports RenlevoControls

Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring these fields WithEvents lets any Handles clause bind to them by name, so renaming
    ''' one breaks every clause that uses the old name. Assigning a new control to a field moves
    ''' those handlers onto it and detaches them from the old one. A control created without going
    ''' through its field gets no Handles-bound handlers.
    ''' </summary>
    Friend WithEvents ContourLabel01 As LabelNC
    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace these controls, not just
    ''' this form, and replacing one through its field also moves its Handles-bound handlers.
    ''' </summary>
    Friend WithEvents ContourLabel02 As LabelNC
    Friend WithEvents ContourLabel03 As LabelNC
    Friend WithEvents ContourSplitButton01 As SplitButton
    Friend WithEvents ContourHeadingUnderline01 As HeadingUnderline
    Friend WithEvents ContourTextBox01 As TextBoxNC
    Friend WithEvents ContourButton01 As ButtonNC
    Friend WithEvents ContourButton02 As ButtonNC
    ''' <summary>
    ''' Numeric suffixes restart for each control type, so ContourTabPage01 and ContourPanel01 share
    ''' only a number and say nothing about which panel sits on which tab.
    ''' </summary>
    Friend WithEvents ContourTabPage01 As TabPage
    Friend WithEvents ContourPanel01 As PanelNC
    Friend WithEvents ContourHeadingUnderline02 As HeadingUnderline
    Friend WithEvents ContourButton03 As ButtonNC
    Friend WithEvents ContourCheckBox01 As CheckBoxNC
    Friend WithEvents ContourCheckBox02 As CheckBoxNC
    Friend WithEvents ContourCheckBox03 As CheckBoxNC
    Friend WithEvents ContourPanel02 As PanelNC
    Friend WithEvents ContourSpinBox01 As SpinBoxNC
    Friend WithEvents ContourHeadingUnderline03 As HeadingUnderline
    Friend WithEvents ContourLabel04 As LabelNC
    Friend WithEvents ContourComboBox01 As ComboBoxNC
    Friend WithEvents ContourTabPage02 As TabPage
    Friend WithEvents ContourPanel03 As PanelNC
    Friend WithEvents ContourTabPage03 As TabPage
    Friend WithEvents ContourPanel04 As PanelNC
    Friend WithEvents ContourPanel05 As PanelNC
    Friend WithEvents ContourPanel06 As PanelNC
    Friend WithEvents ContourLabel05 As LabelNC
    Friend WithEvents ContourComboBox02 As ComboBoxNC
    Friend WithEvents ContourButton04 As ButtonNC
    Friend WithEvents ContourButton05 As ButtonNC
    Friend WithEvents ContourHeadingUnderline04 As HeadingUnderline
    Friend WithEvents ContourPanel07 As PanelNC
    Friend WithEvents ContourLabel06 As LabelNC
    Friend WithEvents ContourComboBox03 As ComboBoxNC
    Friend WithEvents ContourButton06 As ButtonNC
    Friend WithEvents ContourButton07 As ButtonNC
    Friend WithEvents ContourHeadingUnderline05 As HeadingUnderline
    Friend WithEvents ContourPanel08 As PanelNC
    Friend WithEvents ContourPanel09 As PanelNC
    ''' <summary>
    ''' Declaration order sets no layout, parenting or tab order; those depend only on how each
    ''' control is configured and added to a container.
    ''' </summary>
    Friend WithEvents ContourSpinBox02 As SpinBoxNC
    Friend WithEvents ContourSpinBox03 As SpinBoxNC
    Friend WithEvents ContourButton08 As ButtonNC
    Friend WithEvents ContourButton09 As ButtonNC
    Friend WithEvents ContourLabel07 As LabelNC
    Friend WithEvents ContourCheckBox04 As CheckBoxNC
    Friend WithEvents ContourCheckBox05 As CheckBoxNC
    Friend WithEvents ContourCheckBox06 As CheckBoxNC
    Friend WithEvents ContourCheckBox07 As CheckBoxNC
    Friend WithEvents ContourHeadingUnderline06 As HeadingUnderline
    Friend WithEvents ContourPanel10 As PanelNC
    Friend WithEvents ContourPanel11 As PanelNC
    Friend WithEvents ContourSpinBox04 As SpinBoxNC
    Friend WithEvents ContourLabel08 As LabelNC
    ''' <summary>
    ''' A Handles clause can name only a field declared WithEvents, so a new control that needs one
    ''' must be declared here the same way.
    ''' </summary>
    Friend WithEvents ContourSpinBox05 As SpinBoxNC
End Class
End Namespace
#End Region
