Namespace ZENDEZO
Partial Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label102 As System.Windows.Forms.Label
    Friend WithEvents label49 As System.Windows.Forms.Label
    Friend WithEvents btnSym76 As RenlevoControls.SplitButton
    Friend WithEvents label103 As System.Windows.Forms.Label
    Friend WithEvents btnSym75 As RenlevoControls.SplitButton
    Friend WithEvents label48 As System.Windows.Forms.Label
    Friend WithEvents btnSym74 As RenlevoControls.SplitButton
    Friend WithEvents label105 As System.Windows.Forms.Label
    Friend WithEvents btnSym73 As RenlevoControls.SplitButton
    Friend WithEvents label46 As System.Windows.Forms.Label
    Friend WithEvents label106 As System.Windows.Forms.Label
    Friend WithEvents label40 As System.Windows.Forms.Label
    Friend WithEvents label110 As System.Windows.Forms.Label
    Friend WithEvents label27 As System.Windows.Forms.Label
    Friend WithEvents btnSym70 As RenlevoControls.SplitButton
    Friend WithEvents btnSym33 As RenlevoControls.SplitButton
    Friend WithEvents btnSym34 As RenlevoControls.SplitButton
    Friend WithEvents btnSym71 As RenlevoControls.SplitButton
    Friend WithEvents btnSym32 As RenlevoControls.SplitButton
    Friend WithEvents btnSym29 As RenlevoControls.SplitButton
    Friend WithEvents btnSym69 As RenlevoControls.SplitButton
    Friend WithEvents btnSym35 As RenlevoControls.SplitButton
    Friend WithEvents btnSym72 As RenlevoControls.SplitButton
    Friend WithEvents btnSym31 As RenlevoControls.SplitButton
    Friend WithEvents btnSym36 As RenlevoControls.SplitButton
    Friend WithEvents btnSym30 As RenlevoControls.SplitButton
    Friend WithEvents label112 As System.Windows.Forms.Label
    Friend WithEvents label63 As System.Windows.Forms.Label
    Friend WithEvents label114 As System.Windows.Forms.Label
    Friend WithEvents label62 As System.Windows.Forms.Label
    Friend WithEvents label115 As System.Windows.Forms.Label
    Friend WithEvents label61 As System.Windows.Forms.Label
    Friend WithEvents label116 As System.Windows.Forms.Label
    Friend WithEvents label60 As System.Windows.Forms.Label
    Friend WithEvents label117 As System.Windows.Forms.Label
    Friend WithEvents label59 As System.Windows.Forms.Label
    Friend WithEvents label119 As System.Windows.Forms.Label
    Friend WithEvents label58 As System.Windows.Forms.Label
    Friend WithEvents label120 As System.Windows.Forms.Label
    Friend WithEvents label57 As System.Windows.Forms.Label
    Friend WithEvents label121 As System.Windows.Forms.Label
    Friend WithEvents label55 As System.Windows.Forms.Label
    Friend WithEvents btnSym62 As RenlevoControls.SplitButton
    Friend WithEvents btnSym37 As RenlevoControls.SplitButton
    Friend WithEvents btnSym68 As RenlevoControls.SplitButton
    Friend WithEvents btnSym41 As RenlevoControls.SplitButton
    Friend WithEvents btnSym63 As RenlevoControls.SplitButton
    Friend WithEvents btnSym42 As RenlevoControls.SplitButton
    Friend WithEvents btnSym67 As RenlevoControls.SplitButton
    Friend WithEvents btnSym40 As RenlevoControls.SplitButton
    Friend WithEvents btnSym61 As RenlevoControls.SplitButton
    Friend WithEvents btnSym43 As RenlevoControls.SplitButton
    Friend WithEvents btnSym64 As RenlevoControls.SplitButton
    Friend WithEvents btnSym39 As RenlevoControls.SplitButton
End Class
End Namespace
