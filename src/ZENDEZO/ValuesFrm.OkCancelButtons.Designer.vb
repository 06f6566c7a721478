Imports RenlevoControls

Namespace ZENDEZO
Partial Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
End Class
End Namespace
