' Declares the violin plot form's controls for tick and reference labels, paint and legend
' ordering, group labels and value labels as Friend WithEvents fields of this partial class, so
' any code in the assembly can reach them and any Handles-clause handlers follow whichever control
' each field holds. Option Strict Off permits late binding and implicit narrowing conversions in
' this file.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a control to a WithEvents field moves its Handles-clause handlers from the
    ''' previous control to the new one; while a field is Nothing, those handlers receive no events.
    ''' </summary>
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsRight As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Four paint-order buttons (last, first, down, up), followed by two up/down pairs for legend
    ''' entry order and legend order.
    ''' </summary>
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The group-label fields below and the value-label fields from spinVLabVSpace onward share one
    ''' shape: a vertical-space spin box, shift and font buttons, and a legend title with layout and
    ''' font buttons, a text box and a check box.
    ''' </summary>
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents textGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents textLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' This is the stock Windows Forms CheckedListBox. Its ItemCheck event fires before the item's
    ''' new check state is stored, so a handler that reads CheckedItems there still sees the old
    ''' state.
    ''' </summary>
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Unlike the group side, the value side declares length and width spin boxes and no
    ''' custom-setting check boxes.
    ''' </summary>
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
End Class
End Namespace
