' Declares, within the rose plot form, the controls that list legend groups, extra lines, extra
' symbols and comments, together with a paint-order list and buttons for reordering and deleting
' entries. Each control is a Friend WithEvents field, so other code in the same assembly can reach
' it, and any handler bound with a Handles clause follows whichever instance the field currently
' holds.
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
    ''' Every field here starts as Nothing, so reading a member before a control is assigned raises
    ''' NullReferenceException. Assigning a new instance detaches Handles-bound handlers from the
    ''' old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC

#End Region

End Class
End Namespace
