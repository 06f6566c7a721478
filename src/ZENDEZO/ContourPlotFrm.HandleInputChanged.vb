' Copies a value typed or picked in one of the form's combo boxes into the matching setting of
' ContourPlot, then starts a redraw through StartPlotWorker when the text really changed. One
' handler serves every combo box. It finds the sender by its Name and walks an If/ElseIf chain, so
' only the first matching branch runs. Axis reference settings are kept in pairs, axis 0 with axis
' 1 and axis 3 with axis 2. Grid line edits rebuild the extra lines and vertical labels before the
' redraw. The shared fields _initialized and _previousText decide whether anything is applied and
' whether the worker starts.
Imports RenlevoControls
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.Presentation
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits Form

    ''' <summary>
    ''' Expects d to be a ComboBox, since any other sender makes CType throw InvalidCastException.
    ''' Once the form is initialized, plot settings are updated on every call, but the worker starts
    ''' only on a real text change.
    ''' </summary>
    Private Sub HandleInputChanged(d As Object, e As EventArgs)
        ' Nothing is applied while _initialized is False, so events raised while the combos are
        ' first filled leave ContourPlot and _previousText untouched.
        If _initialized Then
            Dim sName As String
            ' Senders are matched by Name rather than by reference, and the chain stops at the
            ' first equal Name.
            sName = CType(d, ComboBox).Name
            If sName = ComboBoxNCSlot02.Name Then
                ContourPlot.Legend.TextLabels(0).TxT.Text = ComboBoxNCSlot02.Text
            ElseIf sName = ComboBox05.Name Then
                ContourPlot.Axis(0).Label.Text = ComboBox05.Text
            ElseIf sName = ComboBoxTwo2.Name Then
                ContourPlot.Axis(1).Label.Text = ComboBoxTwo2.Text
            ElseIf sName = ComboBox06.Name Then
                ContourPlot.Axis(2).Label.Text = ComboBox06.Text
            ElseIf sName = ComboBoxOne2.Name Then
                ContourPlot.Axis(3).Label.Text = ComboBoxOne2.Text
            ElseIf sName = ComboBox04.Name Then
                ContourPlot.Labs.Title1(2).Text = ComboBox04.Text
            ElseIf sName = ComboBox03.Name Then
                ContourPlot.Labs.Title2(2).Text = ComboBox03.Text
            ElseIf sName = ComboBox02.Name Then
                ContourPlot.Labs.Title1(3).Text = ComboBox02.Text
            ElseIf sName = ComboBox01.Name Then
                ContourPlot.Labs.Title2(3).Text = ComboBox01.Text
            ElseIf sName = ComboBox4.Name Then
                ContourPlot.Labs.Title1(0).Text = ComboBox4.Text
            ElseIf sName = ComboBox3.Name Then
                ContourPlot.Labs.Title2(0).Text = ComboBox3.Text
            ElseIf sName = ComboBox22.Name Then
                ContourPlot.Labs.Title1(1).Text = ComboBox22.Text
            ElseIf sName = ComboBox12.Name Then
                ContourPlot.Labs.Title2(1).Text = ComboBox12.Text
            ElseIf sName = FifthComboBoxNc.Name Then
                ContourPlot.Legend.Label.Text = FifthComboBoxNc.Text
                'Legend title
            ElseIf sName = ComboBox05.Name Then
                ContourPlot.Legend.Label2.Text = ComboBox05.Text
                'Legend text
            ElseIf sName = ComboBoxC.Name Then
                ' Axis 1 copies the value axis 0 stored rather than the raw text, so both axes
                ' hold whatever axis 0 kept after converting ComboBoxC.Text.
                ContourPlot.Axis(0).Ref.MaxHold = ComboBoxC.Text
                ContourPlot.Axis(1).Ref.MaxHold = ContourPlot.Axis(0).Ref.MaxHold
            ElseIf sName = ComboBoxD.Name Then
                ContourPlot.Axis(0).Ref.MinHold = ComboBoxD.Text
                ContourPlot.Axis(1).Ref.MinHold = ContourPlot.Axis(0).Ref.MinHold
            ElseIf sName = ComboBoxA.Name Then
                ' This uses the same pairing the other way round: axis 3 takes the text and axis 2
                ' mirrors axis 3's stored value.
                ContourPlot.Axis(3).Ref.MaxHold = ComboBoxA.Text
                ContourPlot.Axis(2).Ref.MaxHold = ContourPlot.Axis(3).Ref.MaxHold
            ElseIf sName = ComboBoxB.Name Then
                ContourPlot.Axis(3).Ref.MinHold = ComboBoxB.Text
                ContourPlot.Axis(2).Ref.MinHold = ContourPlot.Axis(3).Ref.MinHold
            ElseIf sName = ComboBox39.Name Then
                ContourPlot.ObsPerGridPt = CInt(SpecialFunctions.ToDouble2(ComboBox39.Text))
            ElseIf sName = ComboBox37.Name Then
                ContourPlot.SmoothFactor = SpecialFunctions.ToDouble2(ComboBox37.Text)
            ElseIf sName = ComboBoxG.Name Then
                ' The reference line strings follow the same pairs as MaxHold and MinHold: axis 1
                ' mirrors axis 0, and axis 2 mirrors axis 3.
                ContourPlot.Axis(0).Ref.MaxLineStr = ComboBoxG.Text
                ContourPlot.Axis(1).Ref.MaxLineStr = ContourPlot.Axis(0).Ref.MaxLineStr
            ElseIf sName = ComboBoxH.Name Then
                ContourPlot.Axis(0).Ref.MinLineStr = ComboBoxH.Text
                ContourPlot.Axis(1).Ref.MinLineStr = ContourPlot.Axis(0).Ref.MinLineStr
            ElseIf sName = ComboBoxE.Name Then
                ContourPlot.Axis(3).Ref.MaxLineStr = ComboBoxE.Text
                ContourPlot.Axis(2).Ref.MaxLineStr = ContourPlot.Axis(3).Ref.MaxLineStr
            ElseIf sName = ComboBoxF.Name Then
                ContourPlot.Axis(3).Ref.MinLineStr = ComboBoxF.Text
                ContourPlot.Axis(2).Ref.MinLineStr = ContourPlot.Axis(3).Ref.MinLineStr
            ElseIf sName = ComboBoxL.Name Then
                ' CrossesAxis is set per axis from the raw text, with no pairing between axes.
                ContourPlot.Axis(3).CrossesAxis = ComboBoxL.Text
            ElseIf sName = ComboBoxK.Name Then
                ContourPlot.Axis(2).CrossesAxis = ComboBoxK.Text
            ElseIf sName = ComboBoxI.Name Then
                ContourPlot.Axis(0).CrossesAxis = ComboBoxI.Text
            ElseIf sName = ComboBoxJ.Name Then
                ContourPlot.Axis(1).CrossesAxis = ComboBoxJ.Text
            ElseIf sName = ComboBoxR.Name Then
                ' Each of the six data limit branches sets _dataLimitsChanged to 1 and then writes
                ' the parsed text into one of XMin through ZMax. The flag records that a limit was
                ' edited by hand.
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.XMin = SpecialFunctions.ToDouble2(ComboBoxR.Text)
            ElseIf sName = ComboBoxQ.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.XMax = SpecialFunctions.ToDouble2(ComboBoxQ.Text)
            ElseIf sName = LevelComboBox.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.YMin = SpecialFunctions.ToDouble2(LevelComboBox.Text)
            ElseIf sName = UnitComboBox.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.YMax = SpecialFunctions.ToDouble2(UnitComboBox.Text)
            ElseIf sName = ComboBoxFive.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.ZMin = SpecialFunctions.ToDouble2(ComboBoxFive.Text)
            ElseIf sName = ComboBoxFour.Name Then
                _dataLimitsChanged = 1
                ContourPlot.DataLimits.ZMax = SpecialFunctions.ToDouble2(ComboBoxFour.Text)
            ElseIf sName = ComboBoxP.Name Then  'Line 1 and Line 2 combo
                ' All four grid line combos end in the same rebuild. The edited endpoint's Txt is
                ' stored first, so BuildExtraLines, given NumExtraLines, ExtraLines,
                ' ExtraLineAddEnds and all four grid lines, sees the new value.
                ' RebuildVerticalLabels then runs after the extra lines are built.
                ContourPlot.GridLine1(0).Txt = ComboBoxP.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = ComboBoxM.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine2(0).Txt = ComboBoxM.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = ComboBoxO.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine1(1).Txt = ComboBoxO.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = ComboBoxN.Name Then  'Line 1 and Line 2 combo
                ContourPlot.GridLine2(1).Txt = ComboBoxN.Text
                PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf sName = ComboBoxNCSlot88.Name Then
                ContourPlot.GradientLegend.Title.Text = ComboBoxNCSlot88.Text
            End If
            ' _previousText is one field shared by every combo. The text is compared with what the
            ' last worker start left, not with this combo's own earlier text. For example, opening
            ' a combo and closing it without choosing anything keeps the text equal, so no redraw
            ' starts.
            If CType(d, ComboBox).Text <> _previousText Then
                'This ensures they changed the combo instead of just clicking it.
                StartPlotWorker()
                ' The text is stored only after StartPlotWorker is called, so repeating the same
                ' text does not start the worker again.
                _previousText = CType(d, ComboBox).Text
            End If
        End If
    End Sub
End Class
End Namespace
