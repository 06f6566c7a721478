Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits Form

    ''' <summary>
    ''' Every field here is declared WithEvents, so any Handles clause on one of them follows the
    ''' field. Assigning another control to the field moves those handlers to the new instance, and
    ''' setting it to Nothing detaches them. A control added without going through its field gets
    ''' none of them. The fields are Friend, so any code in the assembly can reach them, and
    ''' renaming one affects more than this class.
    ''' </summary>
    Friend WithEvents radio2 As RadioButtonNC
    Friend WithEvents radio1 As RadioButtonNC
    Friend WithEvents radio17 As RadioButtonNC
    Friend WithEvents radio16 As RadioButtonNC
    Friend WithEvents radio15 As RadioButtonNC
    Friend WithEvents radio12 As RadioButtonNC
    Friend WithEvents radio11 As RadioButtonNC
    Friend WithEvents radio10 As RadioButtonNC
    Friend WithEvents radio7 As RadioButtonNC
    Friend WithEvents radio6 As RadioButtonNC
    Friend WithEvents panelNC115 As PanelNC
    Friend WithEvents panelNC127 As PanelNC
    Friend WithEvents headingUnderline25 As HeadingUnderline
    Friend WithEvents panelNC128 As PanelNC
    Friend WithEvents textBoxRefLineY2 As TextBoxNC
    Friend WithEvents labelNC38 As LabelNC
    Friend WithEvents textBoxRefLineX2 As TextBoxNC
    Friend WithEvents labelNC43 As LabelNC
    Friend WithEvents textBoxRefLineY1 As TextBoxNC
    Friend WithEvents labelNC44 As LabelNC
    Friend WithEvents textBoxRefLineX1 As TextBoxNC
    Friend WithEvents refLineSplitButton As SplitButton
    Friend WithEvents addLineButton As ButtonNC
    Friend WithEvents labelNC2 As LabelNC
    Friend WithEvents labelNC3 As LabelNC
    Friend WithEvents labelNC14 As LabelNC
    Friend WithEvents labelNC47 As LabelNC
    Friend WithEvents labelNC48 As LabelNC
    Friend WithEvents labelNC49 As LabelNC
    Friend WithEvents labelNC46 As LabelNC
    Friend WithEvents panelNC129 As PanelNC
    Friend WithEvents addCommentButton As ButtonNC
    Friend WithEvents panelNC131 As PanelNC
    Friend WithEvents commentFontButton As ButtonNC
    Friend WithEvents textBoxComment As TextBoxNC
    Friend WithEvents textBoxCommentLocationH As TextBoxNC
    Friend WithEvents textBoxCommentLocationV As TextBoxNC
    Friend WithEvents commentAngleSpinBox As SpinBoxNC
    Friend WithEvents label170 As LabelNC
    Friend WithEvents commentShiftVSpinBox As SpinBoxNC
    Friend WithEvents commentShiftHSpinBox As SpinBoxNC
    Friend WithEvents label172 As LabelNC
    Friend WithEvents addSymbolButton As ButtonNC
    Friend WithEvents panelNC73 As PanelNC
    Friend WithEvents labelNC50 As LabelNC
    Friend WithEvents labelNC51 As LabelNC
    Friend WithEvents textBoxRefSymbolY As TextBoxNC
    Friend WithEvents labelNC53 As LabelNC
    Friend WithEvents textBoxRefSymbolX As TextBoxNC
    Friend WithEvents labelNC55 As LabelNC
    Friend WithEvents labelNC57 As LabelNC
    Friend WithEvents labelNC59 As LabelNC
    Friend WithEvents refSymSplitButton As SplitButton
    Friend WithEvents ltabPage2 As TabPage
    Friend WithEvents panel2 As PanelNC
End Class
End Namespace
