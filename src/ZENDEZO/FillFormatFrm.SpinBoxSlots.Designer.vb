Namespace ZENDEZO
Partial Class FillFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxSlot01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot39 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot50 As RenlevoControls.SpinBoxNC
End Class
End Namespace
