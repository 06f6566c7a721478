' Writes one look's section of the report: a header with that look's information values, ratio and
' power, then a three-column table with one row per delta entry, then a footer and a keep-together
' layout. The loop walks the delta indices of Looks(0): index 1 is the design entry, 2 is the data
' entry, and 3 upward are custom entries. Each row is built in the shared Row array and passed to
' Report, and Looks(0)'s flags decide which entries appear. Option Strict Off lets the integer
' flags be tested directly in If.
Option Strict Off

Imports Reporting

Namespace ZENDEZO
    Partial NotInheritable Class GSOnePoisson

        ''' <summary>
        ''' On return, lineCount holds the number of table rows appended, or the number of indices
        ''' processed when look is 0.
        ''' </summary>
        Private Sub WritePeriod(ByVal look As Integer, ByRef lineCount As Integer)
            Dim counter As Integer
            Dim headerFlag As Integer
            Dim combinations As Object
            Dim cellCount As Integer
            Dim headings() As String
            Dim subHeadings() As String

            ' When look is not below Limit, nothing is written and lineCount keeps the caller's
            ' value.
            If look < Limit Then
                headerFlag = 0
                lineCount = 0
                ' Clears the first cumulative entry of this look's BE before output, which changes
                ' shared state that other code reads.
                Looks(look).BE.LoSpentCum(0) = 0
                combinations = SpecialFunctions.CountCombinations(look, Limit - 1)

                counter = 0
                For delIndex As Integer = 1 To Looks(0).NumDels
                    ' Design and data entries are skipped while their flags are 0, so they neither
                    ' print nor trigger the header.
                    If delIndex = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                    If delIndex = 2 And Looks(0).DelDataFlag = 0 Then Continue For
                    ' The header is written on the first index not skipped, and again on later
                    ' indices for as long as lineCount is still 0 (no row has been counted yet).
                    If lineCount = 0 Or headerFlag = 0 Then
                        headerFlag = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & look.ToString(), 0, Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(look).InfoMaxVal(look), MaxValFormat), 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(Looks(look).InfoVal(look), MaxValFormat), 0, Report, 3)
                        ' The ratio line is written only when the maximum is positive, which
                        ' avoids dividing by zero.
                        If Looks(look).InfoMaxVal(look) > 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(Looks(look).InfoVal(look) / Looks(look).InfoMaxVal(look), PropsActFormat), 0, Report, 3)
                        End If
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(Looks(look).PPwr, TotalFormat), 0, Report, 3)
                        headings = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                        subHeadings = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                        AutoReportModule.Invoke(headings(0), 0, headings(1), 0, headings(2), 0, Report)
                        AutoReportModule.Invoke(subHeadings(0), 0, subHeadings(1), 0, subHeadings(2), 0, Report)
                    End If

                    ' ReDim without Preserve gives each index a fresh Row. Only cells 1 to 3 are
                    ' filled: label, delta and CPwr for that index.
                    ReDim Row(10)
                    cellCount = 0

                    ' For look 0 no row cells are built, but each processed index still counts as
                    ' a line.
                    If look > 0 Then
                        Select Case delIndex
                            Case 1
                                'design values?
                                If Looks(0).DelDesignFlag Then
                                    cellCount = cellCount + 1
                                    Row(cellCount) = StringTable.ReadString(602227)
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).Del(delIndex).Delta, TotalFormat)
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).CPwr(delIndex), TotalFormat)
                                End If
                            Case 2
                                'data values?
                                If Looks(0).DelDataFlag Then
                                    cellCount = cellCount + 1
                                    Row(cellCount) = StringTable.ReadString(201744)
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).Del(delIndex).Delta, TotalFormat)
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).CPwr(delIndex), TotalFormat)
                                End If
                            ' Custom labels number from 1, so delIndex 3 is labelled with suffix 1
                            ' and delIndex 5 with suffix 3.
                            Case Else
                                'design custom values?
                                If Looks(0).DelCustomFlag Then
                                    cellCount = cellCount + 1
                                    Row(cellCount) = StringTable.ReadString(1123867) & (delIndex - 2).ToString()
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).Del(delIndex).Delta, TotalFormat)
                                    cellCount = cellCount + 1
                                    Row(cellCount) = ListSamples.FormatNumberValue(Looks(look).CPwr(delIndex), TotalFormat)
                                End If
                        End Select

                        ' Nothing is appended when the matching flag left the row empty.
                        If cellCount > 0 Then
                            lineCount = lineCount + 1
                            AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(3), 0, Report, "", 0)
                        End If
                    Else
                        lineCount = lineCount + 1
                    End If
                Next delIndex
                ' The footer and layout are applied even when the table has no rows.
                AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Report, 0)
                AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

    End Class
End Namespace
