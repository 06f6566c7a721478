' Declares part of this form's control fields: ten ToolStripMenuItem fields, twenty-one
' RadioButtonNC fields and three SpinBoxNC fields. Each is Friend WithEvents, so any method of the
' class with a Handles clause naming one of them receives that control's events. Every field
' starts as Nothing, and its events reach handlers only after an instance is assigned to it.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one, so replacing a menu item at run time keeps its
    ''' handlers.
    ''' </summary>
    Friend WithEvents tsm22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm210 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The radio fields are declared out of numeric order. Declaration order does not set layout or
    ''' tab order, which come from control properties.
    ''' </summary>
    Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace this field, not only the
    ''' form itself.
    ''' </summary>
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC

#End Region

End Class
End Namespace
