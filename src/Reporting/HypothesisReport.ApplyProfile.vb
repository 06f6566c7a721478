' Writes an explanatory table into a report at most once per profile. ApplyProfile selects
' heading, range and alternative texts from the string table by profile number 0, 1 or 2, and
' marks that profile as shown in the options. It then fills the tab ruler, applies its
' justifications to the report, and writes a title followed by three rows. Any other profile
' number, or a profile already marked as shown, writes nothing.
Imports Reporting.LogLinearModels
Imports Reporting.PlotStructures
Imports Reporting.Reporting2
Imports System.Math

Namespace Reporting
    Partial Module HypothesisReport


        ''' <summary>
        ''' Options is passed ByRef so the ProfileShown flags set here persist for later calls.
        ''' </summary>
        Public Sub ApplyProfile(profile As Integer, [variant] As Integer, ByRef options As LogLinearModels.AnalysisOptions, ByRef bootData As BootType, ByRef report As HeType)
            ' Stays False for an unknown profile or a repeat call, and that skips all output
            ' below.
            Dim shown As Boolean = False

            Dim headingText As String = ""
            Dim rangeLow As String = ""
            Dim rangeHigh As String = ""
            Dim altText As String = ""

            Select Case profile
                Case 0
                    If (options.ProfileShown0 = 0) Then
                        headingText = StringTable.ReadString(733042)

                        rangeLow = StringTable.ReadString(1302443)

                        rangeHigh = StringTable.ReadString(1137321)

                        altText = StringTable.ReadString(834020)

                        ' The flag is set before any output, so a second call with profile 0 finds
                        ' 1 and writes nothing.
                        options.ProfileShown0 = 1

                        shown = True
                    End If

                Case 1

                    If (options.ProfileShown1 = 0) Then
                        headingText = StringTable.ReadString(734968)

                        rangeLow = StringTable.ReadString(1303916)

                        rangeHigh = StringTable.ReadString(1303927)

                        altText = StringTable.ReadString(850397)


                        options.ProfileShown1 = 1

                        shown = True
                    End If

                Case 2

                    If (options.ProfileShown2 = 0) Then
                        headingText = StringTable.ReadString(735818)

                        rangeLow = StringTable.ReadString(1305119)

                        rangeHigh = StringTable.ReadString(1305130)

                        altText = StringTable.ReadString(247848)


                        options.ProfileShown2 = 1

                        shown = True
                    End If

            End Select


            If (shown = True) Then

                ' Ten widths, indices 0 to 9, are loaded as preset 0. For example, tabs(2) is 2.2
                ' and tabs(3) through tabs(7) are 0.9 each.
                Dim tabs(9) As Double
                tabs(0) = 0.0
                tabs(1) = 1.0 / 2.0
                tabs(2) = 11.0 / 5.0
                tabs(3) = 9.0 / 10.0
                tabs(4) = 9.0 / 10.0
                tabs(5) = 9.0 / 10.0
                tabs(6) = 9.0 / 10.0
                tabs(7) = 9.0 / 10.0
                tabs(8) = 1.0 / 2.0
                tabs(9) = 3.0 / 5.0


                AutoReportModule.ApplyTabPreset(0, tabs, options.TabRuler)
                ' Runs after the preset is applied, so the report takes its justifications from
                ' the ruler just filled.
                AutoReportModule.ApplyRulerJustifications(options.TabRuler, report)

                Call AutoReportModule.SetReportTitleOnly(headingText, 0, report)
                ' Header row, where the same unit suffix is appended to two adjacent column
                ' labels.
                Call AutoReportModule.Invoke(StringTable.ReadString(865795), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(370220) & options.UnitSuffix, 0, StringTable.ReadString(370291) & options.UnitSuffix, 0, StringTable.ReadString(865795), 0, report)


                Call AutoReportModule.Invoke(StringTable.ReadString(1303859), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, altText, 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1303880), 0, StringTable.ReadString(1158594), 0, report)

                ' The upper range text fills two adjacent cells of this row.
                Call AutoReportModule.Invoke(StringTable.ReadString(1303895), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, rangeLow, 0, rangeHigh, 0, rangeHigh, 0, StringTable.ReadString(106493), 0, report)


            End If

        End Sub


    End Module

End Namespace
