' Declares one part of the partial form class: the control fields for reference lines, comments
' and symbols, each declared Friend WithEvents so any handler marked with a Handles clause on them
' is wired automatically.
Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits Form

    ''' <summary>
    ''' Assigning a different control to a WithEvents field detaches Handles-bound handlers from the
    ''' old control and attaches them to the new one; while a field is Nothing, no handlers for it
    ''' run.
    ''' </summary>
    Friend WithEvents radio1 As RadioButtonNC
    Friend WithEvents radio17 As RadioButtonNC
    Friend WithEvents radio16 As RadioButtonNC
    Friend WithEvents radio15 As RadioButtonNC
    Friend WithEvents radio12 As RadioButtonNC
    Friend WithEvents radio11 As RadioButtonNC
    Friend WithEvents radio10 As RadioButtonNC
    Friend WithEvents radio7 As RadioButtonNC
    Friend WithEvents radio6 As RadioButtonNC
    ''' <summary>
    ''' These fields hold only control references, with no stored values or shared state between
    ''' them.
    ''' </summary>
    Friend WithEvents textBoxRefLineY2 As TextBoxNC
    Friend WithEvents textBoxRefLineX2 As TextBoxNC
    Friend WithEvents textBoxRefLineY1 As TextBoxNC
    Friend WithEvents textBoxRefLineX1 As TextBoxNC
    Friend WithEvents refLineSplitButton As SplitButton
    Friend WithEvents addLineButton As ButtonNC
    Friend WithEvents addCommentButton As ButtonNC
    Friend WithEvents commentFontButton As ButtonNC
    Friend WithEvents textBoxComment As TextBoxNC
    Friend WithEvents textBoxCommentLocationH As TextBoxNC
    Friend WithEvents textBoxCommentLocationV As TextBoxNC
    Friend WithEvents commentAngleSpinBox As SpinBoxNC
    Friend WithEvents commentShiftVSpinBox As SpinBoxNC
    Friend WithEvents commentShiftHSpinBox As SpinBoxNC
    Friend WithEvents addSymbolButton As ButtonNC
    Friend WithEvents textBoxRefSymbolY As TextBoxNC
    Friend WithEvents textBoxRefSymbolX As TextBoxNC
    Friend WithEvents refSymSplitButton As SplitButton
End Class
End Namespace
