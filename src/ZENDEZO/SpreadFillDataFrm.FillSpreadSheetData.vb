' Fills a block of rows in one or more columns of the active spreadsheet with generated values: a
' constant, a stepped numeric series, a repeating cycle of text tokens, or random numbers.
' FillSpreadSheetData goes through each target column in Data.Counts and, for the chosen FillKind,
' writes one value per row from Data.Minimum to Data.Maximum through
' ProcDataHelpers.WriteCellValue. Before writing, it sizes the sheet, sets InQuery and suspends
' layout. After the Try block, it restores those settings whether or not an exception was caught.
' FillData shows the form modally and disposes it once it closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns are Data.Counts(1) to Data.Counts(Data.Count), and rows run inclusively from
    ''' Data.Minimum to Data.Maximum. Every FillKind case uses the same row loop and differs only in
    ''' the value it writes.
    ''' </summary>
    Friend Sub FillSpreadSheetData(ByVal Data As AppEnums.FillSettings)
        Dim j As Integer
        Dim k As Integer
        Dim i As Integer
        Dim xinc As Decimal
        Dim ArrayText() As String
        Dim Loop1 As Integer
        Dim CurrentLine As Integer
        Dim ColCount As Integer
        Dim CurrentText As String
        Dim Dist As Distributions.SimDistType
        Dim ReturnValue As Double

        Try
            ' Grows the row count to Data.Maximum first, so that every target row exists before
            ' any cell is written.
            AppHost.ActiveDataFactory.GetActiveForm().SetRowCount(Data.Maximum, 100)
            GlobalSettings.UpdateVersionMajor = 1
            AppHost.ActiveDataFactory.GetActiveForm().InQuery = True
            ' Layout is suspended for the whole fill and resumed at the end, together with
            ' InQuery.
            AppHost.ActiveDataFactory.GetActiveForm().GetSpreadControl().SuspendLayout()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            For i = 1 To Data.Count
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Select Case Data.Statistic
                    Case AppEnums.FillKind.Count
                        For j = Data.Minimum To Data.Maximum
                            ' Updates the status text only on rows that are multiples of 1000, so
                            ' a long fill reports progress without a message on every row.
                            If j Mod 1000 = 0 Then
                                ProcDataHelpers.SetStatusMessage("Column = " &
                                Data.Counts(i) & ", Current Row = " & j, False, True)
                            End If
                            ' Count writes the same Data.Unit value into every row.
                            ProcDataHelpers.WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, Data.Counts(i), Data.Unit)
                        Next j
                    Case AppEnums.FillKind.Sum
                        xinc = Data.Sum
                        k = 0
                        ' When Sum exceeds SumSquares, the step is forced negative, so the series
                        ' counts down instead of up.
                        If Data.Sum > Data.SumSquares Then Data.Mean = -System.Math.Abs(Data.Mean)
                        For j = Data.Minimum To Data.Maximum
                            If j Mod 1000 = 0 Then
                                ProcDataHelpers.SetStatusMessage("Column = " &
                                Data.Counts(i) & ", Current Row = " & j, False, True)
                            End If
                            k = k + 1
                            ' Each value repeats Data.Digits times before the next step. With Sum
                            ' 10, Mean 2 and Digits 3, the rows get 10,10,10,12,12,12,14. If
                            ' Digits is 0, the step is added on every row, so the first row
                            ' already gets Sum+Mean.
                            If k > Data.Digits Then
                                k = 1
                                xinc = CType(xinc + Data.Mean, Decimal)
                            End If
                            ProcDataHelpers.WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, Data.Counts(i), xinc)
                        Next j
                    Case AppEnums.FillKind.Mean
                        ReDim ArrayText(0)
                        ' CurrentLine receives the token count, and tokens are read from index 1
                        ' upward.
                        CurrentLine = SeriesModule.SplitByAnyChar(Data.CycleString,
                        PARSEDELIMITER, ArrayText)
                        Loop1 = 1
                        k = 0
                        ColCount = 0
                        CurrentText = ArrayText(1)
                        For j = Data.Minimum To Data.Maximum
                            If j Mod 1000 = 0 Then
                                ProcDataHelpers.SetStatusMessage("Column = " &
                                Data.Counts(i) & ", Current Row = " & j, False, True)
                            End If
                            k = k + 1
                            If k > Data.Digits Then
                                k = 1
                                Loop1 = Loop1 + 1
                                ' Wraps back to the first token after the last one. With tokens
                                ' A,B and Digits 2, the rows get A,A,B,B,A,A.
                                If Loop1 > CurrentLine Then
                                    Loop1 = 1
                                End If
                                CurrentText = ArrayText(Loop1)
                            End If
                            ProcDataHelpers.WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, Data.Counts(i), CurrentText)
                        Next j
                    Case AppEnums.FillKind.Minimum
                        ReturnValue = 0.0#
                        If Data.IsValid Then
                            ' The rounded case widens the bounds by half a unit and writes them
                            ' back into Data. For example, Shift 6 becomes 6.5, so rounded results
                            ' can reach the end values.
                            Data.[Step] = SpecialFunctions.WholeValue(Data.[Step]) - 0.5 : Data.Shift = Int(Data.Shift) + 0.5
                        End If
                        For j = Data.Minimum To Data.Maximum
                            If j Mod 1000 = 0 Then
                                ProcDataHelpers.SetStatusMessage("Column = " &
                                Data.Counts(i) & ", Current Row = " & j, False, True)
                            End If
                            ' Scales the uniform draw linearly onto the range that starts at Step
                            ' and ends at Shift.
                            ReturnValue = TextBuilder.NextUniform() * (Data.Shift - Data.[Step]) + Data.[Step]
                            If Data.IsValid Then
                                ReturnValue = SpecialFunctions.RoundValue(ReturnValue)
                            End If
                            ProcDataHelpers.WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, Data.Counts(i), ReturnValue)
                        Next j
                    Case AppEnums.FillKind.Maximum
                        ReturnValue = 0.0#
                        Dist.disttype = 2
                        ' Parms is sized 0 to 2, but only indexes 1 and 2 carry values, taken from
                        ' Data.Lower and Data.Upper.
                        ReDim Dist.Parms(2)
                        Dist.Parms(1).D = Data.Lower
                        Dist.Parms(2).D = Data.Upper
                        For j = Data.Minimum To Data.Maximum
                            If j Mod 1000 = 0 Then
                                ProcDataHelpers.SetStatusMessage("Column = " &
                                Data.Counts(i) & ", Current Row = " & j, False, True)
                            End If
                            ReturnValue = DistributionModule.SampleDistribution(Dist)
                            If Data.IsValid Then
                                ReturnValue = SpecialFunctions.RoundValue(ReturnValue)
                            End If
                            ProcDataHelpers.WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, Data.Counts(i), ReturnValue)
                        Next j
                    Case Else
                End Select
            Next i
        Catch ex As System.Exception
            ' Any exception ends the fill at the cell where it occurred, and rows already written
            ' are kept. The cleanup below still runs afterwards.
            MsgBox(ex.Message, vbOKOnly, "NUMERICAL OVERFLOW")
        End Try

        GlobalSettings.UpdateVersionMajor = 0
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Pairs with the SuspendLayout call above, so the sheet redraws once with all the written
        ' values.
        AppHost.ActiveDataFactory.GetActiveForm().GetSpreadControl().ResumeLayout()
        AppHost.ActiveDataFactory.GetActiveForm().InQuery = False


    End Sub

    Public Sub FillData()

        ' The dialog result is not used. The form is disposed right after it closes, so each fill
        ' needs a new instance.
        Dim result As DialogResult = Me.ShowDialog
        Me.Dispose()


    End Sub

    Private Sub OnHelpClicked(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' Opens the Accessibility help topic.
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Accessibility)
    End Sub

    ''' <summary>
    ''' Numbered fill choices from 0 (None) to 3 (Sequence).
    ''' </summary>
    Private Enum SpreadFillOption
        None = 0
        Blank = 1
        Repeat = 2
        Sequence = 3
    End Enum

End Class
End Namespace
