#Region "Imports"

Option Strict Off

Imports System
Imports VB = Microsoft.VisualBasic
Imports RenlevoControls

Imports Extreme.Statistics
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.EDA
Imports Extreme.Statistics.Multivariate
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Mathematics.Calculus
Imports Extreme.Mathematics.Differentiation
Imports Extreme.Mathematics.Integration
Imports Extreme.Mathematics.Fourier
#End Region ' Imports

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves every
    ''' Handles-bound handler to the new object and detaches it from the old one. In a
    ''' CheckedListBox an item's check state is kept apart from its selection, so code must read
    ''' CheckedItems or SelectedItems as the case needs.
    ''' </summary>
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents panelNc103 As RenlevoControls.PanelNC
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers may update these
    ''' controls directly. It fires only while the form's message loop is running.
    ''' </summary>
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNc159 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents labelNc26 As RenlevoControls.LabelNC
    Friend WithEvents labelNc42 As RenlevoControls.LabelNC
    Friend WithEvents labelNc45 As RenlevoControls.LabelNC
    Friend WithEvents labelNc56 As RenlevoControls.LabelNC
    Friend WithEvents tabControlNc2 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents label107 As RenlevoControls.LabelNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
    ''' <summary>
    ''' Visual Basic PowerPacks shapes are drawn only while hosted in a ShapeContainer, so this
    ''' container must stay in the control tree for any shape it holds.
    ''' </summary>
    Friend WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents labelNc27 As RenlevoControls.LabelNC

#End Region

End Class
End Namespace
