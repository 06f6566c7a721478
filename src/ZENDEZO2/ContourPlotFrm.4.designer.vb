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
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel128Nc As RenlevoControls.PanelNC
    Friend WithEvents TextBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNc38 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNc43 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNc44 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents RefLineSplit As RenlevoControls.SplitButton
    Friend WithEvents AddLineButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelNc2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc47 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc48 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc49 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc46 As RenlevoControls.LabelNC
    Friend WithEvents Panel129Nc As RenlevoControls.PanelNC
    Friend WithEvents AddCommentButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel131Nc As RenlevoControls.PanelNC
    Friend WithEvents CommentFontButton As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents SpinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Label170 As RenlevoControls.LabelNC
    Friend WithEvents SpinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Label172 As RenlevoControls.LabelNC
    Friend WithEvents AddSymbolButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel73Nc As RenlevoControls.PanelNC
    Friend WithEvents LabelNc50 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc51 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNc53 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefSymbolX As RenlevoControls.TextBoxNC
End Class
End Namespace
