Namespace ZENDEZO
Partial Class FillFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinTrans46 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans56 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans55 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans45 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans52 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans44 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans54 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans43 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans42 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans41 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans53 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans80 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans70 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans69 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans71 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans79 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans68 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans67 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans78 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans66 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans75 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans65 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans77 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans64 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans74 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans63 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans72 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans62 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans73 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans61 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans76 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans90 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans89 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans91 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans88 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans87 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans86 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans85 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans84 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans83 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans82 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans81 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans100 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans99 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans98 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans95 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans92 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans94 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans97 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans96 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans93 As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTrans0 As RenlevoControls.SpinBoxNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents panelNc12 As RenlevoControls.PanelNC
End Class
End Namespace
