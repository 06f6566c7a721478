Imports ZENDEZO.Enums
Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport
#Region " General Settings "
    ''' <summary>
    ''' Each dependent value is loaded only when its flag is on, so a disabled option keeps whatever
    ''' value and text its field already held. The four form arrays are created with bounds 0 to 7,
    ''' but only slots 1 to 7 are filled: slot 1 gets control 44 and id 45, slot 7 gets control 62
    ''' and id 63. Slot 0 keeps the default values. Some controls are read twice: control 30 sets
    ''' both SecondValue and LowerLimit, control 52 sets both FormVisible(3) and ConnectPoints, and
    ''' control 36 sets both the alpha choice and Intercept. Spacing is given the non-empty row
    ''' count through Losses.
    ''' </summary>
    Private Sub LoadSettings()
        'Line: 5531
        Chunk = PanelObjects(21).V(0)

        'Line: 5532
        Bound = PanelObjects(23).V(0)

        'Line: 5533
        Offset22 = PanelObjects(25).V(0)

        'Line: 5534
        HasTitle = PanelObjects(27).V(0)

        'Line: 5535
        If HasTitle Then
            'Line: 5536
            Variance = SpecialFunctions.ToDouble2(PanelObjects(132).V(0))
            'Line: 5537
            Notes = VB.Format(Variance, "") & StringTable.ReadString(29421)
            'Line: 5538
            Location = SpecialFunctions.ToDouble2(PanelObjects(134).V(0))
            'Line: 5539
            Label = VB.Format(Location, "") & StringTable.ReadString(29421)
        End If

        'Line: 5540
        Index2 = PanelObjects(150).V(0)
        'Line: 5541
        Quota = PanelObjects(28).V(0)
        'Line: 5542
        Cap = PanelObjects(154).V(0)
        'Line: 5543
        If Quota Or Cap Then
            'Line: 5544
            BinWidth = SpecialFunctions.ToDouble2(PanelObjects(29).V(0))
            'Line: 5545
            BinWidthText = VB.Format(BinWidth, "") & StringTable.ReadString(29421)
            'Line: 5546
            SecondValue = SpecialFunctions.ToDouble2(PanelObjects(30).V(0))

            'Line: 5547
            ThirdLabel = ListSamples.FormatNumberValue(SecondValue, _ratioFormat.AlphaTitle)
        End If
        'Line: 5548
        ShowLegend = PanelObjects(31).V(0)
        'Line: 5549
        Batch = PanelObjects(32).V(0)

        'Line: 5550
        If Batch Then
            'Line: 5551
            Bandwidth = SpecialFunctions.ToDouble2(PanelObjects(33).V(0))
            'Line: 5552
            BandwidthText = VB.Format(Bandwidth, "") & StringTable.ReadString(29421)
        End If
        'Line: 5553
        HasAlphaLevel = PanelObjects(35).V(0)
        'Line: 5554
        If HasAlphaLevel Then

            'Line: 5555
            If PanelObjects(36).V(0) = 0 Then
                'Line: 5556
                Alpha = 0.05
            Else
                ' The selector acts as a two-way switch: 0 gives 0.05, and any other value, such
                ' as 1 or 2, gives 0.1. The chosen level is then formatted with the same
                ' AlphaTitle format used for the other numeric labels.
                Alpha = 0.1
            End If

            'Line: 5557
            AlphaText = ListSamples.FormatNumberValue(Alpha, _ratioFormat.AlphaTitle)
        End If

        'Line: 5558
        Frame = PanelObjects(37).V(0)
        'Line: 5559
        ShowFrame = PanelObjects(40).V(0)
        'Line: 5560
        HasScaleFactor = PanelObjects(66).V(0)
        'Line: 5561
        If HasScaleFactor Then
            'Line: 5562
            ScaleFactor = SpecialFunctions.ToDouble2(PanelObjects(67).V(0))
            'Line: 5563
            FourthLabel = ListSamples.FormatNumberValue(ScaleFactor, _ratioFormat.AlphaTitle)
        End If
        'Line: 5564
        HasAxisMinimum = PanelObjects(68).V(0)
        'Line: 5565
        If HasAxisMinimum Then
            'Line: 5566
            AxisMinimum = SpecialFunctions.ToDouble2(PanelObjects(69).V(0))
            'Line: 5567
            AxisMinimumText = ListSamples.FormatNumberValue(AxisMinimum, _ratioFormat.AlphaTitle)
        End If

        'Line: 5568
        HasAxisMaximum = PanelObjects(70).V(0)
        'Line: 5569
        If HasAxisMaximum Then
            'Line: 5570
            AxisMaximum = SpecialFunctions.ToDouble2(PanelObjects(71).V(0))
            'Line: 5571
            AxisMaximumText = ListSamples.FormatNumberValue(AxisMaximum, _ratioFormat.AlphaTitle)
        End If
        'Line: 5572
        Limit2 = PanelObjects(73).V(0)
        'Line: 5573
        HasTickSpacing = PanelObjects(76).V(0)
        'Line: 5574
        If HasTickSpacing Then
            'Line: 5575
            SixthValue = SpecialFunctions.ToDouble2(PanelObjects(77).V(0))
            'Line: 5576
            SeventhLabel = ListSamples.FormatNumberValue(SixthValue, _ratioFormat.AlphaTitle)
        End If
        'Line: 5577
        MarkerStyle = PanelObjects(138).V(0)
        'Line: 5578
        HasMarkerSize = PanelObjects(141).V(0)
        'Line: 5579
        If HasMarkerSize Then
            'Line: 5580
            MarkerSize = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
            'Line: 5581
            EighthLabel = ListSamples.FormatNumberValue(MarkerSize, _ratioFormat.AlphaTitle)
        End If
        'Line: 5582
        Groupsize = PanelObjects(144).V(0)
        'Line: 5583
        Cutoff = PanelObjects(147).V(0)
        'Line: 5584
        If Cutoff Then
            'Line: 5585
            AlternateSignificanceLevel = SpecialFunctions.ToDouble2(PanelObjects(148).V(0))
            'Line: 5586
            LineWidthText = ListSamples.FormatNumberValue(AlternateSignificanceLevel, _ratioFormat.AlphaTitle)
        End If

        'Line: 5587
        FormFlags = New Integer(7) {}
        'Line: 5588
        FormIds = New Integer(7) {}
        'Line: 5589
        FormVisible = New Integer(7) {}
        'Line: 5590
        FormTypes = New _FormType(7) {}
        'Line: 5591
        Bucket = PanelObjects(44).V(0)
        'Line: 5592
        FormFlags(1) = Bucket
        'Line: 5593
        FormIds(1) = 45
        'Line: 5594
        FormVisible(1) = PanelObjects(46).V(0)
        'Line: 5595
        FormTypes(1) = _FormType.BoxPlotFrm1
        'Line: 5596
        SecondFormFlag = PanelObjects(47).V(0)
        'Line: 5597
        FormFlags(2) = SecondFormFlag
        'Line: 5598
        FormIds(2) = 48
        'Line: 5599
        FormVisible(2) = PanelObjects(49).V(0)
        'Line: 5600
        FormTypes(2) = _FormType.DotPlotFrm1
        'Line: 5601
        Phase = PanelObjects(50).V(0)
        'Line: 5602
        FormFlags(3) = Phase
        'Line: 5603
        FormIds(3) = 51
        'Line: 5604
        FormVisible(3) = PanelObjects(52).V(0)
        'Line: 5605
        FormTypes(3) = _FormType.PercentileFrm1
        'Line: 5606
        FourthFormFlag = PanelObjects(53).V(0)
        'Line: 5607
        FormFlags(4) = FourthFormFlag
        'Line: 5608
        FormIds(4) = 54
        'Line: 5609
        FormVisible(4) = PanelObjects(55).V(0)
        'Line: 5610
        FormTypes(4) = _FormType.ErrorBarFrm1
        'Line: 5611
        FifthFormFlag = PanelObjects(56).V(0)
        'Line: 5612
        FormFlags(5) = FifthFormFlag
        'Line: 5613
        FormIds(5) = 57
        'Line: 5614
        FormVisible(5) = PanelObjects(58).V(0)
        'Line: 5615
        FormTypes(5) = _FormType.HistogramFrm1
        'Line: 5616
        Epoch = PanelObjects(59).V(0)
        'Line: 5617
        FormFlags(6) = Epoch
        'Line: 5618
        FormIds(6) = 60
        'Line: 5619
        FormVisible(6) = PanelObjects(61).V(0)
        'Line: 5620
        FormTypes(6) = _FormType.DensityPlotFrm1
        'Line: 5621
        Checkpoint = PanelObjects(62).V(0)
        'Line: 5622
        FormFlags(7) = Checkpoint
        'Line: 5623
        FormIds(7) = 63
        'Line: 5624
        FormVisible(7) = PanelObjects(64).V(0)
        'Line: 5625
        FormTypes(7) = _FormType.ComboFrm1

        'Line: 5627
        HasNotes = PanelObjects(26).V(0)
        'Line: 5628
        ScatterPlotMake.ConnectPoints = PanelObjects(52).V(0)

        'Line: 5630
        Losses = ProcDataHelpers.GetNonEmptyRowCount
        'Line: 5631
        ActivePanel = 1

        'Line: 5633
        Spacing = Losses

        'Line: 5635
        LowerLimit = SpecialFunctions.ToDouble2(PanelObjects(30).V(0))
        'Line: 5636
        FirstLabel = ListSamples.FormatNumberValue(LowerLimit, _ratioFormat.AlphaTitle)
        'Line: 5637
        Intercept = SpecialFunctions.ToDouble2(PanelObjects(36).V(0))
        'Line: 5638
        Caption = ListSamples.FormatNumberValue(Intercept, _ratioFormat.AlphaTitle)

    End Sub
#End Region
    ''' <summary>
    ''' After the title and a blank row, each row has a label from the string table and a value
    ''' chosen by the state of a field. The variable row shows the display name only when VarNo is
    ''' positive; de holds just that number before SetFactorDefaults fills the rest. The two date
    ''' rows convert Power and Mode from OLE Automation day numbers only when TotalCount or
    ''' Dimension equals 1; a fraction of .5 means noon. Otherwise they show a fixed text. When
    ''' SampleId is 1, slope and Fraction rows follow, and a zero value switches to the fallback
    ''' text. For any other SampleId a single note row is written instead. Date.FromOADate throws on
    ''' values outside its supported range.
    ''' </summary>
    Private Sub WriteSummaryTable()

        'Line: 7063
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(749984), 0, _outputState)
        'Line: 7064
        AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)

        'Line: 7110
        Dim de As Factors.FactorType
        'Line: 7111
        If ValueKind.VarNo > 0 Then
            'Line: 7112
            de.Var.VarNo = ValueKind.VarNo
            'Line: 7113
            CellClassifier.SetFactorDefaults(de)
            'Line: 7114
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(752182), 0, ProcDataHelpers.GetVarDisplayName(de, Marker, 0), 0, _outputState, 3)
        Else
            'Line: 7115
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(752182), 0, StringTable.ReadString(1381017), 0, _outputState, 3)
        End If

        'Line: 7116
        If TotalCount = 1 Then
            'Line: 7117
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381046), 0, Date.FromOADate(Power).ToString(StringTable.ReadString(563509)), 0, _outputState, 3)
        Else
            'Line: 7118
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381046), 0, StringTable.ReadString(1381115), 0, _outputState, 3)
        End If
        'Line: 7119
        If Dimension = 1 Then
            'Line: 7120
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381190), 0, Date.FromOADate(Mode).ToString(StringTable.ReadString(563509)), 0, _outputState, 3)
        Else
            'Line: 7121
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381190), 0, StringTable.ReadString(1381115), 0, _outputState, 3)
        End If

        'Line: 7122
        If SampleId = 1 Then
            'Line: 7123
            AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)

            'Line: 7124
            If StandardError <> 0 Then
                'Line: 7125
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1373507), 0, Date.FromOADate(Slope).ToString(StringTable.ReadString(563509)) & StringTable.ReadString(1373530), 0, _outputState, 3)
            Else
                'Line: 7126
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1373507), 0, StringTable.ReadString(1381017), 0, _outputState, 3)
            End If
            'Line: 7127
            If Fraction <> 0 Then
                'Line: 7128
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(624606), 0, Fraction, 0, _outputState, 3)
                'Line: 7129
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1373682), 0, StringTable.ReadString(1373733) & Fraction & StringTable.ReadString(1373778), 0, _outputState, 3)
                'Line: 7130
                AutoReportModule.AppendFormattedNumber("", 0, StringTable.ReadString(1373815), 0, _outputState, 3)
            Else
                'Line: 7131
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(624606), 0, StringTable.ReadString(1381017), 0, _outputState, 3)
            End If
        Else
            'Line: 7132
            AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
            'Line: 7133
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381257), 0, _outputState, 3)
        End If



        'Line: 7219
        AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "",
                                   "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!,
                                   0.5!, 0.5!)

    End Sub

End Class
End Namespace
