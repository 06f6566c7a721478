Namespace ZENDEZO
Partial Class BarChart3DFrm
        Inherits System.Windows.Forms.Form

    Friend WithEvents RadioOption0 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOption1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOption2 As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelContainer1 As RenlevoControls.PanelNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartControl As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents Label13 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label15 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
End Class
End Namespace
