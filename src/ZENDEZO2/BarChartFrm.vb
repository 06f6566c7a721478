Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets this class bind handlers with Handles clauses. Assigning a new control to
    ''' one of these fields moves those handlers to the new control and detaches them from the old
    ''' one.
    ''' </summary>
    Friend WithEvents _headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents _label108 As RenlevoControls.LabelNC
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
    Friend WithEvents _labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents _panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents _picBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc108 As RenlevoControls.PanelNC
    Friend WithEvents _panelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' DoWork runs on a pool thread and must not touch controls directly. ProgressChanged and
    ''' RunWorkerCompleted are raised on the thread that called RunWorkerAsync, so handlers may
    ''' update controls when the work is started from the UI thread.
    ''' </summary>
    Friend WithEvents _thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc61 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc110 As RenlevoControls.PanelNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents _panelNc112 As RenlevoControls.PanelNC
    Friend WithEvents _menuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Private, unlike the Friend fields, so other code in the assembly cannot reach these File
    ''' menu items.
    ''' </summary>
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
End Namespace
