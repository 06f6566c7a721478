' Writes panel report tables for bootstrap results into a shared report layout held in HeaderInfo.
' RenderPanel picks which estimates to list by TableType: 0 for regression coefficients, 1 for
' Y-Cox lambdas, 2 for Y-Plus lambdas. It then adds method and seed footers, applies the layout
' and may add a graph section. WriteAlphaRows builds a separate table of per-variable
' variance-inflation statistics. Both routines count their written rows in PassCounter and finish
' by calling ApplyKeepTogetherLayout.
Namespace Reporting

    Partial Friend NotInheritable Class PanelReportWriter

#Region "Panel Support Routines"

        ''' <summary>
        ''' TableType selects which row set is written and which graph title is used; values other
        ''' than 0, 1 or 2 write no data rows but still get the footers and layout.
        ''' </summary>
        Private Sub RenderPanel(ByVal TableType As Integer)

            ' The lambda tables (1 and 2) need at least one row to iterate, so they return before
            ' writing anything when YMissing is zero or negative; table 0 always goes on.
            If (TableType = 1 Or TableType = 2) And _model.NumRows.YMissing <= 0 Then Exit Sub

            Dim AL() As Double
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1214631))

            ' RowCount is derived from six fixed rows and the number of alpha levels.
            RowCount = SpecialFunctions.Add(6, _model.BT.NAlphas)
            PassCounter = 0

            'Fill the AL() array with displayable significance levels.
            ReDim AL(_model.BT.NAlphas)
            ' Index 0 of AL is left unused because the loop starts at 1. A level inside (0,1)
            ' becomes a confidence percentage, for example Alpha 0.05 gives (1 - 0.05) * 100 = 95.
            ' Any other value is stored as the -1.7E+308 sentinel instead.
            For Mode = 1 To _model.BT.NAlphas
                If _model.BT.Alpha(Mode) > 0 And _model.BT.Alpha(Mode) < 1 Then
                    AL(Mode) = (1 - _model.BT.Alpha(Mode)) * 100
                Else
                    AL(Mode) = -1.7E+308
                End If
            Next

            'Loop through the table
            Dim Header As String
            Select Case TableType
                Case 0
                    WriteHeader("ML Estimates")
                    ' When the bootstrap reports trouble, only a blank row and a message row are
                    ' laid out. The early exit then skips the coefficient rows, the footers and
                    ' the graph.
                    If _model.BT.Trouble Then
                        Call AutoReportModule.AppendFormattedNumber("", 0, HeaderInfo, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1164993), 0, HeaderInfo, 3)
                        Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                        Exit Sub
                    Else
                        'Loop through all independent variables, including the constant
                        For _loopIndex = 0 To _model.NAX
                            ' Loop position 0 stands for the intercept, which is written only when
                            ' NoInt is 0. Without an intercept the table starts with the first
                            ' variable.
                            If _loopIndex = 0 Then
                                If _model.BT.NoInt = 0 Then
                                    'The intercept
                                    Header = "Constant"
                                    RegressionReport3.WriteBootSummaryRows(Header, _model.Fmt(1), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.B(0), _model.BT.NAlphas, AL, _rowCount, HeaderInfo)
                                    PassCounter = PassCounter + 1
                                End If
                            Else
                                ' Indices maps the loop position to the model's variable index, so
                                ' XLab and B are read at _currentIndex rather than at _loopIndex.
                                _currentIndex = _model.Indices(_loopIndex)
                                StatusText = StringTable.ReadString(1268968) + _model.Mdl.XLab(_currentIndex) + StringTable.ReadString(37224)
                                RegressionReport3.WriteBootSummaryRows(StatusText, _model.Fmt(1), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.B(_currentIndex), _model.BT.NAlphas, AL, _rowCount, HeaderInfo)
                                PassCounter = PassCounter + 1
                            End If
                        Next
                    End If

                Case 1
                    WriteHeader("Box-Cox One at a Time: Y-Cox Lambda")
                    'Loop through all Lambdas
                    For Mode = 1 To _model.NumRows.YMissing
                        ' Each label joins the response variable's name with its lambda exponent
                        ' from RowNY, and the row's values come from YCL at the same position.
                        StatusText = StringTable.ReadString(1165373) + _model.Mdl.VLab(_model.YPos) + "^" + CStr(_model.ArrayData.RowNY(Mode))
                        RegressionReport3.WriteBootSummaryRows(StatusText, _model.Fmt(14), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.YCL(Mode), _model.BT.NAlphas, AL, _rowCount, HeaderInfo)
                        PassCounter = PassCounter + 1
                    Next

                Case 2
                    WriteHeader("Box-Cox One at a Time: Y-Plus Lambda")
                    'Loop through all Lambdas
                    For Mode = 1 To _model.NumRows.YMissing
                        ' Same layout as the Y-Cox case, but the values come from YPL.
                        StatusText = StringTable.ReadString(1050181) + _model.Mdl.VLab(_model.YPos) + "^" + CStr(_model.ArrayData.RowNY(Mode))
                        RegressionReport3.WriteBootSummaryRows(StatusText, _model.Fmt(14), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.YPL(Mode), _model.BT.NAlphas, AL, _rowCount, HeaderInfo)
                        PassCounter = PassCounter + 1
                    Next

            End Select

            ' Method 0 is described as least squares; every other value is reported as maximum
            ' likelihood.
            If _model.BT.Method = 0 Then
                StatusText = "Least Squares"
            Else
                StatusText = "Maximum Likelihood"
            End If
            ' CL_Type 0 gives exact limits; every other value gives approximate limits.
            If _model.BT.CL_Type = 0 Then
                Description = "Exact"
            Else
                Description = "Approximate"
            End If

            ' The footer sentence combines the bootstrap count Nb with the method and limit
            ' wording chosen above.
            StatusText = "Based upon " & CStr(_model.BT.Nb) & StringTable.ReadString(1165471) & StatusText & " method and " & Description & " confidence limits."
            Call AutoReportModule.AddFooterText(StatusText, 0, HeaderInfo, 0)

            StatusText = TextBuilder.FormatSeed(_model.BT.RandomSeed, _model.BT.SeedWasGenerated, StringTable.ReadString(566560)) + StringTable.ReadString(201514)
            Call AutoReportModule.AddFooterText(StatusText, 0, HeaderInfo, 0)

            StatusText = ""
            Description = ""

            ' Columns 2 and 3 have their spacing scaled by 0.5, and column formatting is set
            ' before the final layout call.
            Dim RepColumns() As Integer = {2, 3}
            Call AutoReportModule.ScaleColumnSpacings(RepColumns, 0.5!, HeaderInfo)
            Call AutoReportModule.SetColumnFormats(4, AutoReportModule.AutoDecimalFormatSpec.None2, HeaderInfo)

            Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

            'Box-Cox Transformation Graph
            If _panelObjects(3).V(0) <> 0 Then
                ' Names is resized to five slots (0 to 4) before WriteSection and SyncState use
                ' it.
                ReDim Names(4)
                WriteSection(TableType)

                ' The graph is added only when Spacing is positive after WriteSection has run.
                If Spacing > 0 Then

                    HeaderInfo.PictureSizeFlag = _model.PictureSizeFlag
                    HeaderInfo.FirstSectionTitle = 1

                    ' All three graph variants use the same 212 by 212 size and differ only in
                    ' title.
                    Select Case TableType
                        Case 0
                            Call AutoReportModule.SyncState(Spacing, "(R-R) Box-Cox Transformation Graph", 212, 212, 3, Names, RulerCount, Labels2, Rulers, Sections, HeaderInfo)

                        Case 1
                            Call AutoReportModule.SyncState(Spacing, "(Y-Y) Box-Cox Transformation Graph", 212, 212, 3, Names, RulerCount, Labels2, Rulers, Sections, HeaderInfo)

                        Case 2
                            Call AutoReportModule.SyncState(Spacing, "(Y-Y+L2) Box-Cox Transformation Graph", 212, 212, 3, Names, RulerCount, Labels2, Rulers, Sections, HeaderInfo)

                    End Select
                End If
            End If

        End Sub

        ''' <summary>
        ''' Writes one row per independent variable, skipping the intercept, with its variance
        ''' inflation factor, the two values derived from it and the InvDiag entry.
        ''' </summary>
        Private Sub WriteAlphaRows()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(887352))
            PassCounter = 0

            'Loop through all independent variables
            For _loopIndex = 1 To _model.NAX
                _currentIndex = _model.Indices(_loopIndex)
                ' The title and the three header rows are written only on the first pass. When NAX
                ' is below 1 the loop never runs, so no header is written, yet the layout call at
                ' the end still runs.
                If PassCounter = 0 Then
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887352), 0, HeaderInfo)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(423052), 0, StringTable.ReadString(656345), 0, "", 0, StringTable.ReadString(888635), 0, HeaderInfo)
                    Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(877102), 0, StringTable.ReadString(1214778), 0, "", 0, StringTable.ReadString(1060780), 0, HeaderInfo)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(843851), 0, StringTable.ReadString(1211952), 0, StringTable.ReadString(877146), 0, StringTable.ReadString(1214816), 0, HeaderInfo)
                End If
                PassCounter = PassCounter + 1

                ' ReDim gives a fresh, empty row on each pass, so no value carries over from the
                ' previous variable. Slot 0 is unused, and slots 1 to 5 feed the five columns
                ' passed to AddModelRow.
                ReDim _rowValues(6)
                _rowValues(1) = _model.Mdl.XLab(_currentIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.VarianceInflation(_currentIndex), _model.Fmt(8))
                ' The derived cells are filled only for a positive factor; otherwise slots 3 and 4
                ' stay empty. For a factor of 4, slot 3 gets 1 - 1/4 = 0.75 and slot 4 gets 1 -
                ' 0.75 = 0.25, which equals 1/4.
                If _model.Mat.VarianceInflation(_currentIndex) > 0 Then
                    _rowValues(3) = ListSamples.FormatNumberValue(1 - 1 / _model.Mat.VarianceInflation(_currentIndex), _model.Fmt(2))
                    _rowValues(4) = ListSamples.FormatNumberValue(1 - (1 - 1 / _model.Mat.VarianceInflation(_currentIndex)), _model.Fmt(2))
                End If
                _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.InvDiag(_currentIndex), _model.Fmt(13))
                Call AutoReportModule.AddModelRow(5, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
            Next

            ' This table is centered, while the panel tables above are left-aligned.
            Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

#End Region

    End Class

End Namespace
