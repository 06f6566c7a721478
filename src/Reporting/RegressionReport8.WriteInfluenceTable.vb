' Writes a per-observation table that compares three fitted models side by side, in one of three
' layouts chosen by the report type. The table is skipped when the observation count passes a
' configured limit. For each observation the statistics of all three models are computed into
' three caller-supplied row buffers. The loop then filters rows where the layout needs it, writes
' the column headers the first time a row qualifies, and appends seven formatted values. A row
' counter stops output at a cap, and a closing layout call finishes the block.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

#Region "Residuals"

   ''' <summary>
   ''' Model1 supplies the shared settings (limits, formats, thresholds, column width) for all three
   ''' models. The Row buffers are overwritten on every iteration.
   ''' </summary>
   Private Sub WriteInfluenceTable(ByRef Model1 As PlotStructures.MRType, ByRef Model2 As PlotStructures.MRType, ByRef Model3 As PlotStructures.MRType, ByRef Row1 As AnalysisModels.ObservationRow, ByRef Row2 As AnalysisModels.ObservationRow, ByRef Row3 As AnalysisModels.ObservationRow, ByRef ReportType As Integer, ByRef SLType As Reporting2.RulerType(), ByRef SType_Renamed As Integer, ByRef SePar As Reporting2.SectionListType(), ByRef Frm As ZENDEZO.PanelFrm, ByRef Format As Reporting2.HeType)
      With Frm
         ' This status line goes to the notes box before the size check, so it appears even when
         ' the table is then skipped.
         StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(587069))
      End With

      ' Type 5 scales the count by Rob.WCut before comparing it with DefaultRowHeight: 200
      ' observations with WCut 0.5 compare as 100. Every other type compares Nobs directly.
      ' Exiting here writes nothing to the report.
      If ReportType = 5 Then
         If Model1.Nobs * Model1.Rob.WCut > GlobalSettings.DefaultRowHeight Then Exit Sub
      Else
         If Model1.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
      End If

      Dim Cont As Integer = 0
      ' Types 5 to 8 share the same section pair. A report type outside 1 to 8 writes no section
      ' entry but still runs the loop below.
      Select Case ReportType

         Case 1
            AutoReportModule.WriteSectionList(149, 95, SType_Renamed, SePar)

         Case 2
            AutoReportModule.WriteSectionList(150, 96, SType_Renamed, SePar)

         Case 3
            AutoReportModule.WriteSectionList(134, 103, SType_Renamed, SePar)

         Case 4
            AutoReportModule.WriteSectionList(151, 106, SType_Renamed, SePar)

         Case 5
            AutoReportModule.WriteSectionList(172, 172, SType_Renamed, SePar)

         Case 6
            AutoReportModule.WriteSectionList(172, 172, SType_Renamed, SePar)

         Case 7
            AutoReportModule.WriteSectionList(172, 172, SType_Renamed, SePar)

         Case 8
            AutoReportModule.WriteSectionList(172, 172, SType_Renamed, SePar)

      End Select

      ' A flag of zero becomes 2. Because Model1 is passed ByRef, the caller sees this change.
      If Model1.DfBetasFlag = 0 Then Model1.DfBetasFlag = 2

      Dim cnt As Integer = 0

      Dim MaxOut As Integer
      ' The cap on written rows depends on AllRows. A value of 0 or 1 takes CountCombinations of
      ' DefaultRowHeight and Nobs, 2 gives 40, 3 gives 100, and anything else gives 500.
      Select Case Model1.AllRows
         Case 0, 1 : MaxOut = SpecialFunctions.CountCombinations(GlobalSettings.DefaultRowHeight, Model1.Nobs)
         Case 2 : MaxOut = 40
         Case 3 : MaxOut = 100
         Case Else : MaxOut = 500
      End Select

      ' Only types 6, 7 and 8 add rows. For the other types the loop still computes every
      ' observation's statistics, but appends nothing.
      For cRow As Integer = 1 To Model1.Nobs
         ' This fires on observations 100, 200 and so on. It lets a cancel request be checked and
         ' reports progress as current of total.
         If cRow Mod 100 = 0 Then
            ChartHelpers.PollForCancel()
            With Frm
               StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(931342) & cRow & StringTable.ReadString(278327) & Model1.Nobs)
            End With
         End If

         Dim I1 As Integer = cRow
         ' The same observation index is applied to all three models, so the three buffers always
         ' describe one observation when the columns are read below.
         RegressionCalculations.ComputeObservationStats(I1, Row1, Model1)
         RegressionCalculations.ComputeObservationStats(I1, Row2, Model2)
         RegressionCalculations.ComputeObservationStats(I1, Row3, Model3)
         Dim Txt() As Object = New Object(7) {}
         Select Case ReportType
            Case 6
               ' Or evaluates all three comparisons. A row qualifies when any model's StartValue
               ' is at or below Model1's WCut, which serves as the threshold for all three models.
               If Row1.StartValue <= Model1.Rob.WCut Or Row2.StartValue <= Model1.Rob.WCut Or Row3.StartValue <= Model1.Rob.WCut Then
                  cnt = cnt + 1
                  ' Only qualifying rows are counted. With MaxOut 40, the 41st qualifying row ends
                  ' the loop, and the layout call after it still runs.
                  If cnt > MaxOut Then Exit For

                  ' Cont stays zero until the first row is written, so the header is written once.
                  ' If no row qualifies, no title or header appears at all.
                  If Cont = 0 Then
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(889714), 0, Format)
                     Dim SREVLab() As String = {StringTable.ReadString(525881), "", ""}
                     Dim SREDLab() As String = {Model1.MdlTitle, StringTable.ReadString(58383), ""}
                     Dim SREELab() As String = {Model2.MdlTitle, StringTable.ReadString(58383), ""}
                     Dim SREfitLab() As String = {Model3.MdlTitle, StringTable.ReadString(58383), ""}
                     Dim SREVHLab() As String = {Model1.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim SREEHLab() As String = {Model2.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim SRITfitLab() As String = {Model3.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim IR As Integer
                     ' Header lines are emitted from index 2 down to 0. Each call takes the
                     ' same-index entry of all seven label arrays, one per value column.
                     IR = 2 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                     IR = 1 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                     IR = 0 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)

                  End If
                  Cont = Cont + 1

                  ' The loop index is always positive, so Abs leaves it unchanged.
                  Txt(1) = Math.Abs(I1)
                  ' The first two models' curve values share Fmt(16), while the third uses
                  ' Fmt(17). All StartValue columns use Fmt(18).
                  Txt(2) = ListSamples.FormatNumberValue(Row1.Curve.Value, Model1.Fmt(16))
                  Txt(3) = ListSamples.FormatNumberValue(Row2.Curve.Value, Model1.Fmt(16))
                  Txt(4) = ListSamples.FormatNumberValue(Row3.Curve.Value, Model1.Fmt(17))
                  Txt(5) = ListSamples.FormatNumberValue(Row1.StartValue, Model1.Fmt(18))
                  Txt(6) = ListSamples.FormatNumberValue(Row2.StartValue, Model1.Fmt(18))
                  Txt(7) = ListSamples.FormatNumberValue(Row3.StartValue, Model1.Fmt(18))
                  ' Every column is sent with Model1.Dbl, so all seven columns are formatted
                  ' alike.
                  AutoReportModule.AppendValues(Txt(1), Model1.Dbl, Txt(2), Model1.Dbl, Txt(3), Model1.Dbl, Txt(4), Model1.Dbl, Txt(5), Model1.Dbl, Txt(6), Model1.Dbl, Txt(7), Model1.Dbl, Format, "", 0)
               End If

            ' Type 7 has no filter, so every observation counts toward the cap. With MaxOut 40,
            ' exactly the first 40 observations are listed.
            Case 7
               cnt = cnt + 1
               If cnt > MaxOut Then Exit For

               If Cont = 0 Then
                  AutoReportModule.SetReportTitleOnly(StringTable.ReadString(646619), 0, Format)
                  Dim SREVLab() As String = {StringTable.ReadString(525881), "", ""}
                  Dim SREDLab() As String = {StringTable.ReadString(306735), Model1.Mdl.VLab(Model1.YPos), ""}
                  Dim SREELab() As String = {StringTable.ReadString(306732), Model1.Mdl.VLab(1), ""}
                  Dim SREfitLab() As String = {StringTable.ReadString(306703), Model1.Mdl.VLab(2), ""}
                  Dim SREVHLab() As String = {Model1.MdlTitle, StringTable.ReadString(58383), ""}
                  Dim SREEHLab() As String = {Model2.MdlTitle, StringTable.ReadString(58383), ""}
                  Dim SRITfitLab() As String = {Model3.MdlTitle, StringTable.ReadString(58383), ""}
                  Dim IR As Integer
                  ' This layout writes only two header lines (indices 1 then 0), against three for
                  ' types 6 and 8. Index 2 of each array is never read here.
                  IR = 1 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                  IR = 0 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
               End If
               Cont = Cont + 1

               Txt(1) = Math.Abs(I1)
               ' The first value columns come from Row1 only, namely its EndValue and its first
               ' two X values. Next come the curve values of all three models.
               Txt(2) = ListSamples.FormatNumberValue(Row1.EndValue, Model1.Fmt(14))
               Txt(3) = ListSamples.FormatNumberValue(Row1.Observations.X(1), Model1.Fmt(19))
               Txt(4) = ListSamples.FormatNumberValue(Row1.Observations.X(2), Model1.Fmt(20))
               Txt(5) = ListSamples.FormatNumberValue(Row1.Curve.Value, Model1.Fmt(16))
               Txt(6) = ListSamples.FormatNumberValue(Row2.Curve.Value, Model1.Fmt(16))
               Txt(7) = ListSamples.FormatNumberValue(Row3.Curve.Value, Model1.Fmt(17))
               AutoReportModule.AppendValues(Txt(1), Model1.Dbl, Txt(2), Model1.Dbl, Txt(3), Model1.Dbl, Txt(4), Model1.Dbl, Txt(5), Model1.Dbl, Txt(6), Model1.Dbl, Txt(7), Model1.Dbl, Format, "", 0)

            Case 8
               ' This uses the same any-model StartValue filter as type 6. Its columns join type
               ' 7's first four with type 6's three StartValue columns.
               If Row1.StartValue <= Model1.Rob.WCut Or Row2.StartValue <= Model1.Rob.WCut Or Row3.StartValue <= Model1.Rob.WCut Then
                  cnt = cnt + 1
                  If cnt > MaxOut Then Exit For

                  If Cont = 0 Then
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1211451), 0, Format)
                     Dim SREVLab() As String = {StringTable.ReadString(525881), "", ""}
                     Dim SREDLab() As String = {StringTable.ReadString(306735), Model1.Mdl.VLab(Model1.YPos), ""}
                     Dim SREELab() As String = {StringTable.ReadString(306732), Model1.Mdl.VLab(1), ""}
                     Dim SREfitLab() As String = {StringTable.ReadString(306703), Model1.Mdl.VLab(2), ""}
                     Dim SREVHLab() As String = {Model1.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim SREEHLab() As String = {Model2.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim SRITfitLab() As String = {Model3.MdlTitle, StringTable.ReadString(835205), StringTable.ReadString(1211438)}
                     Dim IR As Integer
                     IR = 2 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                     IR = 1 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                     IR = 0 : AutoReportModule.Invoke(SREVLab(IR), 0, SREDLab(IR), 0, SREELab(IR), 0, SREfitLab(IR), 0, SREVHLab(IR), 0, SREEHLab(IR), 0, SRITfitLab(IR), 0, Format)
                  End If
                  Cont = Cont + 1

                  Txt(1) = Math.Abs(I1)
                  ' The EndValue and X columns are read from Row1 alone, since they are shared by
                  ' all three models in this layout.
                  Txt(2) = ListSamples.FormatNumberValue(Row1.EndValue, Model1.Fmt(14))
                  Txt(3) = ListSamples.FormatNumberValue(Row1.Observations.X(1), Model1.Fmt(19))
                  Txt(4) = ListSamples.FormatNumberValue(Row1.Observations.X(2), Model1.Fmt(20))
                  Txt(5) = ListSamples.FormatNumberValue(Row1.StartValue, Model1.Fmt(18))
                  Txt(6) = ListSamples.FormatNumberValue(Row2.StartValue, Model1.Fmt(18))
                  Txt(7) = ListSamples.FormatNumberValue(Row3.StartValue, Model1.Fmt(18))
                  AutoReportModule.AppendValues(Txt(1), Model1.Dbl, Txt(2), Model1.Dbl, Txt(3), Model1.Dbl, Txt(4), Model1.Dbl, Txt(5), Model1.Dbl, Txt(6), Model1.Dbl, Txt(7), Model1.Dbl, Format, "", 0)
               End If

         End Select
      Next

      ' This runs after every loop outcome, including when no row was written or the cap ended the
      ' loop early. That way the block's layout is always applied.
      AutoReportModule.ApplyKeepTogetherLayout(Format, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

   End Sub

#End Region

End Class
End Namespace
