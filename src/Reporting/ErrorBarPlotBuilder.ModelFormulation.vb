' Writes the model-formulation section of a report: a note on the panel, a title, a description of
' the model, and a block of fit statistics paired with row counts, all sent through
' AutoReportModule with the shared Context. The field _analysisCode picks the layout: 427 lists
' every variable in both groups plus the model terms, 428 shows one variable, and any other code
' shows the last variable of each group, an order line and the terms. The statistics block has one
' row set for 427, a near-identical set for 429 and 430, and a shorter set for 428; any other code
' gets no statistics rows. Summary is set here from Options.Warning and Options.FormError before
' it is printed in that block.
Namespace Reporting

    Partial Friend NotInheritable Class ErrorBarPlotBuilder

        Private Sub WriteResults3()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(680020))
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, Context)

            ' S is reused as a scratch buffer for each joined list below and is reset to an empty
            ' string before each new list is built.
            Dim S As String = "" 'holds the formula

            Dim tVar As Integer
            Dim iTrm As Integer

            ' Code 427 lists every variable; all other codes go to the Else branch, which shows at
            ' most one variable per group.
            If _analysisCode = 427 Then
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(922892), 0, Options.Mdl.VLab(Options.YPos), 0, Context, 3)
                If Options.NumCXVars > 0 Then
                    ' The second group sits right after the first in Options.Mdl.Vars, so with
                    ' NumNXVars = 2 and NumCXVars = 3 this loop reads Vars(3), Vars(4) and
                    ' Vars(5).
                    For tVar = 1 To Options.NumCXVars
                        S = S & ProcDataHelpers.GetVarDisplayName(Options.Mdl.Vars(Options.NumNXVars + tVar), Count, 0) & StringTable.ReadString(193492)
                    Next tVar
                    ' The loop appends the separator after every name, including the last, so the
                    ' final two characters are cut off here.
                    S = Left(S, S.Length - 2)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923048), 0, S, 0, Context, 3)
                Else
                    ' An empty group still gets its label row, with the placeholder text in place
                    ' of names.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923048), 0, StringTable.ReadString(511877), 0, Context, 3)
                End If
                S = ""
                If Options.NumNXVars > 0 Then
                    ' The first group occupies Vars(1) through Vars(NumNXVars), so with NumNXVars
                    ' = 2 this reads Vars(1) and Vars(2).
                    For tVar = 1 To Options.NumNXVars
                        S = S & ProcDataHelpers.GetVarDisplayName(Options.Mdl.Vars(tVar), Count, 0) & StringTable.ReadString(193492)
                    Next tVar
                    S = Left(S, S.Length - 2)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923079), 0, S, 0, Context, 3)
                Else
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923079), 0, StringTable.ReadString(511877), 0, Context, 3)
                End If
                S = ""
                ' Term 1 is skipped, and the separator is added only between terms, so no trimming
                ' is needed; with NumTerms below 2 the loop does not run and an empty list is
                ' printed.
                For iTrm = 2 To Options.Mdl.NumTerms
                    S = S & Options.Mdl.Terms(iTrm).NameCase & If(iTrm < Options.Mdl.NumTerms, StringTable.ReadString(293499), "")
                Next iTrm
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(583595), 0, S, 0, Context, 3)
            Else
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(598301), 0, Options.Mdl.VLab(Options.YPos), 0, Context, 3)
                ' Code 428 gets only the single-variable line in the Else below, with no order or
                ' term lines.
                If _analysisCode <> 428 Then
                    If Options.NumCXVars > 0 Then
                        ' Only the last variable of the second group is shown; with NumNXVars = 2
                        ' and NumCXVars = 3 that is Vars(5).
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(608312), 0, ProcDataHelpers.GetVarDisplayName(Options.Mdl.Vars(Options.NumNXVars + Options.NumCXVars), Count, 0), 0, Context, 3)
                        ' The same variable's Ref value is formatted against that variable,
                        ' quoted, and appended to a fixed prefix string.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923104), 0, StringTable.ReadString(121311) & ListSamples.Quote(ProcDataHelpers.FormatValue(Options.Mdl.Vars(Options.NumNXVars + Options.NumCXVars).Ref, Options.Mdl.Vars(Options.NumNXVars + Options.NumCXVars)), False), 0, Context, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(608312), 0, StringTable.ReadString(511877), 0, Context, 3)
                    End If
                    If Options.NumNXVars > 0 Then
                        ' Vars(NumNXVars) is the last variable of the first group; the NumNXVars >
                        ' 0 check keeps this from reading index 0.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923139), 0, ProcDataHelpers.GetVarDisplayName(Options.Mdl.Vars(Options.NumNXVars), Count, 0), 0, Context, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923139), 0, StringTable.ReadString(511877), 0, Context, 3)
                    End If
                    S = ""
                    ' Only a MaxOrder of exactly 1 gets the first text; any other value, including
                    ' 0, gets the second.
                    If Options.Mdl.MaxOrder = 1 Then
                        S = StringTable.ReadString(837536)
                    Else
                        S = StringTable.ReadString(837569)
                    End If
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(923176), 0, S, 0, Context, 3)
                    S = ""
                    For iTrm = 2 To Options.Mdl.NumTerms
                        S = S & Options.Mdl.Terms(iTrm).NameCase & If(iTrm < Options.Mdl.NumTerms, StringTable.ReadString(293499), "")
                    Next iTrm
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(583595), 0, S, 0, Context, 3)
                Else
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(608312), 0, ProcDataHelpers.GetVarDisplayName(Options.Mdl.Vars(Options.NumNXVars + Options.NumCXVars), Count, 0), 0, Context, 3)
                End If
            End If
            ' This row is written whichever branch ran, so it always separates the model
            ' description from the statistics rows.
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, Context)

            ' The later assignments win, so a form error overrides a warning, which overrides the
            ' default text.
            Summary = StringTable.ReadString(923217)
            If Len(Options.Warning) > 0 Then Summary = StringTable.ReadString(923252)
            If Len(Options.FormError) > 0 Then Summary = StringTable.ReadString(923283)

            ' Each AppendValues call writes one row pairing a statistic on the left with a row
            ' count or the Summary on the right.
            Select Case _analysisCode
                Case 427
                    AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(Options.RSquare, Options.Fmt(2)), 0, StringTable.ReadString(923314), 0, Options.NumRows.Total, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923343), 0, ListSamples.FormatNumberValue(Options.RBar, Options.Fmt(2)), 0, StringTable.ReadString(923356), 0, Options.NumRows.Filtered, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(876668), 0, ListSamples.FormatNumberValue(Options.CV, Options.Fmt(2)), 0, StringTable.ReadString(923391), 0, Options.NumRows.YMissing, 0, Context, "", 0)
                    ' From this row on, _lineCounter is passed in the first value slot instead of
                    ' 0.
                    AutoReportModule.AppendValues(StringTable.ReadString(848734), 0, ListSamples.FormatNumberValue(Options.MSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923430), 0, Options.NumRows.XMissing, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923473), 0, ListSamples.FormatNumberValue(Options.RootMSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923510), 0, Options.NumRows.Used, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923557), 0, ListSamples.FormatNumberValue(Options.AAPError, Options.Fmt(12)), _lineCounter, StringTable.ReadString(923592), 0, Summary, 0, Context, "", 0)
                    ' The final row carries only df, with both right-hand slots left empty.
                    AutoReportModule.AppendValues(StringTable.ReadString(923627), 0, Options.df, _lineCounter, "", 0, "", _lineCounter, Context, "", 0)
                ' These rows match the 427 set except for the labels on the third and fourth rows.
                Case 429, 430
                    AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(Options.RSquare, Options.Fmt(2)), 0, StringTable.ReadString(923314), 0, Options.NumRows.Total, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923343), 0, ListSamples.FormatNumberValue(Options.RBar, Options.Fmt(2)), 0, StringTable.ReadString(923356), 0, Options.NumRows.Filtered, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(876668), 0, ListSamples.FormatNumberValue(Options.CV, Options.Fmt(2)), 0, StringTable.ReadString(923676), 0, Options.NumRows.YMissing, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(848734), 0, ListSamples.FormatNumberValue(Options.MSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923729), 0, Options.NumRows.XMissing, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923473), 0, ListSamples.FormatNumberValue(Options.RootMSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923510), 0, Options.NumRows.Used, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923557), 0, ListSamples.FormatNumberValue(Options.AAPError, Options.Fmt(12)), _lineCounter, StringTable.ReadString(923592), 0, Summary, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923627), 0, Options.df, _lineCounter, "", 0, "", _lineCounter, Context, "", 0)
                ' Code 428 leaves out RSquare, RBar and AAPError and puts MSE and RootMSE first,
                ' so its block is five rows instead of seven.
                Case 428
                    AutoReportModule.AppendValues(StringTable.ReadString(848734), 0, ListSamples.FormatNumberValue(Options.MSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923314), 0, Options.NumRows.Total, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923473), 0, ListSamples.FormatNumberValue(Options.RootMSE, Options.Fmt(6)), _lineCounter, StringTable.ReadString(923356), 0, Options.NumRows.Filtered, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(876668), 0, ListSamples.FormatNumberValue(Options.CV, Options.Fmt(2)), 0, StringTable.ReadString(923676), 0, Options.NumRows.YMissing, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923627), 0, Options.df, _lineCounter, StringTable.ReadString(923802), 0, Options.NumRows.XMissing, 0, Context, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(923592), 0, Summary, _lineCounter, StringTable.ReadString(923510), 0, Options.NumRows.Used, 0, Context, "", 0)
            End Select

            ' Both calls take only Context and run after every row above has been appended, so
            ' they act on the finished block.
            AutoReportModule.ScaleColumnSpacing(2, 2.0!, Context)
            AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub

    End Class

End Namespace
