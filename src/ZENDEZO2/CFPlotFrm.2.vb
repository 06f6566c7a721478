Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause follows the field. Assigning another
    ''' control to a field moves its handlers to the new instance, and setting it to Nothing unhooks
    ''' them.
    ''' </summary>
    Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC23 As RenlevoControls.LabelNC
    Friend WithEvents labelNC22 As RenlevoControls.LabelNC
    Friend WithEvents labelNC24 As RenlevoControls.LabelNC
    Friend WithEvents labelNC27 As RenlevoControls.LabelNC
    Friend WithEvents labelNC25 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC32 As RenlevoControls.LabelNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC35 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC36 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC52 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC60 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC24 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelNC67 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC68 As RenlevoControls.PanelNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents panelNC70 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC80 As RenlevoControls.PanelNC
    Friend WithEvents labelNC33 As RenlevoControls.LabelNC
    Friend WithEvents checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC71 As RenlevoControls.PanelNC
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC104 As RenlevoControls.PanelNC
    Friend WithEvents picBox As RenlevoControls.PictureBoxNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents panelNC108 As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch picBox or any other control
    ''' directly. Results should come back through ReportProgress or RunWorkerCompleted, which run
    ''' on the thread that called RunWorkerAsync when that thread has a UI synchronization context.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
End Class
End Namespace
