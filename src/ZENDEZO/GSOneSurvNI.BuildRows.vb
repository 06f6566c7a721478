' Writes one report block for look N of a group-sequential design. It prints a header with the
' information values and power, then one row for each enabled delta (design, data or custom) with
' its value and conditional power, then a footer and layout settings. The rows are staged in the
' shared _rowValues buffer, and the count of rows goes back to the caller through ProblemNumber.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneSurvNI
        ''' <summary>
        ''' Row buffer that is rebuilt for each delta. Only slots 1 to 3 are filled (label, delta,
        ''' power), and slot 0 is left unused.
        ''' </summary>
        Dim _rowValues As Object()

#Region " BuildRows "
        ''' <summary>
        ''' Does nothing unless N is below MaxStage. ProblemNumber is reset here and comes back as
        ''' the number of rows counted. When N is 0 it counts each delta that gets past the flag
        ''' checks but writes no rows.
        ''' </summary>
        Private Sub BuildRows(ByVal N As Integer, ByRef ProblemNumber As Integer)

            Dim DelTypes, SW1 As Integer
            Dim NextPrint As Object

            'Print the Deltas, their actual values, information draws and
            ' power spending
            If N < MaxStage Then
                ' Zeroes the row count and the first cumulative entry for this look before any
                ' rows are counted.
                DelTypes = 0 : ProblemNumber = 0 : Looks(N).BE.LoSpentCum(0) = 0
                NextPrint = SpecialFunctions.CountCombinations(N, MaxStage - 1)
                SW1 = 0
                For K = 1 To Looks(0).NumDels
                    ' Index 1 is the design delta and index 2 is the data delta, so each is
                    ' skipped when its flag is off. Indices from 3 up are custom deltas.
                    If K = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                    If K = 2 And Looks(0).DelDataFlag = 0 Then Continue For
                    ' Writes the header block while no row has been counted yet.
                    If ProblemNumber = 0 Or DelTypes = 0 Then
                        DelTypes = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & N.ToString, 0, Header)
                        'Line A
                        AutoReportModule.AppendFormattedNumber(" Information: Maximum Sig Bd", 0, ListSamples.FormatNumberValue(Looks(N).InfoMaxVal(N), _maxValFormat), 0, Header, 3)
                        'Line B
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(Looks(N).InfoVal(N), _maxValFormat), 0, Header, 3)
                        ' This guard keeps the information fraction from dividing by a zero
                        ' maximum.
                        If Looks(N).InfoMaxVal(N) > 0 Then
                            'Line C
                            AutoReportModule.AppendFormattedNumber(" Information Fraction      ", 0, ListSamples.FormatNumberValue(Looks(N).InfoVal(N) / Looks(N).InfoMaxVal(N), _propsActFormat), 0, Header, 3)
                        End If
                        'Line D
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(Looks(N).PPwr, _displayFormat), 0, Header, 3)
                        Dim Note() As String = {"<- Information fractions listed here are for the test", "vs. a zero drift null hypothesis when the one sample", "t-test (continuous data) or Proportion Test (binomial data)"}
                        Dim Note1() As String = {"<- Note: You must evaluate the actual sample sizes to obtain", "', if any, at each look.  Power retention is defined as the", "power at an unspent delta as a fraction of one."}
                        AutoReportModule.Invoke(Note(0), 0, Note(1), 0, Note(2), 0, Header)
                        AutoReportModule.Invoke(Note1(0), 0, Note1(1), 0, Note1(2), 0, Header)
                    End If
                    'Write the table of deltas spent
                    ReDim _rowValues(10)
                    'First initialize counter
                    SW1 = 0
                    ' At look 0 no row is written, but the delta still adds to ProblemNumber.
                    If N > 0 Then
                        Select Case K
                            Case 1
                                If Looks(0).DelDesignFlag = 0 Then
                                    Continue For
                                Else
                                    SW1 = SW1 + 1 : _rowValues(SW1) = StringTable.ReadString(602227) : SW1 = SW1 + 1 : _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).Del(K).Delta, _displayFormat) : SW1 = SW1 + 1 : _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).CPwr(K), _displayFormat)
                                End If
                            Case 2
                                If Looks(0).DelDataFlag = 0 Then
                                    Continue For
                                Else
                                    SW1 = SW1 + 1 : _rowValues(SW1) = StringTable.ReadString(201744)
                                    SW1 = SW1 + 1 : _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).Del(K).Delta, _displayFormat)
                                    SW1 = SW1 + 1 : _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).CPwr(K), _displayFormat)
                                End If
                            ' Custom deltas are numbered from 1, so K=3 is labelled with suffix 1
                            ' and K=4 with suffix 2.
                            Case Else
                                If Looks(0).DelCustomFlag = 0 Then
                                    Continue For
                                Else
                                    SW1 = SW1 + 1
                                    _rowValues(SW1) = StringTable.ReadString(1123867) & (K - 2).ToString
                                    SW1 = SW1 + 1
                                    _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).Del(K).Delta, _displayFormat)
                                    SW1 = SW1 + 1
                                    _rowValues(SW1) = ListSamples.FormatNumberValue(Looks(N).CPwr(K), _displayFormat)
                                End If
                        End Select
                        ' Only a filled row is appended and counted. For example, with NumDels=4,
                        ' the design and custom flags on and the data flag off, K=1, 3 and 4 give
                        ' rows and ProblemNumber ends at 3.
                        If (SW1 > 0) Then
                            ProblemNumber = ProblemNumber + 1
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, Header, "", 0)
                        End If
                    Else
                        ProblemNumber = ProblemNumber + 1
                    End If
                Next K
                AutoReportModule.AddFooterText("The Analysis of the Accrued Data is as if information is", 0, Header, 0)
                ' Closes the block after all the rows, so the header, the rows and this footer are
                ' laid out together with the fixed spacing values below.
                AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End Sub
#End Region

    End Class
End Namespace
