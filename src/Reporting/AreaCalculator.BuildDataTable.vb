' Writes three parts of an AutoReport document for the fitted cell held in PrimaryCell: a page of
' per-category names, a header block of paired label/value rows with optional separation footers,
' and a square grid of either covariance or information values. Each routine first selects entries
' in _sections through WriteSectionList, then writes into ElementKind, using the rulers in Rulers
' for alignment. The first two close with the same ApplyKeepTogetherLayout call once all their
' lines and footers exist. BuildDataTable also sets the class fields FirstIndex, LastIndex, Ranks,
' ItemOrder, CellGrid and MatrixFormat, which its own loops and the final print depend on.
Namespace Reporting
Partial Friend NotInheritable Class AreaCalculator
#Region " Local Variables "

    Private Sub WriteMetadataPage()
        ' Runs before the loop below reads PrimaryCell.Names.
        ModelFitting.BuildBetaStrings(PrimaryCell, _subModel)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200872), 0, ElementKind)

        ' The bounds are held in variables rather than passed as literals, and both carry the same
        ' value.
        Dim I1 As Integer = 43, I2 As Integer = 43
        AutoReportModule.WriteSectionList(I1, I2, Bands, _sections)
        AutoReportModule.ApplyRulerJustifications(Rulers(4), ElementKind)
        ' Writes two lines per category from 1 to Severity, skipping the one equal to
        ' PrimaryCell.Lower. With Severity 4 and Lower 2, offsets 1, 3 and 4 are written, six
        ' lines in all. A Severity of 0 writes none.
        For Offset = 1 To PrimaryCell.Severity
            If Offset <> PrimaryCell.Lower Then
                AutoReportModule.WriteTextLine(StringTable.ReadString(1200949) & PrimaryCell.Model.Vars(PrimaryCell.Pages).VarName & StringTable.ReadString(566560) & PrimaryCell.Model.Cat(0).C(Offset), 0, ElementKind, False, "", StringTable.ReadString(50523), 3)
                AutoReportModule.WriteTextLine(PrimaryCell.Names(Offset), 0, ElementKind, False, "", StringTable.ReadString(50523), 0)
            End If
        Next

        AutoReportModule.AddFooterText(StringTable.ReadString(1200982), 0, ElementKind, 0)
        ' Applied last so the layout covers every line and footer added above.
        AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteHeader()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, ElementKind)

        Dim I1 As Integer = 5, I2 As Integer = 5
        AutoReportModule.WriteSectionList(I1, I2, Bands, _sections)
        AutoReportModule.ApplyRulerJustifications(Rulers(4), ElementKind)

        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, ElementKind)
        ' Each row pairs a value of the modelled variable or fit on the left with a count or
        ' setting on the right. Numeric fits pass ValuePrecision, while labels and counts pass 0.
        AutoReportModule.AppendValues(StringTable.ReadString(583102), 0, PrimaryCell.Model.Vars(PrimaryCell.Pages).VarName, 0, StringTable.ReadString(923314), 0, PrimaryCell.LikelihoodCounts.Total, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1201706), 0, PrimaryCell.Model.Vars(PrimaryCell.Pages).Ref, 0, StringTable.ReadString(892934), 0, PrimaryCell.LikelihoodCounts.Used, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(943111), 0, PrimaryCell.Severity, 0, StringTable.ReadString(1201737), 0, PrimaryCell.LikelihoodCounts.Validation, 0, ElementKind, "", 0)
        ' Query is a class field; a positive Code shows the name of the first secondary factor,
        ' otherwise fixed text.
        If PrimaryCell.Code > 0 Then
            Query = SecondaryFactors(1).VarName
        Else
            Query = StringTable.ReadString(167297)
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(950651), 0, Query, 0, StringTable.ReadString(1201776), 0, PrimaryCell.LikelihoodCounts.XMissing, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1201809), 0, PrimaryCell.Version, 0, StringTable.ReadString(1201854), 0, PrimaryCell.LikelihoodCounts.FMissing, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1201895), 0, PrimaryCell.Retries, 0, StringTable.ReadString(1161478), 0, PrimaryCell.LikelihoodCounts.YMissing, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(989675), 0, ListSamples.FormatNumberValue(PrimaryCell.LowerBound, LabelText), ValuePrecision, StringTable.ReadString(1201948), 0, PrimaryCell.Seconds, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(990383), 0, ListSamples.FormatNumberValue(PrimaryCell.Scale, UnitName), ValuePrecision, StringTable.ReadString(978941), 0, PrimaryCell.Offsets(0), 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1196387), 0, PrimaryCell.LogLikelihood, ValuePrecision, StringTable.ReadString(1201987), 0, PrimaryCell.Flags, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1196350), 0, PrimaryCell.Statistic, ValuePrecision, StringTable.ReadString(1140116), 0, PrimaryCell.Trials, 0, ElementKind, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1202030), 0, _subModel.NumBs, ValuePrecision, StringTable.ReadString(923592), 0, PrimaryCell.Title, 0, ElementKind, "", 0)
        ' Each separation notice is a single message framed by the same text before and after,
        ' giving three footers.
        If _subModel.CSeparation = 1 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, ElementKind, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1196773), 0, ElementKind, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, ElementKind, 0)
        End If
        If _subModel.QSeparation = 1 Then
            ' When earlier footers exist, for example the three from the block above, a blank
            ' footer separates the two notices.
            If ElementKind.AutoReport.NumFooters1 > 0 Then
                AutoReportModule.AddFooterText("", ElementKind, 0)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, ElementKind, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1197433), 0, ElementKind, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, ElementKind, 0)
        End If
        ' Column spacing is scaled before the layout call so the layout uses the widened columns.
        AutoReportModule.ScaleColumnSpacing(2, 2.0F, ElementKind)
        AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub BuildDataTable()
        MatrixPrintHelpers.ResetPrintOptions(MatrixFormat)
        ' Revision 1 picks the covariance title and section 11 here, and the covariance matrix in
        ' the fill loop; any other value picks the information matrix and section 38.
        If PrimaryCell.Revision = 1 Then
            MatrixFormat.SectionTitle = StringTable.ReadString(775078)
            PageIndex = 11
        Else
            MatrixFormat.SectionTitle = StringTable.ReadString(892395)
            PageIndex = 38
        End If
        AutoReportModule.WriteSectionList(PageIndex, PageIndex, Bands, _sections)
        ' The grid is square with one more row and column than Severity. With Severity 3,
        ' ItemOrder and Ranks become 1, 2, 3, 0 at indexes 1 to 4, so the last row and column read
        ' matrix index 0. Index 0 of both arrays is never set.
        FirstIndex = PrimaryCell.Severity + 1
        LastIndex = FirstIndex
        ReDim Ranks(LastIndex)
        ReDim ItemOrder(FirstIndex)
        For Seed = 1 To FirstIndex
            If Seed < FirstIndex Then
                ItemOrder(Seed) = Seed
            Else
                ItemOrder(Seed) = 0
            End If
            Ranks(Seed) = ItemOrder(Seed)
        Next
        ' Column 0 holds row labels and columns 1 to FirstIndex hold values. The loop below writes
        ' rows 2 to LastIndex+1 only.
        ReDim CellGrid(LastIndex + 1, FirstIndex + 1 - 1)
        InitializeMatrix()

        ' Fill in numbers
        For Epoch = 1 To LastIndex
            ' Rows before the last are labelled with the category value and the last with fixed
            ' text, matching the final index 0.
            If Epoch < LastIndex Then
                Title = CStr(PrimaryCell.Model.Cat(0).C(Epoch))
            Else
                Title = StringTable.ReadString(525888)
            End If
            CellGrid(Epoch + 1, 0) = Title
            For Seed = 1 To FirstIndex
                If PrimaryCell.Revision = 1 Then
                    CellGrid(Epoch + 1, Seed + 1 - 1) =
                        PrimaryCell.CovarianceMatrix(Ranks(Epoch), ItemOrder(Seed))
                Else
                    CellGrid(Epoch + 1, Seed + 1 - 1) =
                        PrimaryCell.InformationMatrix(Ranks(Epoch), ItemOrder(Seed))
                End If
            Next
        Next

        ' Reserves rows in proportion to the grid height, eight more than Severity.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + PrimaryCell.Severity
        MatrixFormat.SkipTotal = 1

        MatrixFormat.Page = ElementKind.Ptt
        ' Set up heading lines information.
        MatrixFormat.Dbl = ValuePrecision

        ' A Checkpoint of 2 prints two heading lines; any other value prints one.
        If Checkpoint = 2 Then
            MatrixFormat.NumHeaders = 2
        Else
            MatrixFormat.NumHeaders = 1
        End If

        ' -1 is the numeric value of True, switching these options on.
        MatrixFormat.BoldHeaders = -1
        MatrixFormat.UnderlineHeaders = -1
        MatrixFormat.SkipBlankLineAfterTitle = 0
        MatrixFormat.BoldRowLabels = -1

        ' Set number of rows
        MatrixFormat.NumRows = LastIndex

        ' NumRows and NumColumns equal the filled extent of CellGrid, not its upper bounds.
        MatrixFormat.NumColumns = FirstIndex
        ' Set maximum number of rows and columns
        MatrixFormat.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        ' Caps the printed columns at 5 even when FirstIndex is larger.
        MatrixFormat.MaxColumns = 5

        ' Set Rulers
        MatrixFormat.LabelRuler = Rulers(8)
        MatrixFormat.DataRuler = Rulers(8)

        ' There is only one line per variable
        MatrixFormat.RowsPerCell = 1
        MatrixFormat.UnderlineNextToLast = 0

        ' Print the grid
        AutoReportModule.PrintObjectMatrix(MatrixFormat, CellGrid, ElementKind, MatrixPrintHelpers.Defaults.Center)

    End Sub
#End Region

End Class
End Namespace
