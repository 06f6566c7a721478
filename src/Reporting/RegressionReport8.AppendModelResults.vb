' Builds the model-summary part of a regression report and writes it through AutoReportModule into
' the report state He. It first adds a heading line to the panel's notes box. It then lays out a
' settings table that pairs option labels with a column of observation counts. Next it writes a
' results table with one row for each of the three models m, mm and mmm. The column set of that
' table depends on m.Rob.Opt: option 3 drops the iteration, maximum-change and MAD columns. Arrays
' are filled from index 1, so slot 0 stays unused.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport8
        Private Sub AppendModelResults(ByRef m As PlotStructures.MRType, ByRef mm As PlotStructures.MRType, ByRef mmm As PlotStructures.MRType, ByRef DataRow() As Reporting2.RulerType, ByRef Rpt As Integer, ByRef SectionRow() As Reporting2.SectionListType, ByRef PanelForm As ZENDEZO.PanelFrm, ByRef He As Reporting2.HeType)
            Dim Col() As Object
            Dim Text() As Object
            Dim Bold() As Object
            Dim TextFlags() As Object
            Dim TextRow As Integer
            Dim TextCol As Integer
            Dim TableCount As Integer
            Dim N As Integer
            Dim RowValues() As Object
            Dim HeadModel() As String
            Dim HeadRSquare() As String
            Dim HeadIter() As String
            Dim HeadMaxChange() As String
            Dim HeadMAD() As String
            Dim HeadRMSE() As String
            Dim HeadWarning() As String
            Dim I As Integer
            Dim P As Integer

            ' The notes box gets its own plain-text heading, separate from the title that is
            ' written into He just below.
            With PanelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, "Model Summary")
            End With

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, He)
            Call AutoReportModule.Invoke("1 - Margin of Error", 0, StringTable.ReadString(294819), 0, "1 - Confidence Level", 0, StringTable.ReadString(294819), 0, He)

            ' Col/Text and Bold/TextFlags are two parallel label/value column pairs that print
            ' side by side on the same rows, so all four arrays share one size. ReDim with 30
            ' gives indexes 0 to 30.
            N = 30
            ReDim Col(N)
            ReDim Text(N)
            ReDim Bold(N)
            ReDim TextFlags(N)

            ' Each slot from 1 to N starts as an empty string rather than Nothing. Rows past the
            ' last filled entry of either pair then print as blank cells.
            For I = 1 To N
                Col(I) = ""
                Text(I) = ""
                Bold(I) = ""
                TextFlags(I) = ""
            Next I

            ' P counts the settings rows on the left. Six rows are always written, two more are
            ' added when Rob.Opt is not 3, and three more when resampling is active, for at most
            ' 11.
            P = 0
            P = P + 1
            Col(P) = "Dependent"
            Text(P) = m.Mdl.VLab(m.YPos)
            P = P + 1
            Col(P) = "Model (1) Variables"
            Text(P) = m.Mdl.VLab(1)
            P = P + 1
            Col(P) = "Model (2) Variables"
            Text(P) = m.Mdl.VLab(2)
            P = P + 1
            Col(P) = "Covariates"
            Text(P) = m.NumCovars
            Dim W As String
            ' A FreqPos of zero or below means no weight variable was chosen, so the label falls
            ' back to "None".
            If m.FreqPos > 0 Then W = m.Mdl.VLab(m.FreqPos) Else W = "None"
            P = P + 1
            Col(P) = "Weight"
            Text(P) = W
            Dim RobOpt As String
            RobOpt = ""
            ' A Rob.Opt value outside 0 to 3 leaves RobOpt empty, and the row still prints with a
            ' blank value.
            Select Case m.Rob.Opt
                Case 0
                    RobOpt = "None; Least-Squares Only (LS)"
                Case 1
                    RobOpt = "Huber’s Weighting"
                Case 2
                    RobOpt = "Biweight (Tukey) Weighting"
                Case 3
                    RobOpt = "Andrews’ Wave Weighting"
            End Select
            P = P + 1
            Col(P) = "Robust Procedure"
            Text(P) = RobOpt
            ' Option 3 has no tuning-constant or de-mean rows, so these two labels are written
            ' only for options 0 to 2.
            If m.Rob.Opt <> 3 Then
                P = P + 1
                Col(P) = "Robust Bi-Square Tuning Constant (C)"
                Text(P) = m.Rob.C.ToString
                P = P + 1
                Col(P) = "Covariate De-Mean Value"
                Text(P) = ListSamples.FormatNumberValue(m.Rob.Cs, m.Fmt(21))
            End If
            If m.BT.Active <> 0 Then
                P = P + 1
                Col(P) = "Resampling Iterations"
                Text(P) = m.BT.Nb.ToString
                P = P + 1
                Col(P) = "Random Number Seed"
                Text(P) = m.BT.RandomSeed.ToString
                Dim XInterval As String
                ' Any CL_Type other than 0 selects the bias-corrected label.
                If m.BT.CL_Type = 0 Then XInterval = "Percentile" Else XInterval = "Bias-Corrected and Accelerated"
                P = P + 1
                Col(P) = "Confidence Interval Method"
                Text(P) = XInterval
            End If


            ' The right-hand pair always holds exactly seven rows of observation counts and the
            ' weight sum. They fill slots 1 to 7 of Bold/TextFlags, independent of how many
            ' settings rows P reached.
            TextRow = 0                          'Initializes TextRow to zero so that it will be zero when increased by one.
            TextRow = TextRow + 1
            Bold(TextRow) = "Number of Observations "             'Row is 1
            TextFlags(TextRow) = m.NumRows.Total
            TextRow = TextRow + 1
            Bold(TextRow) = "Used Observations "                  'Row is 2
            TextFlags(TextRow) = m.NumRows.Used
            TextRow = TextRow + 1
            Bold(TextRow) = "Filtered Observations "              'Row is 3
            TextFlags(TextRow) = m.NumRows.Filtered
            TextRow = TextRow + 1
            Bold(TextRow) = "Missing X-Values "                   'Row is 4
            TextFlags(TextRow) = m.NumRows.XMissing
            TextRow = TextRow + 1
            Bold(TextRow) = "Missing Frequencies "                'Row is 5
            TextFlags(TextRow) = m.NumRows.FMissing
            TextRow = TextRow + 1
            Bold(TextRow) = "Missing Y-Values "                   'Row is 6
            TextFlags(TextRow) = m.NumRows.YMissing
            TextRow = TextRow + 1
            Bold(TextRow) = "Sum of Weights "                     'Row is 7
            TextFlags(TextRow) = ListSamples.FormatNumberValue(m.SumWeights, m.Fmt(15))
            ' N is the number of printed rows, taken from SpecialFunctions.Add of the settings
            ' count P and the seven count rows. P is reused as the loop variable below, so the
            ' settings count is no longer available after this point.
            N = SpecialFunctions.Add(P, TextRow)
            For P = 1 To N 'Fills the text in and prints the text and values.
                ' Each call writes one report row of four cells: setting label, setting value,
                ' count label, count value. Only the value cells carry m.Dbl as their precision
                ' flag.
                Call AutoReportModule.AppendValues(Col(P), 0, Text(P), m.Dbl, Bold(P), 0, TextFlags(P), m.Dbl, He, "", 0)
            Next P

            ' The spacing and keep-together layout are applied after every row of the settings
            ' table has been appended, so they cover the whole table.
            Call AutoReportModule.ScaleColumnSpacing(2, 3.0!, He)
            Call AutoReportModule.ApplyKeepTogetherLayout(He, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

            Dim ModelTable As String
            ModelTable = StringTable.ReadString(1212800)
            With PanelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, ModelTable)
            End With

            TableCount = 0
            Call AutoReportModule.SetReportTitleOnly(ModelTable, 0, He)

            HeadModel = New String() {StringTable.ReadString(583595), StringTable.ReadString(204492), ""}
            HeadRSquare = New String() {StringTable.ReadString(656345), "", ""}
            HeadIter = New String() {StringTable.ReadString(835720), StringTable.ReadString(1211438), ""}
            HeadMaxChange = New String() {StringTable.ReadString(1212851), StringTable.ReadString(1212874), StringTable.ReadString(1212887)}
            HeadMAD = New String() {StringTable.ReadString(423311), StringTable.ReadString(1212908), ""}
            HeadRMSE = New String() {StringTable.ReadString(864032), StringTable.ReadString(1212908), ""}
            HeadWarning = New String() {StringTable.ReadString(856050), StringTable.ReadString(1212921), ""}
            ' The header layout is chosen from m.Rob.Opt alone, but each model row below checks
            ' its own Rob.Opt. The columns line up only when mm and mmm use the same option as m.
            If m.Rob.Opt = 3 Then
                TextCol = 1
                Call AutoReportModule.Invoke(HeadModel(TextCol), 0, HeadRSquare(TextCol), 0, HeadRMSE(TextCol), 0, HeadWarning(TextCol), 0, He)
                TextCol = 0
                Call AutoReportModule.Invoke(HeadModel(TextCol), 0, HeadRSquare(TextCol), 0, HeadRMSE(TextCol), 0, HeadWarning(TextCol), 0, He)
            Else
                TextCol = 2
                Call AutoReportModule.Invoke(HeadModel(TextCol), 0, HeadRSquare(TextCol), 0, HeadIter(TextCol), 0, HeadMaxChange(TextCol), 0, HeadMAD(TextCol), 0, HeadRMSE(TextCol), 0, HeadWarning(TextCol), 0, He)
                TextCol = 1
                Call AutoReportModule.Invoke(HeadModel(TextCol), 0, HeadRSquare(TextCol), 0, HeadIter(TextCol), 0, HeadMaxChange(TextCol), 0, HeadMAD(TextCol), 0, HeadRMSE(TextCol), 0, HeadWarning(TextCol), 0, He)
                TextCol = 0
                Call AutoReportModule.Invoke(HeadModel(TextCol), 0, HeadRSquare(TextCol), 0, HeadIter(TextCol), 0, HeadMaxChange(TextCol), 0, HeadMAD(TextCol), 0, HeadRMSE(TextCol), 0, HeadWarning(TextCol), 0, He)
            End If

            TableCount = TableCount + 1
            ' RowValues is rebuilt before every model row, so no value from the previous model
            ' carries into the next row.
            ReDim RowValues(8)
            ReDim RowValues(8)
            TextCol = 0
            TextCol = TextCol + 1
            RowValues(TextCol) = m.MdlTitle
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(m.RSquare, m.Fmt(2))
            If m.Rob.Opt <> 3 Then
                TextCol = TextCol + 1
                ' The count shown is iter minus 1, and the same index selects the last stored
                ' MaxChange and MAD entries. For example, iter = 5 displays 4 and reads
                ' MaxChange(4) and MAD(4).
                RowValues(TextCol) = m.Rob.iter - 1
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(m.Rob.MaxChange(m.Rob.iter - 1), m.Fmt(7))
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(m.Rob.MAD(m.Rob.iter - 1), m.Fmt(6))
            End If
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(m.RootMSE, m.Fmt(6))
            TextCol = TextCol + 1
            ' The status cell starts with a default string table entry. A non-empty Warning
            ' replaces it, and a non-empty FormError overrides both because it is checked last.
            RowValues(TextCol) = StringTable.ReadString(923217)
            If VB.Len(m.Warning) > 0 Then RowValues(TextCol) = "Warning:"
            If VB.Len(m.FormError) > 0 Then RowValues(TextCol) = "Form Error:"
            ' Slots 1 to 7 are always passed. With option 3 only slots 1 to 4 are filled and 5 to
            ' 7 are Nothing. The precision flags are bound to slot positions, not to which value
            ' landed in each slot.
            Call AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), m.Dbl, RowValues(3), 0, RowValues(4), m.Dbl, RowValues(5), m.Dbl, RowValues(6), m.Dbl, RowValues(7), 0, He, "", 0)

            ' The second model row repeats the same column build, using mm's own option, iteration
            ' index and formats.
            ReDim RowValues(8)
            TextCol = 0
            TextCol = TextCol + 1
            RowValues(TextCol) = mm.MdlTitle
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(mm.RSquare, mm.Fmt(2))
            If mm.Rob.Opt <> 3 Then
                TextCol = TextCol + 1
                RowValues(TextCol) = mm.Rob.iter - 1
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(mm.Rob.MaxChange(mm.Rob.iter - 1), mm.Fmt(7))
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(mm.Rob.MAD(mm.Rob.iter - 1), mm.Fmt(6))
            End If
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(mm.RootMSE, mm.Fmt(6))
            TextCol = TextCol + 1
            RowValues(TextCol) = StringTable.ReadString(923217)
            If VB.Len(mm.Warning) > 0 Then RowValues(TextCol) = "Warning:"
            If VB.Len(mm.FormError) > 0 Then RowValues(TextCol) = "Form Error:"
            Call AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), mm.Dbl, RowValues(3), 0, RowValues(4), mm.Dbl, RowValues(5), mm.Dbl, RowValues(6), mm.Dbl, RowValues(7), 0, He, "", 0)

            ' The third model row does the same for mmm, so the table always ends with exactly
            ' three data rows.
            ReDim RowValues(8)
            TextCol = 0
            TextCol = TextCol + 1
            RowValues(TextCol) = mmm.MdlTitle
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(mmm.RSquare, mmm.Fmt(2))
            If mmm.Rob.Opt <> 3 Then
                TextCol = TextCol + 1
                RowValues(TextCol) = mmm.Rob.iter - 1
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(mmm.Rob.MaxChange(mmm.Rob.iter - 1), mmm.Fmt(7))
                TextCol = TextCol + 1
                RowValues(TextCol) = ListSamples.FormatNumberValue(mmm.Rob.MAD(mmm.Rob.iter - 1), mmm.Fmt(6))
            End If
            TextCol = TextCol + 1
            RowValues(TextCol) = ListSamples.FormatNumberValue(mmm.RootMSE, mmm.Fmt(6))
            TextCol = TextCol + 1
            RowValues(TextCol) = StringTable.ReadString(923217)
            If VB.Len(mmm.Warning) > 0 Then RowValues(TextCol) = "Warning:"
            If VB.Len(mmm.FormError) > 0 Then RowValues(TextCol) = "Form Error:"
            Call AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), mmm.Dbl, RowValues(3), 0, RowValues(4), mmm.Dbl, RowValues(5), mmm.Dbl, RowValues(6), mmm.Dbl, RowValues(7), 0, He, "", 0)

            ' Column 4 is left-justified, while the block layout after it centres the rest of the
            ' table.
            Call AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, He)
            Call AutoReportModule.ApplyKeepTogetherLayout(He, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub
    End Class
End Namespace
