' Builds sample forest-plot data and runs the form's load sequence. BuildForestData sizes the row,
' label and group arrays from the two group counts in PlotStructure.DataLimits. It fills one
' XYData entry per Grp1/Grp2 pair with an estimate Y and a half-width Z, then appends a summary
' row whose Y is the mean of those estimates. OnFormLoad uses PlotInput.SPL.GraphicsInitType to
' decide whether PlotStructure is initialized or deserialized and whether BuildForestData runs,
' and all of this happens before axis labels and layout are applied. _loadingState is 1 during
' loading and goes back to 0 just before StartRedraw.
Imports Microsoft.VisualBasic.CompilerServices
Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class ForestPlotFrm
        Inherits System.Windows.Forms.Form

#Region " Global Variable Definitions "


#End Region

#Region " Form Load Event "

        ' *********************************************************************************************
        ' *                                   Initialize Script Variables                             *
        ' *********************************************************************************************

        Private Sub BuildForestData()

            Dim XMean, YMean, YMin As Double
            Dim F As Integer, G As Integer, I As Integer
            Dim LabelCount As Integer
            Dim ssd As Double
            Dim step_Renamed As Double
            Dim TrialMean() As Double


            ' There is one row per Grp1×Grp2 pair plus one summary row, so 3 Grp1s and 2 Grp2s
            ' give 7 rows. PlotInput.SPL and ForestData are given the same count.
            PlotInput.SPL.NumRows = PlotStructure.DataLimits.NumGrp1s * PlotStructure.DataLimits.NumGrp2s + 1
            ForestData.NumRows = PlotStructure.DataLimits.NumGrp1s * PlotStructure.DataLimits.NumGrp2s + 1

            PlotInput.SPL.Labels.LoadLabels()


            ' ReDim to NumRows allows indices 0..NumRows, and the loops below index from 1, so
            ' slot 0 is never filled.
            ReDim ForestData.RowNo(ForestData.NumRows)


            ReDim ForestData.RowInd(ForestData.NumRows)
            ReDim ForestData.RowLabIn(ForestData.NumRows)
            ReDim ForestData.RowLabOut(ForestData.NumRows)

            ReDim ForestData.Rows(ForestData.NumRows)


            ' *************************************************************************
            ' Everything you need to fill above here is now defined and dimensioned.
            ' *************************************************************************


            ReDim TrialMean(ForestData.NumRows)
            ' Each row gets its own number and an input label made of string-table text plus that
            ' number. A per-row value is drawn from GenerateRandomValue with bounds 0 and 1.
            For F = 1 To ForestData.NumRows
                ForestData.RowNo(F) = F
                ForestData.RowLabIn(F) = StringTable.ReadString(149689) & F
                TrialMean(F) = PlotFormFactory.GenerateRandomValue(0, 1, False)
            Next


            ' NumGroups matches the row count, including the summary row, so GroupName below gets
            ' one name per row.
            PlotStructure.DataLimits.NumGroups = PlotStructure.DataLimits.NumGrp1s * PlotStructure.DataLimits.NumGrp2s + 1

            PlotInput.SPL.NumGrp1s = SpecialFunctions.Add(PlotStructure.DataLimits.NumGrp1s, 1) + 1
            PlotInput.SPL.NumGrp2s = SpecialFunctions.Add(PlotStructure.DataLimits.NumGrp2s, 1)

            PlotInput.SPL.NumGroups = PlotStructure.DataLimits.NumGroups

            PlotInput.XYData = New ForestPlotRenderer.ForestPlotArrayType(PlotInput.SPL.NumRows) {}
            ReDim PlotInput.SPL.GroupName(PlotStructure.DataLimits.NumGroups + 0)

            For F = 1 To PlotStructure.DataLimits.NumGroups
                PlotInput.SPL.GroupName(F) = StringTable.ReadString(62041) & F.ToString
            Next

            ' Grp1Name has one slot past NumGrp1s. That slot is filled after the loop and is the
            ' Grp1 that the summary row uses (Grp1 = NumGrp1s + 1).
            ReDim PlotInput.SPL.Grp1Name(PlotStructure.DataLimits.NumGrp1s + 1 + 0)

            ' The two branches differ only in the string-table prefix used for the per-Grp1 names.
            ' The extra slot gets the same text either way.
            If PlotInput.SPL.NumGrp2s = 1 Then
                For F = 1 To PlotStructure.DataLimits.NumGrp1s
                    PlotInput.SPL.Grp1Name(F) = StringTable.ReadString(181898) & F.ToString
                Next
                PlotInput.SPL.Grp1Name(PlotStructure.DataLimits.NumGrp1s + 1 - 0) = StringTable.ReadString(181901)
            Else
                For F = 1 To PlotStructure.DataLimits.NumGrp1s
                    PlotInput.SPL.Grp1Name(F) = StringTable.ReadString(62041) & F.ToString
                Next

                PlotInput.SPL.Grp1Name(PlotStructure.DataLimits.NumGrp1s + 1 - 0) = StringTable.ReadString(181901)
            End If

            ReDim PlotInput.SPL.Grp2Name(PlotStructure.DataLimits.NumGrp2s + 0)

            For F = 1 To PlotStructure.DataLimits.NumGrp2s
                PlotInput.SPL.Grp2Name(F) = StringTable.ReadString(181916) & F.ToString
            Next

            PlotInput.XYData = New ForestPlotRenderer.ForestPlotArrayType(PlotInput.SPL.NumRows) {}

            ' Y2Values holds a second value per row: random integers from Y2Min..Y2Max for the
            ' data rows, and 100 for the summary row.
            ReDim Y2Values(PlotInput.SPL.NumRows)
            ' XMean holds the running sum of every data row's Y and is divided by LabelCount after
            ' the loops.
            XMean = 0.0#
            ' Summary
            LabelCount = 0
            I = 0
            ' Each group's information is combined on it's own line.
            For F = 1 To PlotStructure.DataLimits.NumGrp1s
                For G = 1 To PlotStructure.DataLimits.NumGrp2s
                    I = I + 1
                    For z = 1 To 1
                        LabelCount = LabelCount + 1
                        With PlotInput.XYData(LabelCount)
                            .Grp1 = F
                            .Grp2 = G
                            .Group = I
                            ' In Custom mode, Y is random within Y1Min..Y1Max. Z comes from a
                            ' late-bound call to a Math member whose name is read from the string
                            ' table, applied to a random value within XMin..XMax.
                            If PlotStructure.DataLimits.Custom Then ' User wants to be in complete control
                                .Y = PlotFormFactory.GenerateRandomValue(PlotStructure.DataLimits.Y1Min, PlotStructure.DataLimits.Y1Max, False)
                                .Z = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PlotFormFactory.GenerateRandomValue(PlotStructure.DataLimits.XMin, PlotStructure.DataLimits.XMax, False)}, Nothing, Nothing, Nothing)
                            Else
                                Select Case PlotStructure.PlotSubType

                                    Case Enums._ForestSubType.Means, Enums._ForestSubType.HazardRatios, Enums._ForestSubType.PropsRD
                                        ' An empty MinHold or MaxHold on Axis(0)'s reference
                                        ' counts as unset. The four set/unset cases pick step (how
                                        ' far Y spreads across the Grp2s), YMin (where it starts)
                                        ' and ssd (the divisor for the half-width). CType throws
                                        ' if a set value is not numeric.
                                        If PlotStructure.Axis(0).Ref.MinHold = "" Then
                                            If PlotStructure.Axis(0).Ref.MaxHold = "" Then
                                                step_Renamed = 5.0#
                                                YMin = -2.5#
                                                ssd = 1.0#
                                            Else
                                                step_Renamed = 5.0#
                                                YMin = CType(PlotStructure.Axis(0).Ref.MaxHold, Double) - 7.0#
                                                ssd = 2.0#
                                            End If
                                        ElseIf PlotStructure.Axis(0).Ref.MaxHold = "" Then
                                            step_Renamed = 5.0#
                                            YMin = CType(PlotStructure.Axis(0).Ref.MinHold, Double) + 0.7

                                            ssd = 2.0#
                                        Else
                                            ' With both limits set, step is half the span. For
                                            ' MinHold 0 and MaxHold 10: step 5, YMin 2.5, ssd 1.
                                            ' If the limits are equal, step is 0, ssd becomes
                                            ' +Infinity and every Z is 0.
                                            step_Renamed = Math.Abs(CType(PlotStructure.Axis(0).Ref.MaxHold, Double) - CType(PlotStructure.Axis(0).Ref.MinHold, Double)) / 2.0#
                                            YMin = CType(PlotStructure.Axis(0).Ref.MinHold, Double) + step_Renamed / 2
                                            ssd = 5.0# / step_Renamed ' Compute a SD to create a reasonable range of CIs.
                                        End If
                                        ' Y is spread evenly from YMin+0.03 to YMin+step+0.03
                                        ' across the Grp2s. Math.Max keeps the divisor at least 1,
                                        ' so a single Grp2 gives Y = YMin+0.03. In the 0..10
                                        ' example, Y runs from 2.53 to 7.53. For G=1 and ssd 1, Z
                                        ' = ln 4 ≈ 1.386.
                                        .Y = step_Renamed * (G - 1) / Math.Max(PlotStructure.DataLimits.NumGrp2s - 1, 1) + YMin + 0.03
                                        .Z = Math.Log(G + 3) / ssd ' using log to make CIs narrow 
                                    ' This branch repeats the steps above, but the default YMin is
                                    ' 0 instead of -2.5 and YMin is never allowed below 0. For
                                    ' MaxHold 5 alone, 5-7 = -2 is raised to 0.
                                    Case Else
                                        If PlotStructure.Axis(0).Ref.MinHold = "" Then
                                            If PlotStructure.Axis(0).Ref.MaxHold = "" Then
                                                step_Renamed = 5.0#
                                                YMin = 0.0#
                                                ssd = 1.0#
                                            Else
                                                step_Renamed = 5.0#
                                                YMin = CType(PlotStructure.Axis(0).Ref.MaxHold, Double) - 7.0#
                                                If YMin < 0 Then YMin = 0
                                                ssd = 2.0#
                                            End If
                                        ElseIf PlotStructure.Axis(0).Ref.MaxHold = "" Then
                                            step_Renamed = 5.0#
                                            YMin = CType(PlotStructure.Axis(0).Ref.MinHold, Double) + 0.7
                                            If YMin < 0 Then YMin = 0

                                            ssd = 2.0#
                                        Else
                                            step_Renamed = Math.Abs(CType(PlotStructure.Axis(0).Ref.MaxHold, Double) - CType(PlotStructure.Axis(0).Ref.MinHold, Double)) / 2.0#
                                            YMin = CType(PlotStructure.Axis(0).Ref.MinHold, Double) + step_Renamed / 2.0#
                                            If YMin < 0 Then YMin = 0

                                            ssd = 5.0# / step_Renamed ' Compute a SD to create a reasonable range of CIs.
                                        End If
                                        .Y = step_Renamed * (G - 1) / Math.Max(PlotStructure.DataLimits.NumGrp2s - 1, 1) + YMin + 0.03
                                        .Z = Math.Log(G + 3) / ssd ' using log to make CIs narrow 
                                End Select
                            End If

                            ' X is the Grp1 index, so all Grp2 rows of one Grp1 share an X. The
                            ' interval is symmetric: Y ± Z.
                            .X = F
                            .YLow = .Y - .Z
                            .YHigh = .Y + .Z
                            .Text = StringTable.ReadString(181898) & LabelCount
                            XMean = XMean + .Y

                            Y2Values(LabelCount) = CInt(PlotFormFactory.GenerateRandomValue(PlotStructure.DataLimits.Y2Min, PlotStructure.DataLimits.Y2Max, True))
                        End With
                    Next
                Next
            Next

            ' LabelCount is the number of data rows. If either group count is 0, no rows are built
            ' and 0.0/0 makes YMean NaN.
            YMean = XMean / LabelCount
            ' The summary row sits at LabelCount+1, which equals NumRows, and points to the extra
            ' Grp1Name slot.
            With PlotInput.XYData(LabelCount + 1)
                .Grp1 = PlotStructure.DataLimits.NumGrp1s + 1
                .Grp2 = 1
                .Group = LabelCount + 1
                .Y = YMean
                .X = PlotStructure.DataLimits.NumGrp1s + 1
                ' The summary half-width uses the same late-bound Math call as Custom mode,
                ' divided by LabelCount, so more rows give a narrower summary interval.
                .Z = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PlotFormFactory.GenerateRandomValue(PlotStructure.DataLimits.XMin, PlotStructure.DataLimits.XMax, False)}, Nothing, Nothing, Nothing) / LabelCount
                .YLow = .Y - .Z
                .YHigh = .Y + .Z
            End With

            Y2Values(LabelCount + 1) = 100

        End Sub


        Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


            ' _loadingState stays 1 for the whole load and is reset just before StartRedraw.
            _loadingState = 1

            ' ActionButton is visible only when the current project's license equals
            ' Licensing.myLicense.Test.
            ActionButton.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test
            PlotInput.SPL.Formtype = FormKind

            Cursor.Current = Cursors.WaitCursor
            CheckBox04.Checked = GlobalSettings.ShowLegend
            ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PictureBox01, 0)


            CurveFitting.AddVideoMenuItems(ToolbarPanel2, RunButton2, HelpMenuItem)


            ' Blank starts PlotStructure from defaults. FromOutsideWithData and Native deserialize
            ' it from PlotInput.InString. Only the first two call BuildForestData and show
            ' ButtonOrange12.
            Select Case PlotInput.SPL.GraphicsInitType
                Case Enums._GraphInit.Blank
                    PlotStructure.Initialize(FormKind)
                    BuildForestData()
                    ButtonOrange12.Visible = True
                    Button02.Text = StringTable.ReadString(44165) ' OK to initializing graph
                Case Enums._GraphInit.FromOutsideWithData
                    CurveFitting.UniqueNameCounter += 1
                    With CancelInteractiveCheck
                        .Visible = True
                        .Checked = GlobalSettings.IsPrinting
                        .Text = GlobalSettings.LocalizedTextTwo
                    End With
                    PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                    ' If InString equals this string-table value, defaults are initialized and
                    ' serialized into InString first, so the Deserialize below always has input.
                    If PlotInput.InString = StringTable.ReadString(47331) Then
                        PlotStructure.Initialize(FormKind)
                        PlotInput.InString = PlotStructure.Serialize()
                    End If
                    ' Deserialize replaces the structure, and BuildForestData then resizes every
                    ' data array from the restored DataLimits.
                    PlotStructure.Deserialize(FormKind, PlotInput.InString)


                    ' It is just safer to initialize the entire graph than to adjust all the scripts to fit.

                    BuildForestData()


                    ButtonOrange12.Visible = True
                    Button02.Text = StringTable.ReadString(44165) ' Go to initializing
                Case Enums._GraphInit.Native
                    With CancelInteractiveCheck
                        .Visible = True
                        .Checked = False
                        .Text = GlobalSettings.LocalizedTextOne
                    End With
                    PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                    If PlotInput.InString = StringTable.ReadString(47331) Then
                        PlotStructure.Initialize(FormKind)
                        PlotInput.InString = PlotStructure.Serialize()
                    End If
                    PlotStructure.Deserialize(FormKind, PlotInput.InString)
                    ' Native keeps the deserialized structure without building sample data and
                    ' hides ButtonOrange12, which also hides MainHeading below.
                    ButtonOrange12.Visible = False
                    Button02.Text = StringTable.ReadString(47361)
            End Select

            ' Axis labels are applied only after every branch has filled PlotStructure, and after
            ' BuildForestData has loaded the labels.
            AxisHelper.ApplyAxisLabels(PlotStructure.Axis, PlotInput.SPL.Labels)


            MainHeading.Visible = ButtonOrange12.Visible
            Dim InString As String = ""
            UpdateFactorControls()
            ' Splitter setup runs only on the first load, because _isInitialized2 is set to True
            ' near the end of this method.
            If Not _isInitialized2 Then
                _maxValue = ImageFactory.SafeConvert(MainSplitter.SplitterDistance)
                _minValue = _maxValue
                MainSplitter.SplitterDistance = _maxValue
                MainSplitter.IsSplitterFixed = False
            End If
            _pendingText = StringTable.ReadString(149698)
            LoadLocalizedTexts()
            InitializeLayout()
            StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
            ArrangeLayers()
            ImageFactory.GUIControl(Me, True)
            InitializeOptionPanels()
            Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor
            ImageFactory.UnhookEventsAtSplitContainer(Me, 957, 790, 618, 790, SplitContainer01.SplitterDistance, CStr(ImageFactory.SafeConvert(404)))

            ' This second first-load block runs after layout and replaces _maxValue and the
            ' splitter distances with fixed values, overriding those set earlier.
            If Not _isInitialized2 Then
                _maxValue = ImageFactory.SafeConvert(610)
                _minValue = _maxValue
                MainSplitter.SplitterDistance = _maxValue
                SecondarySplitter.SplitterDistance = ImageFactory.SafeConvert(117)
                MainSplitter.IsSplitterFixed = False
                SecondarySplitter.IsSplitterFixed = True
                SplitContainer01.IsSplitterFixed = False
                SplitContainer01.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
                SplitContainer01.Panel2MinSize = 0
                ' For scaled users, the rectangle shape is moved down by 1 and the nav panel is
                ' resized using ComboBox7's height plus 2.
                If GlobalSettings.CurrentUserInfo.IsScaled Then
                    Dim p As New Point(ImageFactory.SafeConvert(ForestRectangleShape.Left), ImageFactory.Get(ForestRectangleShape.Top) + 1)
                    ForestRectangleShape.Location = p
                    Dim si As New Size(ImageFactory.SafeConvert(ForestRectangleShape.Width), ImageFactory.Get(ForestRectangleShape.Height))
                    ForestRectangleShape.Size = si
                    ImageFactory.ResizeNavPanel(Me, ComboBox7.Height + 2)
                End If
            End If


            _isInitialized2 = True
            _loadingState = 0
            ' Redrawing starts only after _loadingState is back to 0 and _isInitialized2 is set.
            StartRedraw()

            Cursor.Current = Cursors.Default


        End Sub

#End Region

    End Class

End Namespace
