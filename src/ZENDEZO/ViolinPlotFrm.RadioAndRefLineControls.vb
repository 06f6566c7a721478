Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' These fields are declared WithEvents, so a Handles clause naming one is bound to whatever
    ''' control the field currently holds. Assigning a new instance moves those handlers to it and
    ''' unhooks the old control. Setting the field to Nothing leaves the handlers unattached.
    ''' </summary>
    ''' <summary>
    ''' Friend access lets any code in this assembly read or replace these controls directly.
    ''' Renaming or retyping one breaks those uses as well as every Handles clause that names it.
    ''' </summary>
    Friend WithEvents _spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinNumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabPage4Nc As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Nc As System.Windows.Forms.TabPage
    Friend WithEvents _radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents _textRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents _textRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents _btnAddLine As RenlevoControls.ButtonNC

#End Region


End Class
End Namespace
