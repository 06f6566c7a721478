Namespace ZENDEZO
Partial Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents NavigateButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
End Class
End Namespace
