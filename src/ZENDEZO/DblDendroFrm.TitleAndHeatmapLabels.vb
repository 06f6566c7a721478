Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each WithEvents field is wrapped in a property. Assigning a new control to it unhooks every
    ''' Handles-clause handler from the old instance and hooks them onto the new one. Assigning
    ''' Nothing unhooks them all. A control added to the form without being assigned here gets none
    ''' of those handlers.
    ''' </summary>
    ''' <summary>
    ''' Handles clauses bind by field name and by an event on the declared type. Renaming a field,
    ''' or retyping it to something without that event, breaks the build rather than silently
    ''' dropping the handler.
    ''' </summary>
    Friend WithEvents _comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleBottom1Font As RenlevoControls.ButtonNC
    ''' <summary>
    ''' These two are SplitButton rather than ButtonNC, so handlers bound to them must use events
    ''' that SplitButton declares.
    ''' </summary>
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _btnFontLabelVarsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents _btnFontLabelRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents _checkLabelRowsHeatmap As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLabelVarsDendro As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLabelVarsHeatmap As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVarsUpperLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVarsLowerLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTickmarkVars As RenlevoControls.ButtonNC
    Friend WithEvents _btnFontTickLabelsVarsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents _btnFontTickLabelsRowsHeatmap As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Being Friend, these fields can be read or replaced from anywhere in the assembly, and each
    ''' replacement rewires handlers as above.
    ''' </summary>
    Friend WithEvents _tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _checkTickmarksVars As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelVarsDendro As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelVarsHeatmap As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkRowsLowerLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkRowsUpperLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelRowsHeatmap As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelRowsDendro As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickmarksRows As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLabelRowsDendro As RenlevoControls.CheckBoxNC
End Class
End Namespace
