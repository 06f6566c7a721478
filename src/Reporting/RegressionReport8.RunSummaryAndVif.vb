' Writes two regression report sections into the shared report builder he: a bootstrap run summary
' and a variance-inflation table. Each routine first adds a heading to the notes panel and
' registers its section in SL through WriteSectionList. It then appends rows and footer lines to
' he and ends with ApplyKeepTogetherLayout. Number formats come from MR.Fmt slots and label text
' from StringTable lookups.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport8


        '           PRIVATE SUBROUTINES FOR GENERATING THE OUTPUT

        Private Sub WriteRunSummary(ByRef MR As PlotStructures.MRType, ByRef mf() As Reporting2.PanelObjType, ByRef nmf As Integer, ByRef TxtStrg() As String, ByRef Ruler() As Reporting2.RulerType, ByRef nRuler As Integer, ByRef SL() As Reporting2.SectionListType, ByRef fR As ZENDEZO.PanelFrm, ByRef he As Reporting2.HeType)

            Dim modtype, meth As String
            Dim clt As String
            Dim Indent, nel, lVal As Integer
            Dim lv() As Double
            Dim s0 As String = "Selected Variables"
            'initial assignments
            StyleMapper.AppendLine(fR.RichTextBox_Notes, "Distributional parameter value")
            Indent = SpecialFunctions.Add(6, MR.BT.NAlphas)
            AutoReportModule.WriteSectionList(213, 213, nRuler, SL)

            'Dimensioning and assignments
            lVal = 0
            ' lv is filled from index 1. Each alpha strictly inside (0,1) becomes a confidence
            ' percentage, so alpha 0.05 gives (1-0.05)*100 = 95. Any other alpha, including 0 or
            ' 1, gets -1.7E+308 instead.
            ReDim lv(MR.BT.NAlphas)
            For nel = 1 To MR.BT.NAlphas
                If (MR.BT.Alpha(nel) > 0) And (MR.BT.Alpha(nel) < 1) Then
                    lv(nel) = (1 - MR.BT.Alpha(nel)) * 100
                Else
                    lv(nel) = -1.7E+308
                End If
            Next
            ' Begin formatting output table
            If lVal = 0 Then
                WriteSummaryHeader(s0, Ruler, he)
                ' A nonzero Trouble ends the section after a blank row, an error row and the
                ' layout call, so no summary rows and no method or seed footers are written.
                If MR.BT.Trouble <> 0 Then
                    AutoReportModule.AppendFormattedNumber("", 0, he, 3)
                    AutoReportModule.AppendFormattedNumber("Error Encountered", 0, he, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Left, _
       True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                    Exit Sub
                End If
            End If
            ' Summary rows are written only when NoInt is 0, and they receive the lv percentages
            ' computed above.
            If MR.BT.NoInt = 0 Then
                modtype = "CI"
                RegressionReport3.WriteBootSummaryRows(modtype, MR.Fmt(1), MR.Fmt(8), MR.Fmt(7), MR.BT.MRB.R2, MR.BT.NAlphas, lv, nmf, he)
                lVal = lVal + 1
            End If
            If MR.BT.Method = 0 Then
                meth = "(Boot)"
            Else
                meth = "(Parm)"
            End If
            If MR.BT.CL_Type = 0 Then
                clt = "PERCENTILE"
            Else
                clt = "PIVOT"
            End If
            ' The footer joins string-table pieces with the method tag, the interval type and the
            ' count Nb. The tag is Boot when Method is 0 and Parm otherwise; the interval type is
            ' PERCENTILE when CL_Type is 0 and PIVOT otherwise.
            meth = StringTable.ReadString(954029) + meth + StringTable.ReadString(954066) + clt + StringTable.ReadString(954119) + CStr(MR.BT.Nb) + StringTable.ReadString(37484)
            AutoReportModule.AddFooterText(meth, 0, he, 0)
            meth = TextBuilder.FormatSeed(MR.BT.RandomSeed, MR.BT.SeedWasGenerated, "Random Number Seed: ") + "           "
            AutoReportModule.AddFooterText(meth, 0, he, 0)
            meth = ""
            clt = ""
            AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Left, _
       True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

        Private Sub WriteVifTable(ByRef MR As PlotStructures.MRType, ByRef Ruler() As Reporting2.RulerType, ByRef nRuler As Integer, ByRef SL() As Reporting2.SectionListType, ByRef fR As ZENDEZO.PanelFrm, ByRef he As Reporting2.HeType)
            Dim c, j, k As Integer
            Dim HeadTitle As String = StringTable.ReadString(1214705) + MR.MdlTitle
            StyleMapper.AppendLine(fR.RichTextBox_Notes, HeadTitle)
            AutoReportModule.WriteSectionList(148, 52, nRuler, SL)
            k = 0
            For j = 1 To MR.NAX
                ' Indices maps the j-th listed position to the variable index c, which selects
                ' both the label and the matrix values.
                c = MR.Indices(j)
                ' Header rows are emitted once, before the first variable. When NAX is 0 the loop
                ' body never runs, so only the layout call follows.
                If k = 0 Then
                    AutoReportModule.SetReportTitleOnly(HeadTitle, 0, he)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(423052), 0, StringTable.ReadString(656345), 0, "", 0, StringTable.ReadString(888635), 0, he)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(877102), 0, StringTable.ReadString(1214778), 0, "", 0, StringTable.ReadString(1060780), 0, he)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(843851), 0, StringTable.ReadString(1214791), 0, "OVERLAP   DF   ", 0, StringTable.ReadString(1214816), 0, he)
                End If
                k = k + 1
                Dim RowData(8) As Object
                RowData(1) = MR.Mdl.XLab(c)
                RowData(2) = ListSamples.FormatNumberValue(MR.Mat.VarianceInflation(c), MR.Fmt(22))
                ' The positive-VIF check keeps 1/VIF from dividing by zero; otherwise columns 3
                ' and 4 stay empty. Column 3 is 1-1/VIF and column 4 reduces to 1/VIF, so a VIF of
                ' 4 gives 0.75 and 0.25.
                If (MR.Mat.VarianceInflation(c) > 0.0#) Then
                    RowData(3) = ListSamples.FormatNumberValue(1 - 1 / MR.Mat.VarianceInflation(c), MR.Fmt(2))
                    RowData(4) = ListSamples.FormatNumberValue(1 - (1 - 1 / MR.Mat.VarianceInflation(c)), MR.Fmt(23))
                End If
                RowData(5) = ListSamples.FormatNumberValue(MR.Mat.InvDiag(c), MR.Fmt(13))
                ' Only entries 1 through 5 of RowData are filled, which matches the column count 5
                ' passed here.
                AutoReportModule.AddModelRow(5, MR.SkipChars, RowData, MR.Dbl, he)

            Next j
            ' This table is laid out centered, while the run summary uses left alignment.
            AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, _
       True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

    End Class
End Namespace
