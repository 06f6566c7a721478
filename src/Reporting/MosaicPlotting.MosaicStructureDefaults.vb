' Resets a MosaicPlotStructure to a fixed baseline for one form kind. ApplyDefaults first sets
' NumFactors and allocates the nested arrays (grid lines, labels, PD, Meta). It then writes
' defaults into the plot area, legend, lines, labels and four axes. Bar settings come from
' ConfigureBarStyle, whose result later decides the legend symbol type. Axis label layout comes
' from ApplyAxisLayout, which reads PD.Orientation, so orientation must be set before it runs. All
' state lives in the structure's own fields.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module MosaicPlotting

    Partial Public Structure MosaicPlotStructure
        Implements ICloneable

        ''' <summary>
        ''' Only Formtype comes from the argument. Every other value is a constant or derives from
        ''' NumFactors, PlotType or GlobalSettings.DefaultStartIndex.
        ''' </summary>
        Friend Sub ApplyDefaults(formKind As _FormType)

			Formtype = formKind
			' NumFactors is set before anything reads it: ChooseByFlag, ConfigureBarStyle and the
			' branches further down. Because it is always 2 here, those branches always take their
			' two-factor path.
			NumFactors = 2

			Legend.ShowGroups = 1
			Legend.Active = 1

			PlotRenderer3.ResetAxisParams(3, Axis)

			' Each grid-line array gets two slots, index 0 and index 1, which are filled near the
			' end of this method.
			ReDim GridLine1(1)
			ReDim GridLine2(1)
			Legend.InitializeMargins()

			' Allocation has to come before the writes below, such as PD.Margin and Meta.iExtend,
			' which index into these arrays.
			Labs.Initialize()
			PD.AllocateArrays()
			Meta.AllocateArrays()

			Ex.Version = 0
			Ex.NumFactor1 = 4
			Ex.NumFactor2 = 3
			Ex.NumFactor3 = 2
			Ex.NumFactor4 = 1

			Dim Count As Integer = CellClassifier.ChooseByFlag(NumFactors, 0, 2)
			' PlotType is not assigned in this method, so ConfigureBarStyle sees whatever value
			' the structure already holds.
			ConfigureBarStyle(PlotType, NumFactors, BarS)

			BarS.ShowBarChart = 0

			Gap1 = 5
			Gap2 = 4
			Gap3 = 3
			Gap4 = 2

			' NumOrder is the upper bound, so ReDim creates eight slots (0 to 7). Each slot is
			' filled with its own index as an identity ordering.
			NumOrder = 7
			ReDim Order(NumOrder)
			Order(0) = 0
			Order(1) = 1
			Order(2) = 2
			Order(3) = 3
			Order(4) = 4
			Order(5) = 5
			Order(6) = 6
			Order(7) = 7

			' Upper bound 1000 gives 1001 slots for extra lines and their end settings.
			ReDim ExtraLines(1000)
			ReDim ExtraLineAddEnds(1000)

			PD.Orientation = 0
			PD.DataWidth = 500
			PD.DataHeight = 500

			PD.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
			PD.BackgroundFrameAddEnds.SetActive(0)

			PD.BackgroundFill.Reset(Color.White)
			PD.InteriorFill.Reset(Color.White)

			PD.BackgroundTransparency = 0
			PD.InteriorTransparency = 0

			PD.ShowBackgroundFill = 1
			PD.ShowBackgroundFrame = 0
			PD.ShowInteriorFill = 1

			AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, BarS.ConnectBetweenMeans)
			AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, BarS.ConnectWithinMeans)

			' With NumFactors = 2, between-means connector lines take their format from the group.
			If NumFactors = 2 Then BarS.ConnectBetweenMeans.Line.FormatSource = _ObjectFormatSource.Group

            NumSyms = GlobalSettings.DefaultStartIndex

            Dim JitterWidth As Integer
            ' NumFactors is 2 at this point, so JitterWidth becomes 50.
            If NumFactors = 1 Then
                JitterWidth = 70
            Else
                JitterWidth = 50
            End If
            ExtraSymbols.Reset(1, _ObjectNumType.One, _ObjectFormatSource.Multiple, 1, Color.Red, 100.0, 0, 140, 80)

            ' Margins at indices 0, 2 and 3 are 12, and index 1 is 30.
            PD.Margin(2) = 12
			PD.Margin(3) = 12
			PD.Margin(0) = 12
			PD.Margin(1) = 30

            DataLabelFormat.SetDefaults(2)
            DataLabelFormatPct.SetDefaults(2)
            DataLabelPosition = 0


            ' Both data labels start empty and share layout preset 14. The value label and the
            ' percent label are configured identically.
            DataLabel.InitPlainText8(0, "")
            DataLabel.ApplyLayoutPreset(14)
			DataLabelPct.InitPlainText8(0, "")
			DataLabelPct.ApplyLayoutPreset(14)

            With Labs.Title1(2)
                .InitNormalText11(1, StringTable.ReadString(564964))
            End With

            Labs.Title1(2).ApplyLayoutPreset(13)
            Labs.Title2(2).InitNormalText11(0, "")
            Labs.Title2(2).ApplyLayoutPreset(2)
            ' Runs after Title1 and Title2 are set up, so it receives the Labs instance that has
            ' already been initialised.
            LabelSetup.ApplyAlternateTitles(Labs)

            Legend.ActiveOnlyIfMultiGroups = 1
			Legend.NumColumns = 0
			Legend.EntryDirection = 0

			' Three legend entries (0 to 2), each placed at its own index.
			Legend.NumEntryOrder = 2
			ReDim Legend.EntryOrder(Legend.NumEntryOrder)
			For J As Integer = 0 To Legend.NumEntryOrder
				Legend.EntryOrder(J) = J
			Next

			Legend.Fill.Reset(Color.White)
			Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
			Legend.FrameAddEnds.SetActive(0)

			' Picks one of two string-table labels based on NumFactors, using the same
			' ChooseByFlag helper as above.
			Dim Str1 As String = CellClassifier.ChooseByFlag(NumFactors, StringTable.ReadString(564971), StringTable.ReadString(564978))
			Legend.Label.InitBoldText9(1, Str1)
			Legend.Label.ApplyLayoutPreset(5)
			Legend.Label2.InitBoldText9(0, StringTable.ReadString(25166))
			Legend.Label2.ApplyLayoutPreset(5)

            Legend.ShiftH = 0
			Legend.ShiftV = 0
			Legend.Width = 200
			Legend.Height = 200
			Legend.Inside = 0
			Legend.ShowFill = 0
			Legend.ShowFrame = 0
			Legend.MarginInsideBetweenColumns = 10
			Legend.MarginInsideBetweenSymText = 7

			' Inner legend margins are all 10 and outer legend margins are all 20.
			Legend.MarginInside(3) = 10
			Legend.MarginInside(0) = 10
			Legend.MarginInside(1) = 10
			Legend.MarginInside(2) = 10

			Legend.Margin(3) = 20
			Legend.Margin(0) = 20
			Legend.Margin(1) = 20
			Legend.Margin(2) = 20

			Legend.SpacingAfter = 0
			Legend.SpacingBefore = 5

			Legend.Order = 0
			Legend.Position = 10
			Legend.Inside = 0

			Legend.Transparency = 0
			Legend.GLabColorSource = 0

			' NumSyms, set from GlobalSettings.DefaultStartIndex, sizes both GroupOrder and
			' GroupLabels. GroupOrder is filled from 1, so slot 0 keeps its default value.
			' GroupLabels is configured from 0 through NumSyms.
			ReDim Legend.GroupOrder(NumSyms)
			For S As Integer = 1 To NumSyms
				Legend.GroupOrder(S) = S
			Next

			Legend.NumGLab = NumSyms
			ReDim Legend.GroupLabels(Legend.NumGLab)
			For S As Integer = 0 To Legend.NumGLab
				PlotRenderer3.ConfigureLegendGroup(1, S, Legend.GroupLabels(S))
			Next

			Legend.GLabUseActualSymSize = 1
			Legend.VertSpacingType = 1
			' This must follow ConfigureBarStyle, which set BarOrDot to Bar, so the result here is
			' 1.
			Legend.GLabSymDisplayType = If(BarS.BarOrDot = _BarOrDot.Bar, 1, 0)

			' NumTLab = 0 still allocates and configures one slot, index 0.
			Legend.NumTLab = 0
			ReDim Legend.TextLabels(Legend.NumTLab)
			For S As Integer = 0 To Legend.NumTLab
				PlotRenderer3.ConfigureLegendGroup(2, S, Legend.TextLabels(S))
			Next

			Legend.VLabColorSource = 0
			Legend.VLabWidthSource = 0
			' Value and symbol labels each get two slots (0 and 1). The first argument to
			' ConfigureLegendGroup (3 or 4) selects which label kind is configured.
			Legend.NumVLab = 1
			ReDim Legend.ValueLabels2(Legend.NumVLab)
			For S As Integer = 0 To Legend.NumVLab
				PlotRenderer3.ConfigureLegendGroup(3, S, Legend.ValueLabels2(S))
			Next

			Legend.SLabColorSource = 0

			Legend.SLabUseActualSymSize = 1
			Legend.SLabDisplayAsSquares = 0
			Legend.NumSLab = 1
			ReDim Legend.SymbolLabels(Legend.NumSLab)
			For S As Integer = 0 To Legend.NumSLab
				PlotRenderer3.ConfigureLegendGroup(4, S, Legend.SymbolLabels(S))
			Next

			' Line is allocated with indices 0 to 1, but the loop only configures Line(1), so
			' Line(0) keeps its default value.
			NumLines = 1
			ReDim Line(NumLines)

			For L As Integer = 1 To NumLines
				With Line(L)
					.Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
				End With
			Next

            BarExtendLine.Active = 0
            BarExtendLine.Txt = StringTable.ReadString(5922)
			BarExtendLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.Black)
			BarExtendLine.LineAddEnds.SetActive(1)

            CustomExtendLine = _YesNo.No

            CumLine.Active = 0
            CumLine.Txt = StringTable.ReadString(28406)
            CumLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
            CumLine.LineAddEnds.SetActive(1)

            ' Index 1 of each grid-line array is a horizontal dark-blue line. Index 0 is a
            ' vertical dark-red line. All four start inactive.
            With GridLine1(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With

			With GridLine2(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With

			With GridLine1(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With

			With GridLine2(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With

			' Clears the first four extend values and their active flags in Meta, which was
			' allocated at the top of the method.
			Meta.iExtend(0) = 0
			Meta.iExtend(1) = 0
			Meta.iExtendActive(0) = 0
			Meta.iExtendActive(1) = 0

            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 0
            Meta.iExtendActive(3) = 0

            ' Axes 0 and 1 get Scale 1 and axes 2 and 3 get Scale 0. Otherwise the four axes share
            ' the same ticks, log settings and an inactive line.
            With Axis(0)
                .Active = 0
                .CrossesAxis = ""

                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0

                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(1)
                .Active = 0
                .CrossesAxis = ""

                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0

                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0

                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(3)
                .Active = 0
                .CrossesAxis = ""

                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0

                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            ' PD.Orientation was set to 0 above, so axes 0 and 1 receive LayType 0 and axes 2 and
            ' 3 receive LayType 1.
            ApplyAxisLayout()

            ' Each axis label applies two layout presets. The presets and their order differ per
            ' axis: 8 then 6, 8 then 7, 7 then 8, and 6 then 8.
            Axis(0).Label.InitNormalText11(0, StringTable.ReadString(207165))
			Axis(0).Label.ApplyLayoutPreset(8)
			Axis(0).Label.ApplyLayoutPreset(6)
			Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
			Axis(1).Label.ApplyLayoutPreset(8)
			Axis(1).Label.ApplyLayoutPreset(7)

			Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
			Axis(2).Label.ApplyLayoutPreset(7)
			Axis(2).Label.ApplyLayoutPreset(8)
			Axis(3).Label.InitNormalText11(0, StringTable.ReadString(564971))
			Axis(3).Label.ApplyLayoutPreset(6)
			Axis(3).Label.ApplyLayoutPreset(8)

			' Builds the reference-line settings for Axis(0) in full: no reference values beyond
			' slot 0, five major counts, unit 10, and 8 characters.
			With Axis(0)
				.Ref.Active = 0

				.Ref.MajorType = 0
				.Ref.MajorList = ""
				.Ref.MajorCountIn = 5
				.Ref.MajorUnitIn = 10
				.Ref.MajorUnitType = 1
				.Ref.MajorList = ""

				.Ref.MinorType = 0
				.Ref.MinorCountIn = 1
				.Ref.MinorList = ""

				.Ref.ExtendMinorTicks = 1
				.Ref.MinHold = ""

				.Ref.MaxHold = ""
				.Ref.MaxLineStr = ""
				.Ref.MaxRefPtStr = ""
				.Ref.MinLineStr = ""
				.Ref.MinRefPtStr = ""

				.Ref.Label.InitNormalText10(1, "")
				.Ref.Label.ApplyLayoutPreset(3)
				.Ref.Label.ApplyLayoutPreset(4)

				.Ref.Format.SetDefaults(0)
				.Ref.Characters = 8

				.Ref.NumRefs = 0
				ReDim .Ref.RefValue(.Ref.NumRefs)
				ReDim .Ref.RefLab(.Ref.NumRefs)
				.Ref.RefValue(0) = 0.0
				.Ref.RefLab(0) = ""
			End With

			' Axis(1) starts from Axis(0).Ref via Clone, then sets its own horizontal alignment
			' and is deactivated together with its label.
			Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 1

            Axis(1).Ref.Active = 0
			Axis(1).Ref.Label.Active = 0

			' Axis(3) matches the Axis(0) reference setup except that MinorType is 1 and the label
			' presets are applied in the order 4 then 3.
			With Axis(3)
				.Ref.Active = 0

				.Ref.MajorType = 0
				.Ref.MajorList = ""
				.Ref.MajorCountIn = 5
				.Ref.MajorUnitIn = 10
				.Ref.MajorUnitType = 1

				.Ref.MinorType = 1
				.Ref.MinorCountIn = 1
				.Ref.MinorList = ""

				.Ref.ExtendMinorTicks = 1
				.Ref.MinHold = ""

				.Ref.MaxHold = ""
				.Ref.MaxLineStr = ""
				.Ref.MaxRefPtStr = ""
				.Ref.MinLineStr = ""
				.Ref.MinRefPtStr = ""

				.Ref.Label.InitNormalText10(1, "")
				.Ref.Label.ApplyLayoutPreset(4)
				.Ref.Label.ApplyLayoutPreset(3)

				.Ref.Format.SetDefaults(0)
				.Ref.Characters = 8

				.Ref.NumRefs = 0
				ReDim .Ref.RefValue(.Ref.NumRefs)
				ReDim .Ref.RefLab(.Ref.NumRefs)
				.Ref.RefValue(0) = 0.0
				.Ref.RefLab(0) = ""
			End With

			' Axis(2) starts from Axis(3).Ref via Clone, is deactivated together with its label,
			' and is then given its own alignment.
			Axis(2).Ref = Axis(3).Ref.Clone
			Axis(2).Ref.Active = 0
			Axis(2).Ref.Label.Active = 0

			Axis(2).Ref.Label.HortAlign(0) = 0
			Axis(2).Ref.Label.HortAlign(1) = 1

			' Axes 0 and 1 use grid preset 0 and axes 2 and 3 use grid preset 1.
			Axis(0).GridMajor.ApplyPreset(0)
			Axis(0).GridMinor.ApplyPreset(0)

            Axis(1).GridMajor.ApplyPreset(0)
			Axis(1).GridMinor.ApplyPreset(0)

            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)

            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
	  End Sub


        ''' <summary>
        ''' initialize bar structure
        ''' </summary>
        Private Sub ConfigureBarStyle(kind As BarChartRenderer.PlotKind, factorCount As Integer, ByRef bar As LegendDrawing.BarStructure)
			' Starts inactive at full width, with border, fill, symbol and line shown, drawn as
			' bars, and without stacking or mean connectors.
			bar.Active = 0

			bar.PercentWidth = 100

			bar.ShowBorder = 1
			bar.ShowFill = 1
			bar.ShowSymbol = 1
			bar.ShowConnectWithinMeans = 0
			bar.BarOrDot = _BarOrDot.Bar
			bar.ShowLine = 1
			bar.ShowConnectBetweenMeans = 0

			bar.Stack = 0

			AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, bar.Border)
			AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Blue, bar.Line)

			' Only the one-factor Second and Third plot kinds get SingleBase fill and yellow
			' symbols. Every other case, including all multi-factor cases, gets Multiple format
			' with a yellow fill and red symbols. ApplyDefaults passes NumFactors = 2, so it
			' always reaches the Else branch.
			If factorCount = 1 Then
				Select Case kind
					Case BarChartRenderer.PlotKind.Second, BarChartRenderer.PlotKind.Third
						bar.FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, Color.Yellow, 0)
                        bar.SymGroups.Reset(0, _ObjectNumType.Group, _ObjectFormatSource.SingleBase, 0, Color.Yellow, 100.0, 0, 140, 80)
					Case Else
						bar.FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
                        bar.SymGroups.Reset(0, _ObjectNumType.Group, _ObjectFormatSource.Multiple, 0, Color.Red, 100.0, 0, 140, 80)
				End Select
			Else
				bar.FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
                bar.SymGroups.Reset(0, _ObjectNumType.Group, _ObjectFormatSource.Multiple, 0, Color.Red, 100.0, 0, 140, 80)
            End If
        End Sub

        ''' <summary>
        ''' Sets LayType on each axis label and its reference label. Axes 0 and 1 always share one
        ''' value, axes 2 and 3 share the other, and the two pairs are always opposite: orientation
        ''' 1 gives 1 and 0, orientation 0 gives 0 and 1. Any other orientation leaves every LayType
        ''' unchanged.
        ''' </summary>
        Friend Sub ApplyAxisLayout()
            Select Case PD.Orientation
                Case 1
                    Axis(0).Label.LayType = 1
                    Axis(1).Label.LayType = 1
                    Axis(3).Label.LayType = 0
                    Axis(2).Label.LayType = 0

                    Axis(0).Ref.Label.LayType = 1
                    Axis(1).Ref.Label.LayType = 1
                    Axis(3).Ref.Label.LayType = 0
                    Axis(2).Ref.Label.LayType = 0
                Case 0
                    Axis(0).Label.LayType = 0
                    Axis(1).Label.LayType = 0
                    Axis(3).Label.LayType = 1
                    Axis(2).Label.LayType = 1

                    Axis(0).Ref.Label.LayType = 0
                    Axis(1).Ref.Label.LayType = 0
                    Axis(3).Ref.Label.LayType = 1
                    Axis(2).Ref.Label.LayType = 1
            End Select
        End Sub


    End Structure

End Module
End Namespace
