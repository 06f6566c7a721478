' Builds a regression coefficient table in a report in two variants, a detailed one and a brief
' one, which share the same flow. Each echoes the title line to the notes box, copies DFe into df,
' and registers a section. It then walks the predictor positions from NoInt to NAX, mapping each
' through Indices to the slot used in every per-term array. The first pass writes the title, the
' model description, the response label and three header rows. The last pass writes the footer,
' and both variants end by applying the same keep-together layout to the finished block.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport8

#Region " Methods "

        ''' <summary>
        ''' Writes the full coefficient table with estimate, standard error, t value, p value and
        ''' confidence bounds per term, followed by a multi-line footer. Results is passed ByRef, so
        ''' the assignment to df below is visible to the caller after the call.
        ''' </summary>
        Private Sub WriteCoefficientTableDetailed(ByRef Results As PlotStructures.MRType,
                                             ByRef Options As PlotStructures.MRType,
                                             ByRef Panels() As Reporting2.PanelObjType,
                                             ByRef Rulers() As Reporting2.RulerType,
                                             ByRef SectionCount As Integer,
                                             ByRef Sections() As Reporting2.SectionListType,
                                             ByRef PanelForm As ZENDEZO.PanelFrm,
                                             ByRef Report As Reporting2.HeType)

            Dim Row As Integer
            Dim Temp As String
            Dim Line0 As String = StringTable.ReadString(1213976) & Results.MdlTitle

            Dim APoint As Integer
            Dim J2 As Integer
            Dim Cells() As Object
            Dim Col As Integer
            Dim LastTitle As String

            With PanelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, Line0)
            End With
            Row = 0
            ' This runs before any row is written, so every later use of df through Results sees
            ' the DFe value.
            Results.df = Results.DFe
            With Results.Mdl
                ' The section entry is added even when the loop below runs zero times, for example
                ' when NoInt is greater than NAX. In that case no header, rows or footer appear,
                ' but the layout call at the end still runs.
                AutoReportModule.WriteSectionList(145, 13, SectionCount, Sections)
                Temp = ""
                ' J2 is a position in display order, and Indices(J2) gives the slot into XLab and
                ' the Mat arrays. Starting at NoInt lets the intercept slot be skipped or included
                ' depending on that value.
                For J2 = .NoInt To Results.NAX
                    APoint = Results.Indices(J2)
                    ' Row serves only as a first-pass flag, so the header block is emitted exactly
                    ' once, just before the first data row.
                    If Row = 0 Then
                        AutoReportModule.SetReportTitleOnly(Line0, 0, Report)
                        WriteModelDescription(Options, 0, 0, Rulers(4), Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1214031), 0, .VLab(Results.YPos), 0, Report, 3)

                        Dim ArbStr2() As String = {StringTable.ReadString(294197), StringTable.ReadString(856006), ""}
                        Dim ArbStr3() As String = {StringTable.ReadString(924458), StringTable.ReadString(847827), StringTable.ReadString(204492)}
                        LastTitle = StringTable.ReadString(130270)
                        ' The third header's last column takes its caption from Options.Rob.bx.
                        ' The footer note further down tests Results.Rob.bx instead.
                        If Options.Rob.bx <> 3 Then
                            LastTitle = StringTable.ReadString(1214052)
                        End If
                        Dim ArbStr4() As String = {StringTable.ReadString(924467), StringTable.ReadString(294830), LastTitle}
                        Dim ArbStr5() As String = {StringTable.ReadString(924478), StringTable.ReadString(924443), StringTable.ReadString(924420)}
                        Dim ArbStr6() As String = {StringTable.ReadString(825938), StringTable.ReadString(825929), ""}
                        Dim ArbStr7() As String = {StringTable.ReadString(924667), Results.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85551)}
                        Dim ArbStr8() As String = {StringTable.ReadString(924667), Results.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85614)}
                        ' Each Invoke call takes the Col-th entry of all seven arrays, so one call
                        ' writes one header row. Looping from 2 down to 0 emits the rows in
                        ' reverse array order.
                        For Col = 2 To 0 Step -1
                            AutoReportModule.Invoke(ArbStr2(Col), 0, ArbStr3(Col), 0, ArbStr4(Col), 0, ArbStr5(Col), 0, ArbStr6(Col), 0, ArbStr7(Col), 0, ArbStr8(Col), 0, Report)
                        Next

                    End If

                    Row = Row + 1

                    ' The array has nine slots, but only indices 1 through 7 are filled. Slots 0
                    ' and 8, and slots 6 and 7 when SeBeta is not positive, stay Nothing.
                    Cells = New Object(8) {}
                    Cells(1) = .XLab(APoint)
                    Cells(2) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint), Results.Fmt(1))
                    Cells(3) = ListSamples.FormatNumberValue(Results.Mat.SeBeta(APoint), Results.Fmt(10))
                    Cells(4) = ListSamples.FormatNumberValue(Results.Mat.TvBeta(APoint), Results.Fmt(12))
                    Cells(5) = ListSamples.FormatNumberValue(Results.Mat.TpBeta(APoint), Results.Fmt(8))
                    ' The bounds are Beta ± TTValue × SeBeta, formatted like Beta. For example,
                    ' Beta 2.0, SeBeta 0.5 and TTValue 2.0 give 1.0 and 3.0. A zero or negative
                    ' SeBeta leaves both bound cells empty.
                    If Results.Mat.SeBeta(APoint) > 0 Then
                        Cells(6) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint) - Results.TTValue * Results.Mat.SeBeta(APoint), Results.Fmt(1))
                        Cells(7) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint) + Results.TTValue * Results.Mat.SeBeta(APoint), Results.Fmt(1))
                    End If
                    ' The first argument, 7, matches the highest filled cell index.
                    AutoReportModule.AddModelRow(7, Results.SkipChars, Cells, Results.Dbl, Report)

                    ' The footer is tied to the last iteration rather than placed after the loop,
                    ' so it is written only if at least one row was produced.
                    If J2 = Results.NAX Then
                        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1214071), 0, Report, 0)
                        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Report, 0)
                        ' R-square uses format slot 2, which differs from the slots used for the
                        ' coefficient columns.
                        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1214102) & ListSamples.FormatNumberValue(Results.RSquare, Results.Fmt(2)), Results.Dbl, Report, 0)
                        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Report, 0)
                        ' The extra footer line appears only when the Rob.bx setting is something
                        ' other than 3.
                        If Results.Rob.bx <> 3 Then AutoReportModule.AddFooterText(StringTable.ReadString(1214113), 0, Report, 0)
                    End If
                Next

            End With

            ' The same argument list is used by the brief variant, so both tables share identical
            ' block layout.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


        End Sub

        ''' <summary>
        ''' Same flow as the detailed variant, with two differences: the last header caption is
        ''' fixed, and the footer is reduced to a single R-square line. Results is also passed ByRef
        ''' here, so its df is overwritten with DFe for the caller.
        ''' </summary>
        Private Sub WriteCoefficientTableBrief(ByRef Results As PlotStructures.MRType,
                             ByRef Options As PlotStructures.MRType,
                             ByRef Panels() As Reporting2.PanelObjType,
                             ByRef Rulers() As Reporting2.RulerType,
                             ByRef SectionCount As Integer,
                             ByRef Sections() As Reporting2.SectionListType,
                             ByRef PanelForm As ZENDEZO.PanelFrm,
                             ByRef Report As Reporting2.HeType)

            Dim Row As Integer
            Dim Temp As String
            Dim Line0 As String = StringTable.ReadString(1213976) & Results.MdlTitle

            Dim APoint, J2 As Integer
            Dim Cells() As Object
            Dim Col As Integer

            With PanelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, Line0)
            End With
            Row = 0
            Results.df = Results.DFe
            With Results.Mdl
                AutoReportModule.WriteSectionList(145, 13, SectionCount, Sections)
                Temp = ""
                For J2 = .NoInt To Results.NAX
                    APoint = Results.Indices(J2)
                    ' As in the detailed variant, this block runs once on the first iteration and
                    ' is skipped entirely when the range is empty.
                    If Row = 0 Then
                        AutoReportModule.SetReportTitleOnly(Line0, 0, Report)
                        WriteModelDescription(Options, 0, 0, Rulers(4), Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1214031), 0, .VLab(Results.YPos), 0, Report, 3)
                        Dim ArbStr2() As String = {StringTable.ReadString(294197), StringTable.ReadString(856006), ""}
                        Dim ArbStr3() As String = {StringTable.ReadString(924458), StringTable.ReadString(847827), StringTable.ReadString(204492)}
                        ' Unlike the detailed variant, the third caption here does not depend on
                        ' any robust setting.
                        Dim ArbStr4() As String = {StringTable.ReadString(924467), StringTable.ReadString(294830), StringTable.ReadString(130270)}
                        Dim ArbStr5() As String = {StringTable.ReadString(924478), StringTable.ReadString(924443), StringTable.ReadString(924420)}
                        Dim ArbStr6() As String = {StringTable.ReadString(825938), StringTable.ReadString(825929), ""}
                        Dim ArbStr7() As String = {StringTable.ReadString(924667), Results.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85551)}
                        Dim ArbStr8() As String = {StringTable.ReadString(924667), Results.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85614)}
                        For Col = 2 To 0 Step -1
                            AutoReportModule.Invoke(ArbStr2(Col), 0, ArbStr3(Col), 0, ArbStr4(Col), 0, ArbStr5(Col), 0, ArbStr6(Col), 0, ArbStr7(Col), 0, ArbStr8(Col), 0, Report)
                        Next

                    End If

                    Row = Row + 1

                    Cells = New Object(8) {}
                    Cells(1) = .XLab(APoint)
                    Cells(2) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint), Results.Fmt(1))
                    Cells(3) = ListSamples.FormatNumberValue(Results.Mat.SeBeta(APoint), Results.Fmt(10))
                    Cells(4) = ListSamples.FormatNumberValue(Results.Mat.TvBeta(APoint), Results.Fmt(12))
                    Cells(5) = ListSamples.FormatNumberValue(Results.Mat.TpBeta(APoint), Results.Fmt(8))
                    ' Bounds are Beta ± TTValue × SeBeta only when the standard error is positive.
                    ' Otherwise cells 6 and 7 remain Nothing.
                    If Results.Mat.SeBeta(APoint) > 0 Then
                        Cells(6) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint) - Results.TTValue * Results.Mat.SeBeta(APoint), Results.Fmt(1))
                        Cells(7) = ListSamples.FormatNumberValue(Results.Mat.Beta(APoint) + Results.TTValue * Results.Mat.SeBeta(APoint), Results.Fmt(1))
                    End If
                    AutoReportModule.AddModelRow(7, Results.SkipChars, Cells, Results.Dbl, Report)

                    ' Only R-square is written here, as footer text and with no separator lines.
                    ' Nothing is written when no term is listed.
                    If J2 = Results.NAX Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1214102) & ListSamples.FormatNumberValue(Results.RSquare, Results.Fmt(2)), Results.Dbl, Report, 0)
                    End If
                Next

            End With

            ' The layout is applied after the footer so that it covers the whole block, including
            ' the footer.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


        End Sub

#End Region

    End Class

End Namespace
