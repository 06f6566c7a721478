' Declares, as part of the KMPlotFrm form, the control fields behind its border, example-range,
' reference-line and at-risk-table settings, and holds no logic of its own. Every field is
' WithEvents, so a Handles clause naming a field follows whatever control the field holds, and
' assigning another control moves those handlers to it. Fields stay Nothing until assigned.
Imports RenlevoControls

Namespace ZENDEZO
    Partial Public NotInheritable Class KMPlotFrm
        Inherits System.Windows.Forms.Form

        Friend WithEvents spinMainCLLineFillTransparency1G As RenlevoControls.SpinBoxNC
        Friend WithEvents panelRefLineSingle1G As RenlevoControls.PanelNC
        Friend WithEvents btnRefLineSingle1G As RenlevoControls.SplitButton
        Friend WithEvents checkRefLineSingle1G As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' Friend access lets any code in the assembly read or replace these combo boxes.
        ''' </summary>
        Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
        Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
        Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
        Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
        Friend WithEvents radioExampleCustom As RenlevoControls.RadioButtonNC
        Friend WithEvents radioExampleAuto As RenlevoControls.RadioButtonNC
        Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
        Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
        Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' This is a plain ToolStripMenuItem rather than a RenlevoControls type, so it appears
        ''' only after it is added to a ToolStrip's item collection.
        ''' </summary>
        Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' Unlike the rest these are Private, so only this class reaches them; a PowerPacks
        ''' RectangleShape draws only while in a ShapeContainer's Shapes collection.
        ''' </summary>
        Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
        Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
        ''' <summary>
        ''' This is a standard TabPage, so it appears only once added to a TabControl's TabPages.
        ''' </summary>
        Friend WithEvents tabPage3Alt As System.Windows.Forms.TabPage
        Friend WithEvents btnAtRiskTableFrame As RenlevoControls.SplitButton
        Friend WithEvents btnAtRiskTableFill As RenlevoControls.SplitButton
        Friend WithEvents spinAtRiskTableTransparency As RenlevoControls.SpinBoxNC
        Friend WithEvents checkAtRiskTableFill As RenlevoControls.CheckBoxNC
        Friend WithEvents checkAtRiskTableFrame As RenlevoControls.CheckBoxNC
        Friend WithEvents btnAtRiskTableTitle1Shift As RenlevoControls.ButtonNC
        Friend WithEvents comboAtRiskTableTitle1 As RenlevoControls.ComboBoxNC
        Friend WithEvents btnAtRiskTableTitle1Font As RenlevoControls.ButtonNC

    End Class
End Namespace
