Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tsm23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm210 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinNumGrp1s As RenlevoControls.SpinBoxNC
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
End Class
End Namespace
