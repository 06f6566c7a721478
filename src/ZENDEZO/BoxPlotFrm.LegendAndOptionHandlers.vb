' Turns radio-button selections on the box plot form into settings on _boxPlot, then calls
' RunBackgroundUpdate so the new settings take effect. Two shared handlers serve many buttons: one
' for where the legend goes, one for the remaining plot options. Both do nothing until _isReady is
' set, and both act only for a button that has just become checked. A case sets one or two model
' fields and, where needed, enables, disables, shows or hides the related control, so the form
' stays in step with the model.
Namespace ZENDEZO
Partial Public Class BoxPlotFrm
    Inherits Form

    ''' <summary>
    ''' Handles every legend placement button. The button's Name picks a pair of values:
    ''' Legend.Inside (0 or 1) and Legend.Position.
    ''' </summary>
    Private Sub LegendPositionChanged(ByVal d As Object, ByVal e As EventArgs)
        ' While _isReady is false, the whole handler is skipped, so neither the legend nor the
        ' update is touched.
        If _isReady Then
            ' The CType throws InvalidCastException if the sender is not a RadioButton. A button
            ' that is not checked falls through without any change or update.
            If CType(d, RadioButton).Checked Then
                ' The match is on control Name strings, so the first Case with an equal name wins.
                ' A checked button that matches no Case leaves the legend as it was but still
                ' reaches the update below.
                Select Case CType(d, RadioButton).Name
                    Case RadioButtonThirteen.Name
                        ' With Inside 0, the Position values run from 0 to 11 and then 13 to 16;
                        ' 12 is not used.
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 0
                    Case RadioButtonTwelve.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 1
                    Case RadioButtonEleven.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 2
                    Case RadioButtonTen.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 3
                    Case RadioButtonNine.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 4
                    Case RadioButtonEight.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 5
                    Case RadioButtonFour.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 6
                    Case RadioButtonThree.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 7
                    Case RadioButtonTwo.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 8
                    Case RadioButtonSeven.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 9
                    Case RadioButtonSix.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 10
                    Case RadioButtonFive.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 11
                    ' Example: checking RadioButtonSlot40 sets Inside 0 and Position 13, then one
                    ' background update runs.
                    Case RadioButtonSlot40.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 13
                    Case RadioButtonSlot38.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 14
                    Case RadioButtonSlot36.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 15
                    Case RadioButtonSlot34.Name
                        _boxPlot.Legend.Inside = 0
                        _boxPlot.Legend.Position = 16
                    ' With Inside 1, only Positions 0 to 5, 7, 10 and 12 occur. The order of the
                    ' Cases does not follow the order of the Position values.
                    Case RadioButtonOne.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 0
                    Case RadioButtonTwentyOne.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 1
                    Case RadioButtonTwenty.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 2
                    Case RadioButtonSixteen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 3
                    Case RadioButtonFifteen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 4
                    Case RadioButtonFourteen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 5
                    Case RadioButtonNineteen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 7
                    Case RadioButtonEighteen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 12
                    Case RadioButtonSeventeen.Name
                        _boxPlot.Legend.Inside = 1
                        _boxPlot.Legend.Position = 10
                End Select

                ' Runs once for each checked selection, whichever Case matched.
                RunBackgroundUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves several separate option groups: interval width, orientation, fence type,
    ''' median, whisker and crossbar sources, error-bar line source, bin type and custom limits.
    ''' Each Case writes one model field, and most also adjust a dependent control.
    ''' </summary>
    Private Sub BoxPlotOptionChanged(ByVal d As Object, ByVal e As EventArgs)
        If _isReady Then
            ' As with the legend, only the newly checked button acts, so the update below runs
            ' only after a button becomes checked.
            If CType(d, RadioButton).Checked Then
                Select Case CType(d, RadioButton).Name
                    Case RadioButtonSlot2.Name
                        _boxPlot.Density.IntWidthMethod = 0
                        ' The spin box is enabled only while IntWidthMethod is 1.
                        GetSpinBoxSlot3().Enabled = False
                    Case RadioButtonSlot1.Name
                        _boxPlot.Density.IntWidthMethod = 1
                        GetSpinBoxSlot3().Enabled = True
                    ' A change of orientation also calls ApplyAxisLayout at once, before the
                    ' background update, which other cases do not do.
                    Case RadioButtonNC8.Name
                        _boxPlot.PlotData.Orientation = 1
                        _boxPlot.ApplyAxisLayout()
                    Case RadioButtonNC10.Name
                        _boxPlot.PlotData.Orientation = 0
                        _boxPlot.ApplyAxisLayout()
                    ' The two fence types swap Panel06 and Panel07, so exactly one of them is
                    ' visible after either case.
                    Case RadioButton02.Name
                        _boxPlot.Box.FenceType = 0
                        GetPanel07().Visible = False
                        GetPanel06().Visible = True
                    Case RadioButton01.Name
                        _boxPlot.Box.FenceType = 1
                        GetPanel06().Visible = False
                        GetPanel07().Visible = True
                    ' For the median, the whiskers, the crossbars and the error-bar line, one
                    ' pattern holds: value 1 (or Parent) disables the matching button, and 0 (or
                    ' Custom) enables it.
                    Case RadioButtonNC2.Name
                        _boxPlot.Box.SourceMedian = 1
                        GetButton03().Enabled = False
                    Case RadioButtonNC1.Name
                        _boxPlot.Box.SourceMedian = 0
                        GetButton03().Enabled = True
                    ' Side(0) and Side(1) each keep their own whisker and crossbar source, and
                    ' each has its own button.
                    Case RadioButton06.Name
                        _boxPlot.Box.Side(0).SourceWhisker = 1
                        GetButton07().Enabled = False
                    Case RadioButton05.Name
                        _boxPlot.Box.Side(0).SourceWhisker = 0
                        GetButton07().Enabled = True
                    Case RadioButton04.Name
                        _boxPlot.Box.Side(1).SourceWhisker = 1
                        GetButton09().Enabled = False
                    Case RadioButton03.Name
                        _boxPlot.Box.Side(1).SourceWhisker = 0
                        GetButton09().Enabled = True
                    Case RadioButton10.Name
                        _boxPlot.Box.Side(0).SourceCrossbar = 1
                        GetButton112().Enabled = False
                    Case RadioButton09.Name
                        _boxPlot.Box.Side(0).SourceCrossbar = 0
                        GetButton112().Enabled = True
                    Case RadioButton08.Name
                        _boxPlot.Box.Side(1).SourceCrossbar = 1
                        GetButton10().Enabled = False
                    Case RadioButton07.Name
                        _boxPlot.Box.Side(1).SourceCrossbar = 0
                        GetButton10().Enabled = True
                    ' These two buttons are reached through getter calls rather than fields, but
                    ' the matching still compares Names.
                    Case GetRadioButton3().Name
                        _boxPlot.ErrBar.LineSource = Enums._ParentCustom.Parent
                        GetButtonControl44().Enabled = False
                    Case GetRadioButton1().Name
                        _boxPlot.ErrBar.LineSource = Enums._ParentCustom.Custom
                        GetButtonControl44().Enabled = True
                    ' All three bin-type buttons call ApplyBinType without passing which button
                    ' was checked.
                    Case RadioButton5.Name
                        ApplyBinType()
                    Case RadioButton9.Name
                        ApplyBinType()
                    Case RadioButton7.Name
                        ApplyBinType()
                    ' Only these two cases set _dataLimitsChanged to 1, and nothing in this
                    ' handler clears it again.
                    Case RadioButtonControl2.Name
                        _boxPlot.Ex.Custom = 0
                        _dataLimitsChanged = 1
                        GetPanelControl7().Enabled = False
                    Case RadioButtonControl1.Name
                        _boxPlot.Ex.Custom = 1
                        _dataLimitsChanged = 1
                        GetPanelControl7().Enabled = True
                End Select

                ' Runs after the Select, so even an unmatched checked button leads to an update.
                RunBackgroundUpdate()
            End If
        End If
    End Sub
End Class
End Namespace
