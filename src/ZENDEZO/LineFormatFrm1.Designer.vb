Namespace ZENDEZO
Partial Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelFormBack As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents Label01 As System.Windows.Forms.Label
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents Label02 As System.Windows.Forms.Label
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents Label03 As System.Windows.Forms.Label
    Friend WithEvents Label04 As System.Windows.Forms.Label
    Friend WithEvents Label05 As System.Windows.Forms.Label
    Friend WithEvents Label06 As System.Windows.Forms.Label
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents Label07 As System.Windows.Forms.Label
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents Label08 As System.Windows.Forms.Label
    Friend WithEvents SplitButton15 As RenlevoControls.SplitButton
    Friend WithEvents Label09 As System.Windows.Forms.Label
    Friend WithEvents SplitButton16 As RenlevoControls.SplitButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SplitButton17 As RenlevoControls.SplitButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SplitButton18 As RenlevoControls.SplitButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents SplitButton19 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton20 As RenlevoControls.SplitButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SplitButton21 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton25 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton27 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton29 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton31 As RenlevoControls.SplitButton
End Class
End Namespace
