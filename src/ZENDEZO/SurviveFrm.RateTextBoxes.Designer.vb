Namespace ZENDEZO
Partial NotInheritable Class SurviveFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnClose As RenlevoControls.ButtonNC
    Friend WithEvents textBoxT0 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxHR1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxMR2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxMR1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxHR2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxS1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxS2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxH1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxH2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxM1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxM2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxT1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxT2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxSubRate As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxMainRate As RenlevoControls.TextBoxNC
End Class
End Namespace
