' Declares the form's controls as Friend WithEvents fields, all typed from RenlevoControls: four
' numbered percentile rows, a density shape combo box, a box-plot check box and a group of
' error-bar settings. Because the class is Partial, these fields are state shared with the rest of
' BoxPlotFrm, and each holds Nothing until some code assigns it. WithEvents lets methods anywhere
' in the class bind to their events with Handles clauses.
Namespace ZENDEZO
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits System.Windows.Forms.Form

#Region "Controls"
        ''' <summary>
        ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the
        ''' old instance and attaches them to the new one, so replacing a control keeps its
        ''' handlers, and setting the field to Nothing drops them.
        ''' </summary>
        Friend WithEvents btnPtileFormat05 As RenlevoControls.ButtonNC
        ''' <summary>
        ''' Rows 04 down to 01 each declare the same seven fields (check box, panel, label, limit
        ''' spin box, shape combo box, width spin box and format button), told apart only by their
        ''' two-digit suffix.
        ''' </summary>
        Friend WithEvents checkPtile04 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelPtile04 As RenlevoControls.PanelNC
        Friend WithEvents labelPtile04 As RenlevoControls.LabelNC
        Friend WithEvents spinPtileLimit04 As RenlevoControls.SpinBoxNC
        Friend WithEvents comboPtileShape04 As RenlevoControls.ComboBoxNC
        Friend WithEvents spinPtileWidth04 As RenlevoControls.SpinBoxNC
        Friend WithEvents btnPtileFormat04 As RenlevoControls.ButtonNC
        Friend WithEvents checkPtile03 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelPtile03 As RenlevoControls.PanelNC
        Friend WithEvents labelPtile03 As RenlevoControls.LabelNC
        Friend WithEvents spinPtileLimit03 As RenlevoControls.SpinBoxNC
        Friend WithEvents comboPtileShape03 As RenlevoControls.ComboBoxNC
        Friend WithEvents spinPtileWidth03 As RenlevoControls.SpinBoxNC
        Friend WithEvents btnPtileFormat03 As RenlevoControls.ButtonNC
        Friend WithEvents checkPtile02 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelPtile02 As RenlevoControls.PanelNC
        Friend WithEvents labelPtile02 As RenlevoControls.LabelNC
        Friend WithEvents spinPtileLimit02 As RenlevoControls.SpinBoxNC
        Friend WithEvents comboPtileShape02 As RenlevoControls.ComboBoxNC
        Friend WithEvents spinPtileWidth02 As RenlevoControls.SpinBoxNC
        Friend WithEvents btnPtileFormat02 As RenlevoControls.ButtonNC
        Friend WithEvents label92 As RenlevoControls.LabelNC
        Friend WithEvents label91 As RenlevoControls.LabelNC
        Friend WithEvents label90 As RenlevoControls.LabelNC
        Friend WithEvents label93 As RenlevoControls.LabelNC
        Friend WithEvents checkPtile01 As RenlevoControls.CheckBoxNC
        Friend WithEvents panelPtile01 As RenlevoControls.PanelNC
        Friend WithEvents labelPtile01 As RenlevoControls.LabelNC
        Friend WithEvents spinPtileLimit01 As RenlevoControls.SpinBoxNC
        Friend WithEvents comboPtileShape01 As RenlevoControls.ComboBoxNC
        Friend WithEvents spinPtileWidth01 As RenlevoControls.SpinBoxNC
        Friend WithEvents btnPtileFormat01 As RenlevoControls.ButtonNC
        Friend WithEvents label94 As RenlevoControls.LabelNC
        Friend WithEvents comboDensityShape As RenlevoControls.ComboBoxNC
        Friend WithEvents checkShowBoxPlot As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' The error-bar group pairs check boxes for line, cross bar and symbol with combo boxes
        ''' for direction, type and multiplier, and buttons for line, fill and border.
        ''' </summary>
        Friend WithEvents checkErrorBarLine As RenlevoControls.CheckBoxNC
        Friend WithEvents label97 As RenlevoControls.LabelNC
        Friend WithEvents btnErrorBarLine As RenlevoControls.ButtonNC
        Friend WithEvents checkErrorBarCrossBar As RenlevoControls.CheckBoxNC
        Friend WithEvents comboErrorBarDirection As RenlevoControls.ComboBoxNC
        Friend WithEvents comboErrorBarType As RenlevoControls.ComboBoxNC
        Friend WithEvents label96 As RenlevoControls.LabelNC
        Friend WithEvents comboErrorBarMultiplier As RenlevoControls.ComboBoxNC
        Friend WithEvents label95 As RenlevoControls.LabelNC
        Friend WithEvents btnErrorBarFill As RenlevoControls.ButtonNC
        Friend WithEvents btnErrorBarBorder As RenlevoControls.ButtonNC
        ''' <summary>
        ''' Friend access makes these fields reachable from any code in the same assembly, not only
        ''' from the form itself.
        ''' </summary>
        Friend WithEvents checkErrorBarSymbol As RenlevoControls.CheckBoxNC

#End Region

    End Class
End Namespace
