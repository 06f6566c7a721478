' Declares Friend fields with WithEvents for the controls in one part of a partial form class.
' Each field is Nothing until some code assigns it a control, so any handler or member that uses a
' field must run after that assignment. Friend access lets other code in the same assembly reach
' these fields.
Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Because these fields are WithEvents, assigning a new control to one detaches Handles-clause
  ''' handlers from the old control and attaches them to the new one.
  ''' </summary>
  Friend WithEvents btnOrderDownHort As RenlevoControls.ButtonNC
  Friend WithEvents btnOrderUpHort As RenlevoControls.ButtonNC
  Friend WithEvents listBoxBorderOrderHort As RenlevoControls.ListBoxNC
  Friend WithEvents btnPetalLine As RenlevoControls.SplitButton
  Friend WithEvents spinSunXBins As RenlevoControls.SpinBoxNC
  Friend WithEvents spinSunYBins As RenlevoControls.SpinBoxNC
  Friend WithEvents spinSunMaxPetals As RenlevoControls.SpinBoxNC
  Friend WithEvents spinSunZBins As RenlevoControls.SpinBoxNC
  Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
  ''' <summary>
  ''' The tab pages are the plain Windows Forms TabPage type, unlike the other controls here.
  ''' </summary>
  Friend WithEvents tabPage1Ctl As System.Windows.Forms.TabPage
  Friend WithEvents tabPage2Ctl As System.Windows.Forms.TabPage
  Friend WithEvents tabPage7Ctl As System.Windows.Forms.TabPage
  Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
  Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
  Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
  Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
  Friend WithEvents buttonNc7 As RenlevoControls.ButtonNC
  Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
  Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
  Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
#End Region

End Class
End Namespace
