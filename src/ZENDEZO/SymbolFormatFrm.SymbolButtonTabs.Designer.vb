Namespace ZENDEZO
Partial NotInheritable Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnSym66 As RenlevoControls.SplitButton
    Friend WithEvents btnSym44 As RenlevoControls.SplitButton
    Friend WithEvents btnSym65 As RenlevoControls.SplitButton
    Friend WithEvents btnSym38 As RenlevoControls.SplitButton
    Friend WithEvents label64 As System.Windows.Forms.Label
    Friend WithEvents label87 As System.Windows.Forms.Label
    Friend WithEvents label65 As System.Windows.Forms.Label
    Friend WithEvents label86 As System.Windows.Forms.Label
    Friend WithEvents label66 As System.Windows.Forms.Label
    Friend WithEvents label85 As System.Windows.Forms.Label
    Friend WithEvents label67 As System.Windows.Forms.Label
    Friend WithEvents label84 As System.Windows.Forms.Label
    Friend WithEvents label68 As System.Windows.Forms.Label
    Friend WithEvents label83 As System.Windows.Forms.Label
    Friend WithEvents label69 As System.Windows.Forms.Label
    Friend WithEvents label82 As RenlevoControls.SplitButton
    Friend WithEvents label70 As System.Windows.Forms.Label
    Friend WithEvents label81 As System.Windows.Forms.Label
    Friend WithEvents label71 As System.Windows.Forms.Label
    Friend WithEvents label80 As System.Windows.Forms.Label
    Friend WithEvents btnSym54 As RenlevoControls.SplitButton
    Friend WithEvents btnSym49 As RenlevoControls.SplitButton
    Friend WithEvents btnSym60 As RenlevoControls.SplitButton
    Friend WithEvents btnSym50 As RenlevoControls.SplitButton
    Friend WithEvents btnSym55 As RenlevoControls.SplitButton
    Friend WithEvents btnSym48 As RenlevoControls.SplitButton
    Friend WithEvents btnSym59 As RenlevoControls.SplitButton
    Friend WithEvents btnSym45 As RenlevoControls.SplitButton
    Friend WithEvents btnSym53 As RenlevoControls.SplitButton
    Friend WithEvents btnSym51 As RenlevoControls.SplitButton
    Friend WithEvents btnSym56 As RenlevoControls.SplitButton
    Friend WithEvents btnSym47 As RenlevoControls.SplitButton
    Friend WithEvents btnSym58 As RenlevoControls.SplitButton
    Friend WithEvents btnSym52 As RenlevoControls.SplitButton
    Friend WithEvents btnSym57 As RenlevoControls.SplitButton
    Friend WithEvents btnSym46 As RenlevoControls.SplitButton
    Friend WithEvents label72 As System.Windows.Forms.Label
    Friend WithEvents label79 As System.Windows.Forms.Label
    Friend WithEvents label73 As RenlevoControls.SplitButton
    Friend WithEvents label78 As System.Windows.Forms.Label
    Friend WithEvents label74 As System.Windows.Forms.Label
    Friend WithEvents label77 As System.Windows.Forms.Label
    Friend WithEvents label75 As System.Windows.Forms.Label
    Friend WithEvents label76 As System.Windows.Forms.Label
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC2 As RenlevoControls.PanelNC
    Friend WithEvents panelNC3 As RenlevoControls.PanelNC
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC4 As RenlevoControls.PanelNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
End Class
End Namespace
