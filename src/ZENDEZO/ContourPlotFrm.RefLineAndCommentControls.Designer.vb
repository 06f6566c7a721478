Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel115Nc As RenlevoControls.PanelNC
    Friend WithEvents GLabelFontIButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel120Nc As RenlevoControls.PanelNC
    Friend WithEvents Panel127Nc As RenlevoControls.PanelNC
    Friend WithEvents Panel128Nc As RenlevoControls.PanelNC
    Friend WithEvents TextBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents RefLineSplit As RenlevoControls.SplitButton
    Friend WithEvents AddLineButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel129Nc As RenlevoControls.PanelNC
    Friend WithEvents AddCommentButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel131Nc As RenlevoControls.PanelNC
    Friend WithEvents CommentFontButton As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents SpinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents AddSymbolButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel73Nc As RenlevoControls.PanelNC
    Friend WithEvents TextBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxRefSymbolX As RenlevoControls.TextBoxNC
End Class
End Namespace
