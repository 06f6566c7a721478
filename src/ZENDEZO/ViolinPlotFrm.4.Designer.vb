Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelPtile02 As RenlevoControls.PanelNC

    Friend WithEvents _labelPtile02 As RenlevoControls.LabelNC

    Friend WithEvents _spinPtileLimit02 As RenlevoControls.SpinBoxNC

    Friend WithEvents _comboPtileShape02 As RenlevoControls.ComboBoxNC

    Friend WithEvents _spinPtileWidth02 As RenlevoControls.SpinBoxNC

    Friend WithEvents _btnPtileFormat02 As RenlevoControls.ButtonNC

    Friend WithEvents _labelNc92 As RenlevoControls.LabelNC

    Friend WithEvents _labelNc91 As RenlevoControls.LabelNC

    Friend WithEvents _labelNc90 As RenlevoControls.LabelNC

    Friend WithEvents _labelNc93 As RenlevoControls.LabelNC

    Friend WithEvents _checkPtile01 As RenlevoControls.CheckBoxNC

    Friend WithEvents _panelPtile01 As RenlevoControls.PanelNC

    Friend WithEvents _labelPtile01 As RenlevoControls.LabelNC

    Friend WithEvents _spinPtileLimit01 As RenlevoControls.SpinBoxNC

    Friend WithEvents _comboPtileShape01 As RenlevoControls.ComboBoxNC

    Friend WithEvents _spinPtileWidth01 As RenlevoControls.SpinBoxNC

    Friend WithEvents _btnPtileFormat01 As RenlevoControls.ButtonNC

    Friend WithEvents _panelNc196 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc199 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc200 As RenlevoControls.PanelNC

    Friend WithEvents _headingUnderline34 As RenlevoControls.HeadingUnderline

    Friend WithEvents _checkErrorBarLine As RenlevoControls.CheckBoxNC

    Friend WithEvents _panelNc202 As RenlevoControls.PanelNC

    Friend WithEvents _labelNc97 As RenlevoControls.LabelNC

    Friend WithEvents _btnErrorBarLine As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarCrossBar As RenlevoControls.CheckBoxNC

    Friend WithEvents _comboErrorBarDirection As RenlevoControls.ComboBoxNC

    Friend WithEvents _comboErrorBarType As RenlevoControls.ComboBoxNC

    Friend WithEvents _labelNc96 As RenlevoControls.LabelNC

    Friend WithEvents _comboErrorBarMultiplier As RenlevoControls.ComboBoxNC

    Friend WithEvents _labelNc95 As RenlevoControls.LabelNC

    Friend WithEvents _panelNc204 As RenlevoControls.PanelNC

    Friend WithEvents _btnErrorBarFill As RenlevoControls.ButtonNC

    Friend WithEvents _btnErrorBarBorder As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarSymbol As RenlevoControls.CheckBoxNC

    Friend WithEvents _btnErrorBarSymbol As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarFill As RenlevoControls.CheckBoxNC

    Friend WithEvents _checkErrorBarBorder As RenlevoControls.CheckBoxNC

    Friend WithEvents _headingUnderline40 As RenlevoControls.HeadingUnderline

    Friend WithEvents _panelNc192 As RenlevoControls.PanelNC

    Friend WithEvents _headingUnderline47 As RenlevoControls.HeadingUnderline

    Friend WithEvents _checkNumSections As RenlevoControls.CheckBoxNC

    Friend WithEvents _panelNc209 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc183 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc194 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc146 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc121 As RenlevoControls.PanelNC

    Friend WithEvents _headingLine2 As RenlevoControls.HeadingLine

    Friend WithEvents _panelNc114 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc193 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc148 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc150 As RenlevoControls.PanelNC

    Friend WithEvents _headingLine9 As RenlevoControls.HeadingLine

    Friend WithEvents _panelNc1888 As RenlevoControls.PanelNC

    Friend WithEvents _panelNc116 As RenlevoControls.PanelNC
End Class
End Namespace
