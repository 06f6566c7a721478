' Writes a table of F-tests into the report held in HeSetting. SetTitles sets the title texts.
' WriteResults emits one row per coefficient, then one row per used term, then the error, total
' and count rows, the footers and the layout. The header is written only once, just before the
' first data row, and only when TableWanted is nonzero. Buffer, Value, Scale, Total, Ratio,
' Probability, ColLevel and RecordCount are class fields that every row overwrites in turn.
Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine

#Region "Document Output"

    Private Sub SetTitles()
        TitlesWritten = 1
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        ' The title depends only on whether there are coefficient rows: ErrorTexts(1) when
        ' Data.RowIndex is 0, otherwise ErrorTexts(73).
        If Data.RowIndex = 0 Then
            HeSetting.Ptt.Title = ErrorTexts(1)
        Else
            HeSetting.Ptt.Title = ErrorTexts(73)
        End If
        HeSetting.Ptt.Line1a = ErrorTexts(24)
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
    End Sub

    ''' <summary>
    ''' The second header row ends with an empty heading when PowerWanted is 0, so the power column
    ''' is only labelled when power is requested.
    ''' </summary>
    Private Sub WriteHeader()
        AutoReportModule.SetReportTitle(ErrorTexts(12), 0, HeSetting)
        AutoReportModule.Invoke("", 0, "", 0, ErrorTexts(78), 0, ErrorTexts(80), 0, HeSetting)
        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, ErrorTexts(21), 0, ErrorTexts(79), 0, ErrorTexts(90), 0, ErrorTexts(27), 0, StringTable.ReadString(828110), 0, If(PowerWanted = 0, "", StringTable.ReadString(921260)), 0, HeSetting)
    End Sub

    Private Sub WriteResults()
        ' RecordCount counts the rows emitted by both loops, so WriteHeader runs once, before
        ' whichever row comes first.
        RecordCount = 0
        Dim Significant As Boolean
        ' There is one row per coefficient with degrees of freedom fixed at 1, so the mean square
        ' equals the coefficient and cells 3 and 4 show the same number.
        For ColumnPos = 1 To Data.RowIndex
            RecordCount += 1
            If RecordCount = 1 And TableWanted <> 0 Then
                WriteHeader()
            End If
            ' Re-dimensioning each row clears cells 5 to 7, so they print empty whenever the test
            ' below is skipped.
            ReDim Buffer(7)
            ColLevel = 1
            Buffer(1) = StringTable.ReadString(921273) & ProcDataHelpers.GetVarDisplayName(Factors(ColumnPos), VarNameMode, 0) & StringTable.ReadString(37224)
            Buffer(2) = ColLevel
            Buffer(3) = ListSamples.FormatNumberValue(Coefficients(ColumnPos), Format.SD)
            Value = Coefficients(ColumnPos)
            Buffer(4) = ListSamples.FormatNumberValue(Value, Format.SD)
            ' Coefficients are always tested against the pooled error mean square. When Data.Width
            ' is 0 there are no error degrees of freedom, so Scale is forced to 0 and the test
            ' cells stay empty.
            Scale = ErrorMeanSquare
            Total = Data.Width
            If Total = 0 Then
                Scale = 0
            End If
            If Scale > 0 Then
                Ratio = Value / Scale
                LevelCount = ColLevel
                ' This is the upper tail of F. For example, Value 12 and Scale 3 give Ratio 4 and
                ' p = 1 - CDF(4; 1, Total). A ratio of 0 or less gives p = 1.
                Probability = DistributionFunctions.FDistributionCdf(Ratio, LevelCount, Total)
                If Ratio > 0 Then
                    Probability = 1 - Probability
                Else
                    Probability = 1
                End If
                Buffer(5) = ListSamples.FormatNumberValue(Ratio, Format.TS)
                Buffer(6) = ListSamples.FormatNumberValue(Probability, Format.Prob)
                ' Significant stays True once any row passes. It is checked after both loops to
                ' add the significance footer.
                If Probability < Alpha Then
                    Significant = True
                    Buffer(6) = Buffer(6) & StringTable.ReadString(195739)
                End If
                If PowerWanted <> 0 Then
                    Buffer(7) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(Ratio, LevelCount, Total, Data.Height, Alpha), Format.Prob)
                End If
            End If
            If TableWanted <> 0 Then
                AutoReportModule.AppendValues(Buffer(1), 0, Buffer(2), 0, Buffer(3), ValuePrecision, Buffer(4), ValuePrecision, Buffer(5), ValuePrecision, Buffer(6), ValuePrecision, Buffer(7), ValuePrecision, HeSetting, "", 0)
            End If
        Next

        ' Only terms up to Data.StartIndex with UsedFlags = 1 produce rows. Their degrees of
        ' freedom come from TermDF.
        For ColumnPos = 1 To Data.StartIndex
            If UsedFlags(ColumnPos) = 1 Then
                RecordCount += 1
                If TableWanted <> 0 AndAlso RecordCount = 1 Then
                    WriteHeader()
                End If
                ReDim Buffer(7)
                CurrentToken = TermNames(ColumnPos, 0)
                ColLevel = TermDF(ColumnPos)
                ' The first character of the token selects a variable by its letter offset, so "A"
                ' gives Variables(1) and "C" gives Variables(3). This applies when the token is
                ' one character long or has the StringTable(37525) text at position 2.
                If InStr(CurrentToken, StringTable.ReadString(37525)) = 2 Then
                    CurrentToken = CurrentToken & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(Variables(Asc(CurrentToken) - 64), VarNameMode, 0)
                ElseIf Len(CurrentToken) = 1 Then
                    CurrentToken = CurrentToken & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(Variables(Asc(CurrentToken) - 64), VarNameMode, 0)
                End If
                Buffer(1) = CurrentToken
                Buffer(2) = ColLevel
                Buffer(3) = ListSamples.FormatNumberValue(TermSS(ColumnPos), Format.SD)
                ' A term with zero or negative degrees of freedom shows only its label, degrees of
                ' freedom and sum of squares. For example, SS 18 with 3 degrees of freedom gives a
                ' mean square of 6.
                If ColLevel > 0 Then
                    Value = TermSS(ColumnPos) / ColLevel
                    Buffer(4) = ListSamples.FormatNumberValue(Value, Format.SD)
                    ' A link of 0 leaves the F-test cells empty. A link to ErrorTerm tests
                    ' against the pooled error mean square with Data.Width degrees of freedom. Any
                    ' other link tests against that term's own mean square, TermSS / TermDF,
                    ' with TermDF degrees of freedom.
                    If Links(ColumnPos) > 0 Then
                        If Links(ColumnPos) = ErrorTerm Then
                            Scale = ErrorMeanSquare
                            Total = Data.Width
                            If Total = 0 Then
                                Scale = 0
                            End If
                        Else
                            ' This term uses the linked term's mean square. For example, SS 20
                            ' with 4 degrees of freedom gives Scale 5 and Total 4; zero degrees of
                            ' freedom there skips the test.
                            Total = TermDF(Links(ColumnPos))
                            If Total > 0 Then
                                Scale = TermSS(Links(ColumnPos)) / TermDF(Links(ColumnPos))
                            Else
                                Scale = 0
                            End If
                        End If
                        If Scale > 0 Then
                            Ratio = Value / Scale
                            LevelCount = ColLevel
                            Probability = DistributionFunctions.FDistributionCdf(Ratio, LevelCount, Total)
                            If Ratio > 0 Then
                                Probability = 1 - Probability
                            Else
                                Probability = 1
                            End If
                            Buffer(5) = ListSamples.FormatNumberValue(Ratio, Format.TS)
                            Buffer(6) = ListSamples.FormatNumberValue(Probability, Format.Prob)
                            If Probability < Alpha Then
                                Significant = True
                                Buffer(6) = Buffer(6) & StringTable.ReadString(195739)
                            End If
                            ' Power is computed only for terms whose IsRequired is 0, even when
                            ' the F-test itself is shown.
                            If IsRequired(ColumnPos) = 0 And PowerWanted <> 0 Then
                                Buffer(7) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(Ratio, LevelCount, Total, Data.Height, Alpha), Format.Prob)
                            End If
                        End If
                    End If
                End If
                If TableWanted <> 0 Then
                    AutoReportModule.AppendValues(Buffer(1), 0, Buffer(2), 0, Buffer(3), ValuePrecision, Buffer(4), ValuePrecision, Buffer(5), ValuePrecision, Buffer(6), ValuePrecision, Buffer(7), ValuePrecision, HeSetting, "", 0)
                End If
            End If
        Next

        ' The error row has Data.Width degrees of freedom. Its mean-square cell stays empty when
        ' that is 0.
        ReDim Buffer(4)
        Buffer(1) = ErrorTexts(40)
        Buffer(2) = Data.Width
        Buffer(3) = ListSamples.FormatNumberValue(ErrorSS, Format.SD)
        If Data.Width > 0 Then
            Buffer(4) = ErrorMeanSquare
        End If
        If TableWanted <> 0 Then
            AutoReportModule.AppendValues(Buffer(1), 0, Buffer(2), 0, Buffer(3), ValuePrecision, Buffer(4), ValuePrecision, HeSetting, "", 0)
        End If

        ' The total row uses Data.Height - 1 degrees of freedom. The next row reports Data.Height
        ' itself as the count.
        ReDim Buffer(3)
        Buffer(1) = ErrorTexts(32)
        Buffer(2) = Data.Height - 1
        Buffer(3) = ListSamples.FormatNumberValue(TotalSS, Format.SD)
        If TableWanted <> 0 Then
            AutoReportModule.AppendValues(Buffer(1), 0, Buffer(2), ValuePrecision, Buffer(3), ValuePrecision, HeSetting, "", 0)
            AutoReportModule.AppendValues(ErrorTexts(43), 0, Data.Height, ValuePrecision, HeSetting, "", 0)
            ' The footers depend on state from the whole table: the significance note needs at
            ' least one p below Alpha, and the power note needs PowerWanted > 0.
            If Significant Then
                AutoReportModule.AddFooterText(StringTable.ReadString(921278) & AlphaText, 0, HeSetting, 0)
            End If
            If PowerWanted > 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(921331) & AlphaText & StringTable.ReadString(201514), 0, HeSetting, 0)
            End If
            ' The layout is applied only after all rows and footers are appended, and only when a
            ' table was written.
            AutoReportModule.ApplyKeepTogetherLayout(HeSetting, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

#End Region

End Class
End Namespace
