Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC164 As RenlevoControls.PanelNC
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelNC169 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LinRegYXFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegYXFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_SplineFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_SplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LoessFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_LoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC172 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC171 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC174 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ConnectFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_FillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_LoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Spin_SplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC168 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC180 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_AlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

End Class
End Namespace
