' Declares the event-bound control fields a bar chart form uses, including combo boxes for axis
' ranges, line limits and axis crossing points, plus check boxes, panels, buttons, a legend
' drop-down, a notes box and File menu items.
Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events, and assigning a
    ''' new instance moves those handlers to it.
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
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownLegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' These menu items are Private, so unlike the Friend controls above they are reachable only
    ''' inside this class.
    ''' </summary>
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
End Namespace
