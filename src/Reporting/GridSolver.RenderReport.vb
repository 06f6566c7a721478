' Builds report sections into HeType1, mostly by calling ComputeAndLogResult once per row with a
' label, a value, a second figure and a bound pair. RenderReport is the entry point: it fills the
' title block, runs each section whose flag field is nonzero, then writes the report header.
' BuildSecondPass and BuildFirstPass read the mode fields Int2 and Int5, which RenderReport sets
' to 1 and then 2 before each call. The mode picks the bound pair passed to each row:
' Double60/Double61 for mode 1, and Double53/Double55 otherwise.
Namespace Reporting
    Partial Friend NotInheritable Class GridSolver

        Private Sub BuildFirstPass()
            ' Mode 2 adds nothing at all when Double55 is zero, not even the summary. Mode 1
            ' always continues.
            If Int5 = 2 And Double55 = 0 Then
                Exit Sub
            End If

            WriteSummary()

            ' The _messages(8) row appears only for a positive _extraCount, so zero or a negative
            ' count drops it.
            If _extraCount > 0 Then
                If Int5 = 1 Then
                    ComputeAndLogResult(_messages(8), Double48, CountHeadTerms, Double60, Double61, Double66, HeType1, ValuePrecision)
                Else
                    ComputeAndLogResult(_messages(8), Double48, CountHeadTerms, Double53, Double55, Double66, HeType1, ValuePrecision)
                End If
            End If

            ' Int102 is a field used as the loop counter, and rows are indexed from 1. A Capacity
            ' of zero or less writes no rows. IntArray11 maps each row position to the index of
            ' its label in StringArray11.
            For Int102 = 1 To Capacity
                If Int5 = 1 Then
                    ComputeAndLogResult(StringArray11(IntArray11(Int102)), DoubleArray23(Int102), DoubleArray24(Int102), Double60, Double61, Double66, HeType1, ValuePrecision)
                Else
                    ComputeAndLogResult(StringArray11(IntArray11(Int102)), DoubleArray23(Int102), DoubleArray24(Int102), Double53, Double55, Double66, HeType1, ValuePrecision)
                End If
            Next

            ' This closing row passes -1, -1 in place of a bound pair, in both modes.
            ComputeAndLogResult(_messages(61), Double64, Double61, -1, -1, Double66, HeType1, ValuePrecision)
            ' These two rows are written only when Double55 is positive. The second passes -2, -1
            ' instead of bounds.
            If Double55 > 0 Then

                ComputeAndLogResult((StringTable.ReadString(50523) & _messages(62)), Double56, Double54, Double53, Double55, Double66, HeType1, ValuePrecision)

                ComputeAndLogResult((StringTable.ReadString(50523) & _messages(63)), Double57, Double55, -2, -1, Double66, HeType1, ValuePrecision)

            End If
            ' The footer is added only when String6 is not empty.
            If String6 <> "" Then
                AutoReportModule.AddFooterText(String6, 0, HeType1, 0)
            End If
            ' BuildSecondPass ends with the same layout call and arguments, so both passes finish
            ' with identical block settings.
            AutoReportModule.ApplyKeepTogetherLayout(HeType1, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' The title shows just _messages(64) in mode 1. Any other Int2 value appends the
        ''' StringTable text and _messages(10). The two Invoke calls each pass seven text/number
        ''' pairs, and the column justification then comes from RulerArray1(8).
        ''' </summary>
        Private Sub WriteHeaderLines()
            If Int2 = 1 Then
                AutoReportModule.SetReportTitleOnly(_messages(64), 0, HeType1)
            Else
                AutoReportModule.SetReportTitleOnly(_messages(64) & StringTable.ReadString(50523) & _messages(10), 0, HeType1)
            End If
            AutoReportModule.Invoke("", 0, "", 0, _messages(44), 0, _messages(4), 0, "", 0, _messages(49), 0, _messages(50), 0, HeType1)
            AutoReportModule.Invoke(_messages(9), 0, _messages(46), 0, _messages(45), 0, _messages(47), 0, _messages(48), 0, _messages(72), 0, _messages(17), 0, HeType1)
            AutoReportModule.ApplyRulerJustifications(RulerArray1(8), HeType1)
        End Sub

        Private Sub BuildSecondPass()
            ' This mirrors the early exit in BuildFirstPass, keyed on Int2 instead of Int5: mode 2
            ' is skipped entirely when Double55 is zero.
            If Int2 = 2 And Double55 = 0 Then
                Exit Sub
            End If

            WriteHeaderLines()

            If Int2 = 1 Then
                ComputeAndLogResult(_messages(51), Double58, Double62, Double60, Double61, Double66, HeType1, ValuePrecision)
                ' WriteSectionData takes its bounds only from Double1 and Double2, so both must be
                ' assigned before the call in each branch.
                Double2 = Double61
                Double1 = Double60
                WriteSectionData()
            Else
                ComputeAndLogResult(_messages(51), Double58, Double62, Double53, Double55, Double66, HeType1, ValuePrecision)
                Double2 = Double55
                Double1 = Double53
                WriteSectionData()
            End If

            If Double55 > 0 Then

                ComputeAndLogResult((StringTable.ReadString(50523) & _messages(62)), Double56, Double54, Double53, Double55, Double66, HeType1, ValuePrecision)

                ComputeAndLogResult((StringTable.ReadString(50523) & _messages(63)), Double57, Double55, -2, -1, Double66, HeType1, ValuePrecision)

            End If
            If String6 <> "" Then
                AutoReportModule.AddFooterText(String6, 0, HeType1, 0)
            End If
            AutoReportModule.ApplyKeepTogetherLayout(HeType1, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes nine rows in a fixed order, each with the same StringTable prefix, pairing a
        ''' DoubleNN value with a count field. It also writes the optional _extraCount row first and
        ''' the -1, -1 closing row last.
        ''' </summary>
        Private Sub WriteSectionData()
            If _extraCount > 0 Then
                ComputeAndLogResult((StringTable.ReadString(50523) & _messages(8)), Double48, CountHeadTerms, Double1, Double2, Double66, HeType1, ValuePrecision)
            End If
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(52)), Double47, CountSingleStep, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(53)), Double46, CountDoubleStep, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(60)), Double45, CountOtherSteps, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(54)), Double44, CountEleven, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(55)), Double43, CountTwelve, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(57)), Double40, CountTwentyTwo, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(56)), Double42, CountThirteen, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(58)), Double41, CountOtherMixed, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult((StringTable.ReadString(50523) & _messages(59)), Double39, CountThirtyThree, Double1, Double2, Double66, HeType1, ValuePrecision)
            ComputeAndLogResult(_messages(61), Double64, Double61, -1, -1, Double66, HeType1, ValuePrecision)
        End Sub

        ''' <summary>
        ''' Anchored is reset to 0 and both Line3 fields are set to empty, so text left there by
        ''' earlier use is overwritten. Int85 must be a valid index into Scratch.
        ''' </summary>
        Private Sub ApplyTitleBlock()
            GlobalSettings.CurrentSheetFormat.Anchored = 0
            HeType1.Ptt.Title = _messages(1)
            HeType1.Ptt.Line1a = _messages(75)
            HeType1.Ptt.Line1b = Scratch(Int85)
            HeType1.Ptt.Line3a = ""
            HeType1.Ptt.Line3b = ""
        End Sub

        Private Sub RenderReport()
            ApplyTitleBlock()
            ' Sections are emitted in the order of these flag checks, and each flag is tested
            ' independently, so any combination can run.
            If Int96 <> 0 Then
                WriteSeriesTable()
            End If
            If Int95 <> 0 Then
                BuildReport()
            End If
            If Int94 <> 0 Then
                AutoReportModule.WriteSectionList(90, 65, Int107, SectionListArray1)
                ' The order is second pass mode 1, second pass mode 2, first pass mode 1, then
                ' first pass mode 2. Int2 and Int5 both remain at 2 afterwards.
                Int2 = 1
                BuildSecondPass()
                Int2 = 2
                BuildSecondPass()
                Int5 = 1
                BuildFirstPass()
                Int5 = 2
                BuildFirstPass()
            End If
            If Int93 <> 0 Then
                AutoReportModule.WriteSectionList(92, 73, Int107, SectionListArray1)
                ' ProcessRows runs twice, with Int4 set to 1 and then 2. Int4 stays at 2
                ' afterwards.
                Int4 = 1
                ProcessRows()
                Int4 = 2
                ProcessRows()
            End If
            If Int92 <> 0 Then
                WriteMainSection()
            End If
            If Int91 <> 0 Then
                WriteSampleRows()
            End If
            ' The report header is written after every section, whatever the flags are.
            ProcDataHelpers.WriteReportHeader(_panel, HeType1, "")
            ' Both SyncState calls can run, Int109 before Int108. Each first sets
            ' FirstSectionTitle to 1 and differs only in its count, its StringTable text and its
            ' string array.
            If Int109 > 0 Then
                HeType1.FirstSectionTitle = 1
                AutoReportModule.SyncState(Int109, StringTable.ReadString(320319), 86, 87, 10, StringArray10, Int107, _messages, RulerArray1, SectionListArray1, HeType1)
            End If
            If Int108 > 0 Then
                HeType1.FirstSectionTitle = 1
                AutoReportModule.SyncState(Int108, StringTable.ReadString(601337), 86, 87, 10, StringArray9, Int107, _messages, RulerArray1, SectionListArray1, HeType1)
            End If
        End Sub

    End Class
End Namespace
