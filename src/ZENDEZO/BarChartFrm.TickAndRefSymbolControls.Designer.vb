Namespace ZENDEZO
Partial NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc140 As RenlevoControls.PanelNC
    Friend WithEvents spinSLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents label222 As RenlevoControls.LabelNC
    Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents label205 As RenlevoControls.LabelNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents panelNc19 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc27 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc106 As RenlevoControls.PanelNC
#End Region

End Class
End Namespace
