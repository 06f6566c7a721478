' Writes two report sections that share the same layout, with one set of rows filled from Moment,
' Coefficient and NormalityResult and the other from Residual, Sensitivity and NormalityShapiro.
' Evaluate sets a title, tab stops and header rows for each section. It then runs each statistic
' and its probability through MultiGroupAnalysis.ClassifyBound and appends the results as a row
' through AutoReportModule.AppendValues. Each section may add a definition note, and each ends
' with a keep-together layout call. Both sections reuse the tab ruler _rulers(2), the header text
' txt and the scratch variables valueText, probText and decision.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder9

#Region "   Evaluate"
        Private Sub Evaluate()

            Dim title9 As String = StringTable.ReadString(918874)
            Dim txt As String
            ' Declared as Object because ClassifyBound fills them with the text it produces for
            ' each row. They are reused row after row, so each AppendValues call shows whatever
            ' the ClassifyBound call just before it left in them.
            Dim valueText, probText As Object
            Dim decision As Integer

            ' Built once and shown in the last header column of both sections, so Penalty is
            ' formatted the same way in each. The string read from table entry 293613 is the
            ' format string passed to FormatNumberValue.
            txt = title9 & ListSamples.FormatNumberValue(Penalty, StringTable.ReadString(293613)) & StringTable.ReadString(244240)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1002274), 0, HeTestOptions)
            ' The tab stops are set only here. The second section calls ApplyRulerJustifications
            ' on the same _rulers(2) without calling SetTabs again, so it relies on these stops
            ' staying on the ruler.
            AutoReportModule.SetTabs(_rulers(2), 4, 0.5, 3.6, 4.7, 5.1, 6, 7, 8, 0, 1, 1, 0, 0, 0, 0)
            AutoReportModule.ApplyRulerJustifications(_rulers(2), HeTestOptions)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, HeTestOptions)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, HeTestOptions)
            AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, txt, 0, HeTestOptions)

            MultiGroupAnalysis.ClassifyBound(Moment, Coefficient, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            ' Choose is 1-based. A decision of 1 gives an empty cell, 2 gives the first table
            ' string and 3 gives the second. Any other value makes Choose return Nothing, so the
            ' last cell then gets no text.
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityResult.SkewnessB1Z, NormalityResult.Sb1Prob, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityResult.KurtosisB2Z, NormalityResult.B2prob, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityResult.OmniK, NormalityResult.OmniProb, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)

            ' VB's And does not short-circuit, so Curves(1) and Curves(2) are always read, even
            ' when an earlier test is already False. All three tests must hold for the note to be
            ' added: both minimums above zero and ColumnWidth not zero.
            If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And Not ColumnWidth = 0 Then
                ' ReDim without Preserve throws away any earlier contents and gives indexes 0 and
                ' 1. Only index 1 is used, and it is built by joining three table strings in a
                ' fixed order.
                ReDim _messageParts(1)
                _messageParts(1) = StringTable.ReadString(1002510)
                _messageParts(1) &= StringTable.ReadString(1002710)
                _messageParts(1) &= StringTable.ReadString(1002944)
                AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' Closes the first section. The numeric arguments match those in the call that closes
            ' the second section, so both sections get the same spacing.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' From this point the first section's steps repeat: the same header rows and row
            ' labels, now filled from Residual, Sensitivity and NormalityShapiro.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1003112), 0, HeTestOptions)
            AutoReportModule.ApplyRulerJustifications(_rulers(2), HeTestOptions)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, HeTestOptions)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, HeTestOptions)
            AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, txt, 0, HeTestOptions)

            ' Penalty and the two format values are passed unchanged, so the second section's rows
            ' are classified and formatted on the same terms as the first.
            MultiGroupAnalysis.ClassifyBound(Residual, Sensitivity, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityShapiro.SkewnessB1Z, NormalityShapiro.Sb1Prob, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityShapiro.KurtosisB2Z, NormalityShapiro.B2prob, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)
            MultiGroupAnalysis.ClassifyBound(NormalityShapiro.OmniK, NormalityShapiro.OmniProb, valueText, probText, Penalty, decision, CoordinateFormat, ValueFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, valueText, DefaultFlag, probText, DefaultFlag, Choose(decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeTestOptions, "", 0)

            ' Uses the same condition and note text as the first section, so when the test holds,
            ' the note appears once in each section.
            If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And Not ColumnWidth = 0 Then
                ReDim _messageParts(1)
                _messageParts(1) = StringTable.ReadString(1002510)
                _messageParts(1) &= StringTable.ReadString(1002710)
                _messageParts(1) &= StringTable.ReadString(1002944)
                AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub
#End Region

    End Class
End Namespace
