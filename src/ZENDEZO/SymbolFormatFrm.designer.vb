Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label32 As System.Windows.Forms.Label
    Friend WithEvents btnSym93 As RenlevoControls.SplitButton
    Friend WithEvents btnSym9 As RenlevoControls.SplitButton
    Friend WithEvents label133 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label134 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label135 As System.Windows.Forms.Label
    Friend WithEvents label93 As System.Windows.Forms.Label
    Friend WithEvents label136 As System.Windows.Forms.Label
    Friend WithEvents label92 As System.Windows.Forms.Label
    Friend WithEvents btnSym88 As RenlevoControls.SplitButton
    Friend WithEvents label91 As System.Windows.Forms.Label
    Friend WithEvents btnSym87 As RenlevoControls.SplitButton
    Friend WithEvents btnSym86 As RenlevoControls.SplitButton
    Friend WithEvents label35 As System.Windows.Forms.Label
    Friend WithEvents label88 As System.Windows.Forms.Label
    Friend WithEvents btnSym85 As RenlevoControls.SplitButton
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents label89 As System.Windows.Forms.Label
    Friend WithEvents label29 As System.Windows.Forms.Label
    Friend WithEvents label90 As System.Windows.Forms.Label
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents label94 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents label95 As System.Windows.Forms.Label
    Friend WithEvents label39 As System.Windows.Forms.Label
    Friend WithEvents label96 As System.Windows.Forms.Label
    Friend WithEvents label38 As System.Windows.Forms.Label
    Friend WithEvents label97 As System.Windows.Forms.Label
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label98 As System.Windows.Forms.Label
    Friend WithEvents label31 As System.Windows.Forms.Label
    Friend WithEvents btnSym78 As RenlevoControls.SplitButton
    Friend WithEvents btnSym25 As RenlevoControls.SplitButton
    Friend WithEvents btnSym84 As RenlevoControls.SplitButton
    Friend WithEvents btnSym26 As RenlevoControls.SplitButton
    Friend WithEvents btnSym79 As RenlevoControls.SplitButton
    Friend WithEvents btnSym24 As RenlevoControls.SplitButton
    Friend WithEvents btnSym83 As RenlevoControls.SplitButton
    Friend WithEvents btnSym21 As RenlevoControls.SplitButton
    Friend WithEvents btnSym77 As RenlevoControls.SplitButton
    Friend WithEvents btnSym27 As RenlevoControls.SplitButton
    Friend WithEvents btnSym80 As RenlevoControls.SplitButton
    Friend WithEvents btnSym23 As RenlevoControls.SplitButton
    Friend WithEvents btnSym82 As RenlevoControls.SplitButton
    Friend WithEvents btnSym28 As RenlevoControls.SplitButton
    Friend WithEvents btnSym81 As RenlevoControls.SplitButton
    Friend WithEvents btnSym22 As RenlevoControls.SplitButton
    Friend WithEvents label99 As System.Windows.Forms.Label
    Friend WithEvents label54 As System.Windows.Forms.Label
    Friend WithEvents label100 As System.Windows.Forms.Label
    Friend WithEvents label53 As System.Windows.Forms.Label
    Friend WithEvents label101 As System.Windows.Forms.Label
    Friend WithEvents label52 As System.Windows.Forms.Label

End Class
End Namespace
