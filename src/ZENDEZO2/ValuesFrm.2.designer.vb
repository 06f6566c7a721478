Imports RenlevoControls

Namespace ZENDEZO
Partial Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label198 As Label
    Friend WithEvents panelNC202 As PanelNC
    Friend WithEvents label199 As Label
    Friend WithEvents panelNC204 As PanelNC
    Friend WithEvents label200 As Label
    Friend WithEvents panelNC206 As PanelNC
    Friend WithEvents label201 As Label
    Friend WithEvents panelNC208 As PanelNC
    Friend WithEvents label202 As Label
    Friend WithEvents panel1 As Panel
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents label118 As Label
    Friend WithEvents spinBoxNC16 As SpinBoxNC
    Friend WithEvents spinBoxNC2 As SpinBoxNC
    Friend WithEvents spinBoxNC1 As SpinBoxNC
    Friend WithEvents spinBoxNC11 As SpinBoxNC
    Friend WithEvents spinBoxNC3 As SpinBoxNC
    Friend WithEvents spinBoxNC4 As SpinBoxNC
    Friend WithEvents spinBoxNC20 As SpinBoxNC
    Friend WithEvents spinBoxNC10 As SpinBoxNC
    Friend WithEvents spinBoxNC17 As SpinBoxNC
    Friend WithEvents spinBoxNC9 As SpinBoxNC
    Friend WithEvents spinBoxNC8 As SpinBoxNC
    Friend WithEvents spinBoxNC19 As SpinBoxNC
    Friend WithEvents spinBoxNC7 As SpinBoxNC
    Friend WithEvents spinBoxNC18 As SpinBoxNC
    Friend WithEvents spinBoxNC13 As SpinBoxNC
    Friend WithEvents spinBoxNC6 As SpinBoxNC
    Friend WithEvents spinBoxNC15 As SpinBoxNC
    Friend WithEvents spinBoxNC5 As SpinBoxNC
    Friend WithEvents spinBoxNC12 As SpinBoxNC
    Friend WithEvents spinBoxNC14 As SpinBoxNC
    Friend WithEvents spinBoxNC40 As SpinBoxNC
    Friend WithEvents spinBoxNC30 As SpinBoxNC
    Friend WithEvents spinBoxNC29 As SpinBoxNC
    Friend WithEvents spinBoxNC39 As SpinBoxNC
    Friend WithEvents spinBoxNC31 As SpinBoxNC
    Friend WithEvents spinBoxNC28 As SpinBoxNC
    Friend WithEvents spinBoxNC38 As SpinBoxNC
    Friend WithEvents spinBoxNC27 As SpinBoxNC
    Friend WithEvents spinBoxNC37 As SpinBoxNC
    Friend WithEvents spinBoxNC26 As SpinBoxNC
    Friend WithEvents spinBoxNC36 As SpinBoxNC
    Friend WithEvents spinBoxNC35 As SpinBoxNC
    Friend WithEvents spinBoxNC25 As SpinBoxNC
    Friend WithEvents spinBoxNC24 As SpinBoxNC
    Friend WithEvents spinBoxNC34 As SpinBoxNC
    Friend WithEvents spinBoxNC23 As SpinBoxNC
    Friend WithEvents spinBoxNC32 As SpinBoxNC
    Friend WithEvents spinBoxNC22 As SpinBoxNC
    Friend WithEvents spinBoxNC33 As SpinBoxNC
    Friend WithEvents spinBoxNC21 As SpinBoxNC
End Class
End Namespace
