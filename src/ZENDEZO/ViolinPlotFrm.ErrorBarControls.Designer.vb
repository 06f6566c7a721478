Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _labelPtile02 As RenlevoControls.LabelNC

    Friend WithEvents _spinPtileLimit02 As RenlevoControls.SpinBoxNC

    Friend WithEvents _comboPtileShape02 As RenlevoControls.ComboBoxNC

    Friend WithEvents _spinPtileWidth02 As RenlevoControls.SpinBoxNC

    Friend WithEvents _btnPtileFormat02 As RenlevoControls.ButtonNC





    Friend WithEvents _checkPtile01 As RenlevoControls.CheckBoxNC

    Friend WithEvents _panelPtile01 As RenlevoControls.PanelNC

    Friend WithEvents _labelPtile01 As RenlevoControls.LabelNC

    Friend WithEvents _spinPtileLimit01 As RenlevoControls.SpinBoxNC

    Friend WithEvents _comboPtileShape01 As RenlevoControls.ComboBoxNC

    Friend WithEvents _spinPtileWidth01 As RenlevoControls.SpinBoxNC

    Friend WithEvents _btnPtileFormat01 As RenlevoControls.ButtonNC





    Friend WithEvents _checkErrorBarLine As RenlevoControls.CheckBoxNC



    Friend WithEvents _btnErrorBarLine As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarCrossBar As RenlevoControls.CheckBoxNC

    Friend WithEvents _comboErrorBarDirection As RenlevoControls.ComboBoxNC

    Friend WithEvents _comboErrorBarType As RenlevoControls.ComboBoxNC


    Friend WithEvents _comboErrorBarMultiplier As RenlevoControls.ComboBoxNC



    Friend WithEvents _btnErrorBarFill As RenlevoControls.ButtonNC

    Friend WithEvents _btnErrorBarBorder As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarSymbol As RenlevoControls.CheckBoxNC

    Friend WithEvents _btnErrorBarSymbol As RenlevoControls.ButtonNC

    Friend WithEvents _checkErrorBarFill As RenlevoControls.CheckBoxNC

    Friend WithEvents _checkErrorBarBorder As RenlevoControls.CheckBoxNC




    Friend WithEvents _checkNumSections As RenlevoControls.CheckBoxNC













End Class
End Namespace
