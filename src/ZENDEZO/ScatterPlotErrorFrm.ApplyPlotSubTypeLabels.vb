' Declares the X and Y error-bar, center-type, percentile and raw-data controls of this
' scatter-plot error form, and chooses its notes and title captions from the current plot subtype.
' ApplyPlotSubTypeLabels reads ScatterPlotIn.ScatterParms.PlotSubType and writes only the
' _notesText and _titleText fields, so code reading those fields sees the new captions only after
' this call.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls; X and Y each get
    ''' their own type, confidence-level, multiplier and low/high percentile boxes.
    ''' </summary>
    Friend WithEvents dropDownErrorYDirection As ComboBoxNC
    Friend WithEvents panelYErrorBarFormat As PanelNC
    Friend WithEvents panelXErrorBarFormat As PanelNC
    Friend WithEvents comboErrorXConfLevel As ComboBoxNC
    Friend WithEvents dropDownErrorXType As ComboBoxNC
    Friend WithEvents comboErrorXMultiplier As ComboBoxNC
    Friend WithEvents comboErrorYConfLevel As ComboBoxNC
    Friend WithEvents dropDownErrorYType As ComboBoxNC
    Friend WithEvents comboErrorYMultiplier As ComboBoxNC
    Friend WithEvents labelYCenter As LabelNC
    Friend WithEvents dropDownYCenterType As ComboBoxNC
    Friend WithEvents labelXCenter As LabelNC
    Friend WithEvents dropDownXCenterType As ComboBoxNC
    Friend WithEvents btnRawDataSymbols As ButtonNC
    Friend WithEvents checkShowRawDataSymbols As CheckBoxNC
    Friend WithEvents dropDownRawDataLoc As ComboBoxNC
    Friend WithEvents panelCenter As PanelNC
    Friend WithEvents comboErrorXPercentileHigh As ComboBoxNC
    Friend WithEvents comboErrorXPercentileLow As ComboBoxNC
    Friend WithEvents comboErrorYPercentileHigh As ComboBoxNC
    Friend WithEvents comboErrorYPercentileLow As ComboBoxNC
    Friend WithEvents dropDownErrorYTypeMedian As ComboBoxNC
    Friend WithEvents dropDownErrorXTypeMedian As ComboBoxNC
    Friend WithEvents labelXPerc2 As LabelNC
    Friend WithEvents labelXPerc1 As LabelNC
    Friend WithEvents labelYPerc2 As LabelNC
    Friend WithEvents labelYPerc1 As LabelNC
    Friend WithEvents checkCombineGroups As CheckBoxNC

    ''' <summary>
    ''' Sets both caption fields on every path, because Case Else catches any subtype not listed.
    ''' </summary>
    Private Sub ApplyPlotSubTypeLabels()
        Select Case ScatterPlotIn.ScatterParms.PlotSubType
            Case 3
                _notesText = "ScatterPlot with All Y Error Bars"
                _titleText = "ScatterPlot with All X Errors"
            Case 5
                _notesText = "ScatterPlot with X and Y Error Bars"
                _titleText = "ScatterPlot with X and Y Error Bars"
            Case 2
                _notesText = "ScatterPlot with All Y Error Bars"
                _titleText = "ScatterPlot with X and Y Error Bars"
            ' Subtypes 2, 27, 29 and 4 all yield the same notes and title pair.
            Case 27, 29
                _notesText = "ScatterPlot with All Y Error Bars"
                _titleText = "ScatterPlot with X and Y Error Bars"
            Case 4
                _notesText = "ScatterPlot with All Y Error Bars"
                _titleText = "ScatterPlot with X and Y Error Bars"
            Case 6
                _notesText = "ScatterPlot with Y Error Bars from Col2"
                _titleText = "ScatterPlot with X and Y Error Bars"
            Case 12
                _notesText = "ScatterPlot with Uneven Y Error Bars"
                _titleText = "ScatterPlot with Uneven X and Y Error Bars"

            ' Any unlisted subtype, such as 7, gets the same uneven captions as subtype 12.
            Case Else
                _notesText = "ScatterPlot with Uneven Y Error Bars"
                _titleText = "ScatterPlot with Uneven X and Y Error Bars"
                ' For subtype 31, each caption keeps the uneven text set just above as a suffix,
                ' joined by StringTable string 78222, so the notes text ends with "ScatterPlot
                ' with Uneven Y Error Bars".
                If ScatterPlotIn.ScatterParms.PlotSubType = 31 Then
                    _notesText = "ScatterPlot (Y) with Error Bars from X Variable" & StringTable.ReadString(78222) & _notesText
                    _titleText = "ScatterPlot (X) with Error Bars from X Variable" & StringTable.ReadString(78222) & _titleText
                End If
        End Select
    End Sub

End Class
End Namespace
