' Declares, for this partial form class, the Friend WithEvents control fields behind its option
' settings: check boxes, combo boxes, font buttons and two split buttons, with the custom control
' types taken from the imported RenlevoControls namespace.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any part of this partial class attach handlers with Handles clauses, and
    ''' reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents checkLOESS As CheckBoxNC
    Friend WithEvents checkPoly As CheckBoxNC
    Friend WithEvents checkCLLine As CheckBoxNC
    Friend WithEvents checkPLLine As CheckBoxNC
    Friend WithEvents checkResids As CheckBoxNC
    ''' <summary>
    ''' The legend and four titles each get a check box, combo box and font button, declared in no
    ''' fixed order.
    ''' </summary>
    Friend WithEvents comboLegend As ComboBoxNC
    Friend WithEvents btnLegendFont As ButtonNC
    Friend WithEvents btnTitleTop1Font As ButtonNC
    Friend WithEvents checkLegend As CheckBoxNC
    Friend WithEvents checkTitleTop1 As CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As ButtonNC
    Friend WithEvents btnTitleTop2Font As ButtonNC
    Friend WithEvents comboTitleBottom2 As ComboBoxNC
    Friend WithEvents checkTitleTop2 As CheckBoxNC
    Friend WithEvents comboTitleBottom1 As ComboBoxNC
    Friend WithEvents comboTitleTop2 As ComboBoxNC
    Friend WithEvents checkTitleBottom2 As CheckBoxNC
    Friend WithEvents checkTitleBottom1 As CheckBoxNC
    Friend WithEvents comboTitleTop1 As ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As ButtonNC
    ''' <summary>
    ''' The only SplitButton fields; all others are NC control types.
    ''' </summary>
    Friend WithEvents btnInteriorFill As SplitButton
    Friend WithEvents btnBackgroundFill As SplitButton
    ''' <summary>
    ''' From here on, every field is a CheckBoxNC, paired horizontal/vertical or X/Y.
    ''' </summary>
    Friend WithEvents checkBoxPlotHort As CheckBoxNC
    Friend WithEvents checkBoxPlotVert As CheckBoxNC
    Friend WithEvents checkMajorGridX As CheckBoxNC
    Friend WithEvents checkMinorGridX As CheckBoxNC
    Friend WithEvents checkLine1Hort As CheckBoxNC
    Friend WithEvents checkLine2Vert As CheckBoxNC
    Friend WithEvents checkMajorGridY As CheckBoxNC
    Friend WithEvents checkLine1Vert As CheckBoxNC
    Friend WithEvents checkMinorGridY As CheckBoxNC
    Friend WithEvents checkLine2Hort As CheckBoxNC
End Class
End Namespace
