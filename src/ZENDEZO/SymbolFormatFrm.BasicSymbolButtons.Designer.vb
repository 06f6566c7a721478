Namespace ZENDEZO
Partial Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnSym0 As RenlevoControls.SplitButton
    Friend WithEvents btnSym1 As RenlevoControls.SplitButton
    Friend WithEvents btnSym17 As RenlevoControls.SplitButton
    Friend WithEvents btnSym6 As RenlevoControls.SplitButton
    Friend WithEvents btnSym12 As RenlevoControls.SplitButton
    Friend WithEvents btnSym100 As RenlevoControls.SplitButton
    Friend WithEvents btnSym11 As RenlevoControls.SplitButton
    Friend WithEvents btnSym99 As RenlevoControls.SplitButton
    Friend WithEvents btnSym7 As RenlevoControls.SplitButton
    Friend WithEvents btnSym98 As RenlevoControls.SplitButton
    Friend WithEvents btnSym18 As RenlevoControls.SplitButton
    Friend WithEvents btnSym97 As RenlevoControls.SplitButton
    Friend WithEvents btnSym16 As RenlevoControls.SplitButton
    Friend WithEvents btnSym5 As RenlevoControls.SplitButton
    Friend WithEvents btnSym2 As RenlevoControls.SplitButton
    Friend WithEvents btnSym13 As RenlevoControls.SplitButton
    Friend WithEvents btnSym10 As RenlevoControls.SplitButton
    Friend WithEvents btnSym8 As RenlevoControls.SplitButton
    Friend WithEvents btnSym19 As RenlevoControls.SplitButton
    Friend WithEvents btnSym90 As RenlevoControls.SplitButton
    Friend WithEvents btnSym96 As RenlevoControls.SplitButton
    Friend WithEvents btnSym15 As RenlevoControls.SplitButton
    Friend WithEvents btnSym91 As RenlevoControls.SplitButton
    Friend WithEvents btnSym20 As RenlevoControls.SplitButton
    Friend WithEvents btnSym95 As RenlevoControls.SplitButton
    Friend WithEvents btnSym4 As RenlevoControls.SplitButton
    Friend WithEvents btnSym89 As RenlevoControls.SplitButton
    Friend WithEvents btnSym3 As RenlevoControls.SplitButton
    Friend WithEvents btnSym92 As RenlevoControls.SplitButton
    Friend WithEvents btnSym14 As RenlevoControls.SplitButton
    Friend WithEvents btnSym94 As RenlevoControls.SplitButton
End Class
End Namespace
