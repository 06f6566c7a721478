' Declares, as WithEvents fields of the form, the controls for the right and bottom tick buttons,
' the left and right side titles, and several tab buttons, pages and panels. Each field starts as
' Nothing until a control is assigned to it. Assigning a new control to one of these fields moves
' its Handles bindings from the old control to the new one.
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tick buttons come in minor and major pairs for the right and bottom sides.
    ''' </summary>
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Each side title, Left or Right with suffix 1 or 2, has its own checkbox, combo box, font
    ''' button and shift button sharing that suffix.
    ''' </summary>
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleLeft2 As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' A WithEvents field is referenced by name in Handles clauses. Renaming or removing a field
    ''' here is a compile error wherever that name is still used.
    ''' </summary>
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' Tab buttons, pages and panels are matched by their number suffix, so renaming one should
    ''' keep the matching names consistent.
    ''' </summary>
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
End Class
End Namespace
