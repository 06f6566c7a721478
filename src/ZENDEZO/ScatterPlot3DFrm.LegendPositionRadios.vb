' Declares the controls of a Windows Forms form as Friend WithEvents fields: eleven menu items,
' five panels, a spin box, two heading underlines, a label, a tab control with two pages,
' twenty-one radio buttons and a button. Because the fields are WithEvents, any part of this
' partial class can attach methods to their events with Handles clauses. Assigning a different
' control to a field moves those handlers to the new control.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field starts as Nothing, so Handles-bound handlers fire only after a control has been
    ''' assigned to the field.
    ''' </summary>
    Friend WithEvents FirstMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThirdMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FourthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FifthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SixthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeventhMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EighthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NinthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TenthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EleventhMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents SpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Inside this class, an unqualified Label resolves to this field rather than to a type of that
    ''' name, so other types called Label must be written with their namespace.
    ''' </summary>
    Friend WithEvents Label As RenlevoControls.LabelNC
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondTitleUnderline As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' The field name TabControl hides any type of the same name inside this class, so the Windows
    ''' Forms tab control type must be written fully qualified here.
    ''' </summary>
    Friend WithEvents TabControl As RenlevoControls.TabControlNC
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ThirdPanel As RenlevoControls.PanelNC
    Friend WithEvents FourthPanel As RenlevoControls.PanelNC
    Friend WithEvents RadioOptionOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFour As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFive As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSix As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSeven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionEight As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionNine As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionEleven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwelve As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionThirteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFourteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFifteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSixteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSeventeen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionEighteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionNineteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwenty As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwentyOne As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Like Label and TabControl, this field hides same-named types inside the class, so any Button
    ''' type must be written qualified.
    ''' </summary>
    Friend WithEvents Button As RenlevoControls.ButtonNC
    Friend WithEvents FifthPanel As RenlevoControls.PanelNC
End Class

End Namespace
