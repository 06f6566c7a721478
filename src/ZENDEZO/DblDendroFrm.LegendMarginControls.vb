' Declares, as one part of the partial form class, the WithEvents spin box, combo box and check
' box fields for legend margins, spacing, columns, entry order and symbol sizes; any Handles
' clause in the class that names one of these fields binds to whichever control the field holds at
' the time.
Imports RenlevoControls
Imports TXTextControl
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.Drawing.Drawing2D
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports GrapeCity.Spreadsheet

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each WithEvents field is Nothing until a control is assigned; on assignment Visual Basic
    ''' unhooks Handles-clause handlers from the old control and hooks them to the new one, so
    ''' reassigning moves events rather than doubling them.
    ''' </summary>
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' These five spinners are separate fields from the spinLegendMargin ones above, so a value set
    ''' on one group does not reach the other through these declarations. Renaming any WithEvents
    ''' field means renaming every Handles clause that names it.
    ''' </summary>
    Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The Grp combo boxes mirror the RefSym ones below by name, but each is its own field, and no
    ''' declaration here links their values.
    ''' </summary>
    Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these controls, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents spinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
End Class
End Namespace
