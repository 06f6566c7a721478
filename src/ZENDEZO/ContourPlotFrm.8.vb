Imports RenlevoControls
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.Presentation
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits Form

    Private Sub HandleInputChanged(d As Object, e As EventArgs)
        ' Until _initialized is set, edits are ignored. Nothing is copied into ContourPlot and
        ' nothing is redrawn, including changes made while the boxes are being filled.
        If _initialized Then
            Dim sName As String
            ' The cast throws InvalidCastException if the sender is not a ComboBox, so this
            ' handler must only be attached to ComboBox events.
            sName = CType(d, ComboBox).Name
            ' Boxes are matched by Name, so control names must be unique. The first matching
            ' branch wins, and an unmatched box still reaches the redraw check below.
            If sName = GetComboBoxNCSlot02.Name Then
                ContourPlot.Legend.TextLabels(0).TxT.Text = GetComboBoxNCSlot02.Text
            ElseIf sName = get_ComboBox05.Name Then
                ContourPlot.Axis(0).Label.Text = get_ComboBox05.Text
            ElseIf sName = GetComboBoxTwo2.Name Then
                ContourPlot.Axis(1).Label.Text = GetComboBoxTwo2.Text
            ElseIf sName = get_ComboBox06.Name Then
                ContourPlot.Axis(2).Label.Text = get_ComboBox06.Text
            ElseIf sName = GetComboBoxOne2.Name Then
                ContourPlot.Axis(3).Label.Text = GetComboBoxOne2.Text
            ElseIf sName = get_ComboBox04.Name Then
                ContourPlot.Labs.Title1(2).Text = get_ComboBox04.Text
            ElseIf sName = get_ComboBox03.Name Then
                ContourPlot.Labs.Title2(2).Text = get_ComboBox03.Text
            ElseIf sName = get_ComboBox02.Name Then
                ContourPlot.Labs.Title1(3).Text = get_ComboBox02.Text
            ElseIf sName = get_ComboBox01.Name Then
                ContourPlot.Labs.Title2(3).Text = get_ComboBox01.Text
            ElseIf sName = GetComboBox4.Name Then
                ContourPlot.Labs.Title1(0).Text = GetComboBox4.Text
            ElseIf sName = GetComboBox3.Name Then
                ContourPlot.Labs.Title2(0).Text = GetComboBox3.Text
            ElseIf sName = GetComboBox22.Name Then
                ContourPlot.Labs.Title1(1).Text = GetComboBox22.Text
            ElseIf sName = GetComboBox12.Name Then
                ContourPlot.Labs.Title2(1).Text = GetComboBox12.Text
            ElseIf sName = get_FifthComboBoxNc.Name Then
                ContourPlot.Legend.Label.Text = get_FifthComboBoxNc.Text
                'Legend title
            ElseIf sName = ComboBox05.Name Then
                ContourPlot.Legend.Label2.Text = ComboBox05.Text
                'Legend text
            ElseIf sName = GetComboBoxC.Name Then
                ContourPlot.Axis(0).Ref.MaxHold = GetComboBoxC.Text
                ' Axes 0 and 1 share one reference setting. The copy is taken from axis 0 after it
                ' is assigned, so the pair stays equal.
                ContourPlot.Axis(1).Ref.MaxHold = ContourPlot.Axis(0).Ref.MaxHold
            ElseIf sName = GetComboBoxD.Name Then
                ContourPlot.Axis(0).Ref.MinHold = GetComboBoxD.Text
                ContourPlot.Axis(1).Ref.MinHold = ContourPlot.Axis(0).Ref.MinHold
            ElseIf sName = GetComboBoxA.Name Then
                ContourPlot.Axis(3).Ref.MaxHold = GetComboBoxA.Text
                ' Here axis 3 is the source and axis 2 mirrors it, the reverse of the 0/1
                ' ordering.
                ContourPlot.Axis(2).Ref.MaxHold = ContourPlot.Axis(3).Ref.MaxHold
            ElseIf sName = GetComboBoxB.Name Then
                ContourPlot.Axis(3).Ref.MinHold = GetComboBoxB.Text
                ContourPlot.Axis(2).Ref.MinHold = ContourPlot.Axis(3).Ref.MinHold
            ElseIf sName = get_ComboBox39.Name Then
                ' CInt rounds half to even, so 2.5 gives 2 and 3.5 gives 4. A value outside the
                ' Int32 range throws OverflowException.
                ContourPlot.ObsPerGridPt = CInt(SpecialFunctions.ToDouble2(get_ComboBox39.Text))
            ElseIf sName = get_ComboBox37.Name Then
                ContourPlot.SmoothFactor = SpecialFunctions.ToDouble2(get_ComboBox37.Text)
            ElseIf sName = GetComboBoxG.Name Then
                ContourPlot.Axis(0).Ref.MaxLineStr = GetComboBoxG.Text
                ContourPlot.Axis(1).Ref.MaxLineStr = ContourPlot.Axis(0).Ref.MaxLineStr
            ElseIf sName = GetComboBoxH.Name Then
                ContourPlot.Axis(0).Ref.MinLineStr = GetComboBoxH.Text
                ContourPlot.Axis(1).Ref.MinLineStr = ContourPlot.Axis(0).Ref.MinLineStr
            ElseIf sName = GetComboBoxE.Name Then
                ContourPlot.Axis(3).Ref.MaxLineStr = GetComboBoxE.Text
                ContourPlot.Axis(2).Ref.MaxLineStr = ContourPlot.Axis(3).Ref.MaxLineStr
            ElseIf sName = GetComboBoxF.Name Then
                ContourPlot.Axis(3).Ref.MinLineStr = GetComboBoxF.Text
                ContourPlot.Axis(2).Ref.MinLineStr = ContourPlot.Axis(3).Ref.MinLineStr
            ElseIf sName = GetComboBoxL.Name Then
                ' Crossings are stored as the raw text, with no parsing.
                ContourPlot.Axis(3).CrossesAxis = GetComboBoxL.Text
            ElseIf sName = GetComboBoxK.Name Then
                ContourPlot.Axis(2).CrossesAxis = GetComboBoxK.Text
            ElseIf sName = GetComboBoxI.Name Then
                ContourPlot.Axis(0).CrossesAxis = GetComboBoxI.Text
            ElseIf sName = GetComboBoxJ.Name Then
                ContourPlot.Axis(1).CrossesAxis = GetComboBoxJ.Text
            ElseIf sName = GetComboBoxR.Name Then
                ' The flag is set before the limit is parsed, so it stays at 1 even if parsing
                ' fails. It is never cleared in this handler.
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.XMin = SpecialFunctions.ToDouble2(GetComboBoxR.Text)
            ElseIf sName = GetComboBoxQ.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.XMax = SpecialFunctions.ToDouble2(GetComboBoxQ.Text)
            ElseIf sName = GetLevelComboBox.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.YMin = SpecialFunctions.ToDouble2(GetLevelComboBox.Text)
            ElseIf sName = GetUnitComboBox.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.YMax = SpecialFunctions.ToDouble2(GetUnitComboBox.Text)
            ElseIf sName = GetComboBoxFive.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.ZMin = SpecialFunctions.ToDouble2(GetComboBoxFive.Text)
            ElseIf sName = GetComboBoxFour.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.ZMax = SpecialFunctions.ToDouble2(GetComboBoxFour.Text)
            ElseIf sName = GetComboBoxP.Name Then  'Line 1 and Line 2 combo
                ' The new text must be stored before BuildExtraLines runs, because the lines are
                ' rebuilt from all four grid-line texts together. The vertical labels are rebuilt
                ' afterwards from that result.
                ContourPlot.GridLine1(0).Txt = GetComboBoxP.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = GetComboBoxM.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine2(0).Txt = GetComboBoxM.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = GetComboBoxO.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine1(1).Txt = GetComboBoxO.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = GetComboBoxN.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine2(1).Txt = GetComboBoxN.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = GetComboBoxNCSlot88.Name Then
                ContourPlot.GradientLegend.Title.Text = GetComboBoxNCSlot88.Text
            End If
            ' _previousText is one field shared by every box. It holds the text of the last change
            ' that triggered a redraw. A different box holding that same text therefore starts no
            ' redraw.
            If CType(d, ComboBox).Text <> _previousText Then
                'This ensures they changed the combo instead of just clicking it.
                StartPlotWorker()
                ' The text is recorded only after the worker has been started. It is not recorded
                ' when the text was unchanged.
                _previousText = CType(d, ComboBox).Text
            End If
        End If
    End Sub
End Class
End Namespace
