' Declares the control fields of a Windows Forms dialog whose class is split across partial files:
' menu items, panels, buttons, spin boxes, check boxes, combo boxes and a split button. All are
' marked WithEvents, so methods in any part of the class can bind to their events through Handles
' clauses. Declaring them creates no controls, and each field holds Nothing until some code
' assigns it.
Namespace ZENDEZO
    Partial Public NotInheritable Class ContourPlotFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' These three menu fields are Private, so only code in this class's partial parts can
        ''' reach them, while every other field here is Friend and visible across the assembly.
        ''' </summary>
        Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents panelHelp As RenlevoControls.PanelNC
        Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents helpButton As RenlevoControls.ButtonNC
        Friend WithEvents panel12NcAlt2 As RenlevoControls.PanelNC
        ''' <summary>
        ''' Because these fields are WithEvents, assigning a different instance to one detaches
        ''' Handles-bound handlers from the old control and attaches them to the new one.
        ''' </summary>
        Friend WithEvents spinGLabelLineWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents spinGLabelLineWidthI As RenlevoControls.SpinBoxNC
        Friend WithEvents checkGLabelCustomLineWidth As RenlevoControls.CheckBoxNC
        Friend WithEvents spinGLabelLineLengthI As RenlevoControls.SpinBoxNC
        Friend WithEvents checkGLabelCustomLineLength As RenlevoControls.CheckBoxNC
        Friend WithEvents panel14NcAlt As RenlevoControls.PanelNC
        Friend WithEvents leftRefLabFormatButton As RenlevoControls.ButtonNC
        Friend WithEvents rightRefLabFormatButton As RenlevoControls.ButtonNC
        Friend WithEvents topRefLabFormatButton As RenlevoControls.ButtonNC
        Friend WithEvents bottomRefLabFormatButton As RenlevoControls.ButtonNC
        ''' <summary>
        ''' Of the RenlevoControls types used here, SplitButton is the only one without the NC
        ''' suffix.
        ''' </summary>
        Friend WithEvents dataSymSplit As RenlevoControls.SplitButton
        Friend WithEvents gLabelFormatButton As RenlevoControls.ButtonNC
        ''' <summary>
        ''' This is the only control field here typed as a standard Windows Forms class rather than
        ''' a RenlevoControls one.
        ''' </summary>
        Friend WithEvents tabPage3Alt As System.Windows.Forms.TabPage
        Friend WithEvents panel13NcAlt As RenlevoControls.PanelNC
        Friend WithEvents spinLegendDataSymCustomSize As RenlevoControls.SpinBoxNC
        Friend WithEvents dropDownLegendDataSymSizeSource As RenlevoControls.ComboBoxNC
        Friend WithEvents dropDownLegendDataSymDisplayAs As RenlevoControls.ComboBoxNC
        Friend WithEvents panel25Nc As RenlevoControls.PanelNC
        Friend WithEvents dropDownLegendDataSymLabelColorSource As RenlevoControls.ComboBoxNC
        Friend WithEvents legendDataSymLabelLayoutButton As RenlevoControls.ButtonNC
        Friend WithEvents legendDataSymLabelFontButton As RenlevoControls.ButtonNC
        Friend WithEvents checkLegendDataSymShow As RenlevoControls.CheckBoxNC
        Friend WithEvents comboExZMax As RenlevoControls.ComboBoxNC
        Friend WithEvents checkExZIntsOnly As RenlevoControls.CheckBoxNC
        Friend WithEvents comboExZMin As RenlevoControls.ComboBoxNC
        Friend WithEvents panel21Nc As RenlevoControls.PanelNC
    End Class
End Namespace
