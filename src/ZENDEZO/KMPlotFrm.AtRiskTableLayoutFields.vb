' Declares, for the form, the controls that hold the at-risk table's layout settings: visibility
' toggles, title options, shifts, margins, spacing, column gaps, summary margins and order
' buttons. Every field is WithEvents, so handlers bound with Handles clauses follow whatever
' control instance is assigned to the field, and assigning a new control moves those handlers to
' it.
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The second title has its own show check box, shift button, text combo box and font button,
    ''' while the first title is only given a show check box among these fields.
    ''' </summary>
    Friend WithEvents checkAtRiskTableShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnAtRiskTableTitle2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboAtRiskTableTitle2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnAtRiskTableTitle2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkAtRiskTableShowTitle1 As RenlevoControls.CheckBoxNC
    Friend WithEvents spinAtRiskTableShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents checkAtRiskTable As RenlevoControls.CheckBoxNC
    Friend WithEvents spinAtRiskTableShiftV As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The table's four margins are separate spin boxes, one per side, each of the same SpinBoxNC
    ''' type as the horizontal and vertical shift controls.
    ''' </summary>
    Friend WithEvents spinAtRiskTableMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinAtRiskTableMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinAtRiskTableMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinAtRiskTableMarginBottom As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' tabPage5Alt and tabPage6Alt are plain Windows Forms tab pages rather than RenlevoControls
    ''' types, so only standard TabPage members are available on them.
    ''' </summary>
    Friend WithEvents tabPage5Alt As System.Windows.Forms.TabPage
    Friend WithEvents spinAtRiskTableSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownAtRiskTableVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents spinAtRiskTableSpacingBefore As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The summary margins get their own set of four spin boxes, separate from the table's own
    ''' margins.
    ''' </summary>
    Friend WithEvents spinSummaryMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSummaryMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSummaryMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinAtRiskTableMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSummaryMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabPage6Alt As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The up and down buttons come as a pair of ButtonNC fields.
    ''' </summary>
    Friend WithEvents btnAtRiskTableOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnAtRiskTableOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnAtRiskTableGLabelShiftI As RenlevoControls.ButtonNC

End Class
End Namespace
