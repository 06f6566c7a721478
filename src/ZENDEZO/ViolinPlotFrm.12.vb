Imports RENLEVO

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnLegendRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Setting buttons from code before _isReady is true still raises this event, so the guard
        ' keeps that setup from writing into _violinPlot or redrawing.
        If Not _isReady Then Return
        Dim selected As RadioButton = CType(sender, RadioButton)
        ' Only the button that became checked acts, so one switch between two buttons applies and
        ' redraws once, not twice.
        If selected.Checked Then
            ' Cases match on Name, so every listed button needs a distinct name; with a duplicate,
            ' the first matching Case wins.
            Select Case selected.Name
                Case GetThirteenthRadioButton().Name
                    ' Inside and Position together pick the legend slot. Outside uses Position 0
                    ' to 11 and 13 to 16; inside uses 0 to 5, 7, 10 and 12. A Position value alone
                    ' does not say where the legend goes.
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 0
                Case GetTwelfthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 1
                Case GetEleventhRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 2
                Case GetTenthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 3
                Case GetNinthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 4
                Case GetEighthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 5
                Case GetFourthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 6
                Case GetThirdRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 7
                Case GetSecondRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 8
                Case GetSeventhRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 9
                Case GetSixthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 10
                Case GetFifthRadioButton().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 11
                Case GetRadioButton21().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 13
                Case GetRadioButton20().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 14
                Case GetRadioButton19().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 15
                Case GetRadioButton18().Name
                    _violinPlot.Legend.Inside = 0
                    _violinPlot.Legend.Position = 16
                Case GetFirstRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 0
                Case GetTwentyFirstRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 1
                Case GetTwentiethRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 2
                Case GetSixteenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 3
                Case GetFifteenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 4
                Case GetFourteenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 5
                Case GetNineteenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 7
                Case GetEighteenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 12
                Case GetSeventeenthRadioButton().Name
                    _violinPlot.Legend.Inside = 1
                    _violinPlot.Legend.Position = 10
            End Select
            ' This redraw also runs when the checked button matches no Case.
            RunPlotWorker()
        End If
    End Sub
    Private Sub OnPlotOptionRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isReady Then Return
        Dim selected As RadioButton = CType(sender, RadioButton)
        If selected.Checked Then
            Select Case selected.Name
                Case GetRadioIWidthAuto().Name
                    ' The spin box only takes input for the percentage method (1).
                    _violinPlot.Density.IntWidthMethod = 0
                    GetSpinBox24().Enabled = False
                Case GetRadioIWidthPcnt().Name
                    _violinPlot.Density.IntWidthMethod = 1
                    GetSpinBox24().Enabled = True
                Case GetRadioButtonSlot3().Name
                    ' ApplyOrientation is called after PD.Orientation is set, so it acts on the
                    ' new value.
                    _violinPlot.PD.Orientation = 1
                    _violinPlot.ApplyOrientation()
                Case GetRadioButtonSlot4().Name
                    _violinPlot.PD.Orientation = 0
                    _violinPlot.ApplyOrientation()
                Case GetRadioButtonNC2().Name
                    ' Each fence type shows its own panel and hides the other, so only one of
                    ' PanelNC6 and PanelNC7 is visible.
                    _violinPlot.Box.FenceType = 0
                    GetPanelNC7().Visible = False
                    GetPanelNC6().Visible = True
                Case GetRadioButtonNC1().Name
                    _violinPlot.Box.FenceType = 1
                    GetPanelNC6().Visible = False
                    GetPanelNC7().Visible = True
                Case GetRadioButton2().Name
                    ' Source 1 disables the matching button and source 0 enables it. The same rule
                    ' holds for each whisker and crossbar side below.
                    _violinPlot.Box.SourceMedian = 1
                    GetButtonNC3().Enabled = False
                Case GetRadioButton1().Name
                    _violinPlot.Box.SourceMedian = 0
                    GetButtonNC3().Enabled = True
                Case GetRadioButtonNC6().Name
                    ' Side(0) and Side(1) keep separate whisker and crossbar sources, each with
                    ' its own button.
                    _violinPlot.Box.Side(0).SourceWhisker = 1
                    GetButtonNC7().Enabled = False
                Case GetRadioButtonNC5().Name
                    _violinPlot.Box.Side(0).SourceWhisker = 0
                    GetButtonNC7().Enabled = True
                Case GetRadioButtonNC4().Name
                    _violinPlot.Box.Side(1).SourceWhisker = 1
                    GetButtonNC9().Enabled = False
                Case GetRadioButtonNC3().Name
                    _violinPlot.Box.Side(1).SourceWhisker = 0
                    GetButtonNC9().Enabled = True
                Case GetRadioButtonNC10().Name
                    _violinPlot.Box.Side(0).SourceCrossbar = 1
                    GetButtonNC11().Enabled = False
                Case GetRadioButtonNC9().Name
                    _violinPlot.Box.Side(0).SourceCrossbar = 0
                    GetButtonNC11().Enabled = True
                Case GetRadioButtonNC8().Name
                    _violinPlot.Box.Side(1).SourceCrossbar = 1
                    GetButtonNC10().Enabled = False
                Case GetRadioButtonNC7().Name
                    _violinPlot.Box.Side(1).SourceCrossbar = 0
                    GetButtonNC10().Enabled = True
                Case get_QuartileRadioButton().Name
                    ' The error bar button is enabled only for the Custom line source.
                    _violinPlot.ErrBar.LineSource = Enums._ParentCustom.Parent
                    GetButtonControl25().Enabled = False
                Case get_LinearRadioButton().Name
                    _violinPlot.ErrBar.LineSource = Enums._ParentCustom.Custom
                    GetButtonControl25().Enabled = True
                Case GetRadioButton42().Name
                    ' All three bin buttons call ApplyBinType, so the bin setting is worked out
                    ' there, not from which button fired.
                    ApplyBinType()
                Case GetRadioButton46().Name
                    ApplyBinType()
                Case GetRadioButton44().Name
                    ApplyBinType()
                Case GetRadioButton02().Name
                    ' _customErrorSet becomes 1 for either option, so it records that a choice was
                    ' made, not which one.
                    _violinPlot.Ex.Custom = 0
                    _customErrorSet = 1
                    GetPanel112().Enabled = False
                Case GetRadioButton01().Name
                    _violinPlot.Ex.Custom = 1
                    _customErrorSet = 1
                    GetPanel112().Enabled = True
            End Select

            RunPlotWorker()
        End If
    End Sub

End Class
End Namespace
