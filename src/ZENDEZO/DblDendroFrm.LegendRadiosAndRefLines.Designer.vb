Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tsmItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinNumRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabPage4Legacy As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Legacy As System.Windows.Forms.TabPage
    Friend WithEvents _radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents _spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents _btnAddLine As RenlevoControls.ButtonNC
End Class
End Namespace
