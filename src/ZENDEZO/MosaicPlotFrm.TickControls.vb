' Declares, in one part of the form class, the fields that hold the legend reference-symbol
' controls and the tick and tick-label controls for each plot edge, with no logic of its own. Each
' field is WithEvents, so methods elsewhere in the class can bind to its events through Handles
' clauses. Option Strict Off lets this file's code use implicit narrowing conversions and late
' binding.
Option Strict Off
Option Explicit On

Namespace ZENDEZO

Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Controls"
	''' <summary>
	''' Assigning a different control to a WithEvents field moves the Handles-bound handlers from
	''' the old control to the new one. Until a field is assigned it is Nothing, and none of those
	''' handlers can run.
	''' </summary>
	Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
	Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
	Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents spinBoxRefSymbol As RenlevoControls.SpinBoxNC
	Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
	''' <summary>
	''' ItemCheck is raised before the item's check state changes, so inside that handler
	''' CheckedItems and GetItemChecked still report the old state; read the new value from the
	''' event's NewValue.
	''' </summary>
	Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
	''' <summary>
	''' The left and right edges each have minor-tick and major-tick buttons and check boxes. They
	''' also share one number-of-ticks button for minor ticks and one for major ticks. The top and
	''' bottom edges, declared further down, have major-tick controls only.
	''' </summary>
	Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
	Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
	Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
	Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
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
	''' The top and bottom edges have tick-label font and layout buttons but no label-format
	''' buttons, unlike the left and right edges.
	''' </summary>
	Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC
	Friend WithEvents checkMajorTicksTop As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
	Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents checkMajorTicksBottom As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLayoutGrpTickLabelLower As RenlevoControls.ButtonNC
	Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents checkTickLabelsTop As RenlevoControls.CheckBoxNC
#End Region 
End Class
End Namespace
