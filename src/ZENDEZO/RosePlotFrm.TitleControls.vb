' Declares, in one part of a partial form class, the controls behind the title and legend
' settings: a checkbox, combo box, font button and shift button for each title slot or the legend,
' plus two split buttons for fills and two tab pages with their panels. The fields only hold
' references; any WithEvents handler wiring lives in other parts of the class.
Imports RenlevoControls


Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Friend makes these fields reachable from the whole assembly, and WithEvents lets any member
    ''' of this partial class attach handlers through a Handles clause. Each field stays Nothing
    ''' until something assigns a control to it.
    ''' </summary>
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    ''' <summary>
    ''' These two fill buttons are SplitButton, not ButtonNC like the other buttons here.
    ''' </summary>
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    ''' <summary>
    ''' The tab pages are plain Windows Forms TabPage controls. Any handler on them uses the
    ''' standard TabPage events, unlike the RenlevoControls types around them.
    ''' </summary>
    Friend WithEvents tabPage5Main As System.Windows.Forms.TabPage
    ''' <summary>
    ''' tabButton11 is the only ButtonOrange, and both tab panels are PanelLabelTop.
    ''' </summary>
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage3Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' There is one shift button for each title slot and one for the legend.
    ''' </summary>
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The two right title slots have a combo, a font button and a shift button here, but no
    ''' checkbox.
    ''' </summary>
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
#End Region


End Class
End Namespace
