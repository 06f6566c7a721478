' Declares the controls of the BoxPlotFrm form: five menu items, two spin boxes with labels,
' panels and heading underlines, a two-page tab control, twenty-one radio buttons, four text
' boxes, a split button and a button. All but the menu items and tab pages use types from
' RenlevoControls. Every field is WithEvents, so whenever a control is assigned to it, any method
' of this class with a Handles clause for that field receives the control's events.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits Form

    ''' <summary>
    ''' Each field is Nothing until a control is assigned to it. Reassigning a WithEvents field
    ''' detaches its Handles methods from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents FirstMenuItem As ToolStripMenuItem
    Friend WithEvents SecondMenuItem As ToolStripMenuItem
    Friend WithEvents ThirdMenuItem As ToolStripMenuItem
    Friend WithEvents FourthMenuItem As ToolStripMenuItem

    Friend WithEvents FifthMenuItem As ToolStripMenuItem
    Friend WithEvents SpinBoxOne As SpinBoxNC
    Friend WithEvents LabelOne As LabelNC
    Friend WithEvents SpinBoxTwo As SpinBoxNC
    Friend WithEvents LabelTwo As LabelNC
    Friend WithEvents PanelOne As PanelNC
    Friend WithEvents HeadingUnderlineOne As HeadingUnderline
    Friend WithEvents TabControl As TabControlNC
    ''' <summary>
    ''' TabPageOne and TabPageTwo are standard Windows Forms TabPage objects, not RenlevoControls
    ''' types.
    ''' </summary>
    Friend WithEvents TabPageOne As TabPage
    Friend WithEvents TabPageTwo As TabPage
    Friend WithEvents PanelTwo As PanelNC
    Friend WithEvents PanelThree As PanelNC
    Friend WithEvents RadioButtonOne As RadioButtonNC
    Friend WithEvents RadioButtonTwo As RadioButtonNC
    Friend WithEvents RadioButtonThree As RadioButtonNC
    Friend WithEvents RadioButtonFour As RadioButtonNC
    Friend WithEvents RadioButtonFive As RadioButtonNC
    Friend WithEvents RadioButtonSix As RadioButtonNC
    Friend WithEvents RadioButtonSeven As RadioButtonNC
    Friend WithEvents RadioButtonEight As RadioButtonNC
    Friend WithEvents RadioButtonNine As RadioButtonNC
    Friend WithEvents RadioButtonTen As RadioButtonNC
    Friend WithEvents RadioButtonEleven As RadioButtonNC
    Friend WithEvents RadioButtonTwelve As RadioButtonNC
    Friend WithEvents RadioButtonThirteen As RadioButtonNC
    Friend WithEvents RadioButtonFourteen As RadioButtonNC
    Friend WithEvents RadioButtonFifteen As RadioButtonNC
    Friend WithEvents RadioButtonSixteen As RadioButtonNC
    Friend WithEvents RadioButtonSeventeen As RadioButtonNC
    Friend WithEvents RadioButtonEighteen As RadioButtonNC
    Friend WithEvents RadioButtonNineteen As RadioButtonNC
    Friend WithEvents RadioButtonTwenty As RadioButtonNC
    Friend WithEvents RadioButtonTwentyOne As RadioButtonNC
    Friend WithEvents PanelFour As PanelNC
    Friend WithEvents PanelFive As PanelNC
    Friend WithEvents HeadingUnderlineTwo As HeadingUnderline
    Friend WithEvents PanelSix As PanelNC
    Friend WithEvents TextBoxOne As TextBoxNC
    Friend WithEvents LabelThree As LabelNC
    Friend WithEvents TextBoxTwo As TextBoxNC
    Friend WithEvents LabelFour As LabelNC
    Friend WithEvents TextBoxThree As TextBoxNC
    Friend WithEvents LabelFive As LabelNC
    Friend WithEvents TextBoxFour As TextBoxNC
    ''' <summary>
    ''' SplitButton and ButtonNC have the same names as their types, and their As clauses name those
    ''' types with the RenlevoControls prefix.
    ''' </summary>
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents ButtonNC As RenlevoControls.ButtonNC
    Friend WithEvents LabelSix As LabelNC
End Class
End Namespace
