' Turns radio-button choices on the violin plot form into settings on _violinPlot, then redraws
' the plot through RunPlotWorker. OnLegendRadioChanged maps each legend button to a pair of Inside
' and Position values. OnPlotOptionRadioChanged sets density, orientation, box, error-bar and bin
' options, and turns on or off the controls that depend on them. Both handlers use the same
' guards: nothing happens while _isReady is false, and only the newly checked button acts.
Imports RENLEVO

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of the buttons does not match the order of the values they set, so read the
    ''' mapping from the Case list, not from the button names. For example, ThirteenthRadioButton
    ''' gives Inside 0 and Position 0, while FirstRadioButton gives Inside 1 and Position 0.
    ''' </summary>
    Private Sub OnLegendRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Returns early while _isReady is false, so check changes at that time neither write
        ' settings nor rerun the worker.
        If Not _isReady Then Return
        Dim selected As RadioButton = CType(sender, RadioButton)
        ' Acts only for the button that became checked; a button that was just unchecked exits
        ' without changes or a rerun, so each switch redraws once.
        If selected.Checked Then
            ' Cases are matched on the Name string, in order, and the first match wins. A name
            ' with no Case changes nothing but still reaches RunPlotWorker.
            Select Case selected.Name
                Case ThirteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 0
                Case TwelfthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 1
                Case EleventhRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 2
                Case TenthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 3
                Case NinthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 4
                Case EighthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 5
                Case FourthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 6
                Case ThirdRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 7
                Case SecondRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 8
                Case SeventhRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 9
                Case SixthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 10
                Case FifthRadioButton.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 11
                Case RadioButton21.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 13
                Case RadioButton20.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 14
                Case RadioButton19.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 15
                Case RadioButton18.Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 16
                ' From here Inside is 1. Position numbers repeat those of the Inside 0 block, so a
                ' choice is identified only by both properties together.
                Case FirstRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 0
                Case TwentyFirstRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 1
                Case TwentiethRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 2
                Case SixteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 3
                Case FifteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 4
                Case FourteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 5
                Case NineteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 7
                Case EighteenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 12
                Case SeventeenthRadioButton.Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 10
            End Select
            ' Runs after the Case has written its settings, so the worker sees the new values.
            RunPlotWorker()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same guards as the legend handler. Besides writing plot settings, each choice turns
    ''' on, turns off or swaps the controls that only apply to it.
    ''' </summary>
    Private Sub OnPlotOptionRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isReady Then Return
        Dim selected As RadioButton = CType(sender, RadioButton)
        If selected.Checked Then
            Select Case selected.Name
                Case RadioIWidthAuto.Name
                    ' Value 0 turns off the spin box returned by GetSpinBox24, and the percent
                    ' choice (value 1) turns it back on.
                    _violinPlot.Density.IntWidthMethod = 0
                    GetSpinBox24().Enabled = False
                Case RadioIWidthPcnt.Name
                    _violinPlot.Density.IntWidthMethod = 1
                    GetSpinBox24().Enabled = True
                Case RadioButtonSlot3.Name
                    ' Orientation is stored before ApplyOrientation is called, so the apply step
                    ' reads the new value. RadioButtonSlot3 gives 1 and RadioButtonSlot4 gives 0.
                    _violinPlot.PD.Orientation = 1
                    _violinPlot.ApplyOrientation()
                Case RadioButtonSlot4.Name
                    _violinPlot.PD.Orientation = 0
                    _violinPlot.ApplyOrientation()
                Case RadioButtonNC2.Name
                    ' The two fence types swap which of PanelNC6 and panelNc7 is visible, so
                    ' exactly one of them shows after either choice.
                    _violinPlot.Box.FenceType = 0
                    panelNc7.Visible = False
                    PanelNC6.Visible = True
                Case RadioButtonNC1.Name
                    _violinPlot.Box.FenceType = 1
                    PanelNC6.Visible = False
                    panelNc7.Visible = True
                Case RadioButton2.Name
                    ' For the median, whisker and crossbar sources, value 1 turns off the paired
                    ' button and value 0 turns it on. Side(0) and Side(1) each have their own
                    ' buttons.
                    _violinPlot.Box.SourceMedian = 1
                    ButtonNC3.Enabled = False
                Case RadioButton1.Name
                    _violinPlot.Box.SourceMedian = 0
                    ButtonNC3.Enabled = True
                Case RadioButtonNC6.Name
                    _violinPlot.Box.Side(0).SourceWhisker = 1
                    ButtonNC7.Enabled = False
                Case RadioButtonNC5.Name
                    _violinPlot.Box.Side(0).SourceWhisker = 0
                    ButtonNC7.Enabled = True
                Case RadioButtonNC4.Name
                    _violinPlot.Box.Side(1).SourceWhisker = 1
                    ButtonNC9.Enabled = False
                Case RadioButtonNC3.Name
                    _violinPlot.Box.Side(1).SourceWhisker = 0
                    ButtonNC9.Enabled = True
                Case RadioButtonNC10.Name
                    _violinPlot.Box.Side(0).SourceCrossbar = 1
                    ButtonNC11.Enabled = False
                Case RadioButtonNC9.Name
                    _violinPlot.Box.Side(0).SourceCrossbar = 0
                    ButtonNC11.Enabled = True
                Case RadioButtonNC8.Name
                    _violinPlot.Box.Side(1).SourceCrossbar = 1
                    ButtonNC10.Enabled = False
                Case RadioButtonNC7.Name
                    _violinPlot.Box.Side(1).SourceCrossbar = 0
                    ButtonNC10.Enabled = True
                Case QuartileRadioButton.Name
                    ' Parent turns off ButtonControl25 and Custom turns it on, following the same
                    ' pattern as the sources above.
                    _violinPlot.ErrBar.LineSource = Enums._ParentCustom.Parent
                    ButtonControl25.Enabled = False
                Case LinearRadioButton.Name
                    _violinPlot.ErrBar.LineSource = Enums._ParentCustom.Custom
                    ButtonControl25.Enabled = True
                Case RadioButton42.Name
                    ' All three bin buttons call ApplyBinType with no argument, so the chosen
                    ' button is not passed to it.
                    ApplyBinType()
                Case RadioButton46.Name
                    ApplyBinType()
                Case RadioButton44.Name
                    ApplyBinType()
                Case RadioButton02.Name
                    ' Both choices set _customErrorSet to 1; they differ only in Ex.Custom and
                    ' whether Panel112 is enabled.
                    _violinPlot.Ex.Custom = 0
                    _customErrorSet = 1
                    Panel112.Enabled = False
                Case RadioButton01.Name
                    _violinPlot.Ex.Custom = 1
                    _customErrorSet = 1
                    Panel112.Enabled = True
            End Select

            ' Reruns the plot for every checked option, including bin choices after ApplyBinType
            ' has run.
            RunPlotWorker()
        End If
    End Sub

End Class
End Namespace
