Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these fields.
    ''' Assigning a new instance to a field moves its handlers to that instance, and setting it to
    ''' Nothing detaches them.
    ''' </summary>
    ''' <summary>
    ''' PowerPacks line and shape controls draw only inside a ShapeContainer, so this must stay
    ''' their parent.
    ''' </summary>
    Friend WithEvents _comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so these controls may be touched only from
    ''' ProgressChanged or RunWorkerCompleted, which return to the starting UI thread.
    ''' </summary>
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownLegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Unlike the Friend fields above, this is Private, so only code inside this class can reach
    ''' the File menu item.
    ''' </summary>
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem

End Class


End Namespace
