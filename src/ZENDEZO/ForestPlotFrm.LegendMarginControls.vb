' Declares, for the ForestPlotFrm partial class, the controls for legend layout and margins as
' Friend WithEvents fields, so methods in other parts of the class can bind handlers to them with
' Handles clauses. Each field holds Nothing until a control is assigned to it, and reading its
' members before then raises NullReferenceException. Because the fields are WithEvents, assigning
' a different control to one detaches every Handles-bound handler from the old instance and
' attaches it to the new one.
Namespace ZENDEZO
    Partial Public NotInheritable Class ForestPlotFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Friend scope lets any code in the assembly read or replace these controls, so renaming a
        ''' field breaks every Handles clause and outside reference that uses the old name.
        ''' </summary>
        Friend WithEvents label217 As RenlevoControls.LabelNC
        ''' <summary>
        ''' Panels and heading underlines are declared WithEvents like the input controls, so a
        ''' handler can be added to any of them later without changing this declaration.
        ''' </summary>
        Friend WithEvents panelNc134 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
        Friend WithEvents panelNc133 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
        Friend WithEvents label218 As RenlevoControls.LabelNC
        ''' <summary>
        ''' Each spin box is its own field, so code that reads or sets the legend margins must name
        ''' every field it needs.
        ''' </summary>
        Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
        Friend WithEvents label219 As RenlevoControls.LabelNC
        Friend WithEvents label220 As RenlevoControls.LabelNC
        Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
        Friend WithEvents panelNc136 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
        Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents label229 As RenlevoControls.LabelNC
        ''' <summary>
        ''' These five fields are separate from the spinLegendMargin fields above despite the
        ''' similar names, so editing one group does not change the other.
        ''' </summary>
        Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' Replacing one of these spin boxes at run time rebinds its Handles clauses, but only for
        ''' that one field; the other four keep their current controls.
        ''' </summary>
        Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' The three combo boxes ending in Grp and the two ending in RefSym are distinct fields, so
        ''' a handler written for one group fires for none of the other.
        ''' </summary>
        Friend WithEvents comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents labelNc64 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents labelNc41 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents labelNc65 As RenlevoControls.LabelNC
        ''' <summary>
        ''' checkGLabelCustomSize and checkSLabelCustomSize are separate check boxes, so each needs
        ''' its own handler or its own entry in a shared Handles list.
        ''' </summary>
        Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
        Friend WithEvents panelNc137 As RenlevoControls.PanelNC
        Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
        Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
        Friend WithEvents checkBoxNc30 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelNc135 As RenlevoControls.PanelNC
        Friend WithEvents panelNc140 As RenlevoControls.PanelNC
        Friend WithEvents spinSLabelSymbolSizeI As RenlevoControls.SpinBoxNC
        Friend WithEvents label222 As RenlevoControls.LabelNC
        Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
        Friend WithEvents comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents labelNc66 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents labelNc67 As RenlevoControls.LabelNC
        Friend WithEvents label215 As RenlevoControls.LabelNC
        Friend WithEvents label221 As RenlevoControls.LabelNC
        ''' <summary>
        ''' This field and spinSLabelSymbolSizeI are distinct controls, so a handler bound to one
        ''' does not fire for the other.
        ''' </summary>
        Friend WithEvents spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
        Friend WithEvents label203 As RenlevoControls.LabelNC
        ''' <summary>
        ''' Like the other spin boxes, this field starts as Nothing, so code that reads it must run
        ''' only after a control is assigned.
        ''' </summary>
        Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
        Friend WithEvents comboNumLegendColumns As RenlevoControls.ComboBoxNC
        Friend WithEvents label230 As RenlevoControls.LabelNC
        Friend WithEvents labelNc58 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendEntryOrder As RenlevoControls.ComboBoxNC
        Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents label231 As RenlevoControls.LabelNC
        Friend WithEvents panelNc139 As RenlevoControls.PanelNC
        Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelNc101 As RenlevoControls.PanelNC
        ''' <summary>
        ''' A Handles clause on this button's Click event fires only for the instance held in this
        ''' field at the time of the click.
        ''' </summary>
        Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    End Class
End Namespace
