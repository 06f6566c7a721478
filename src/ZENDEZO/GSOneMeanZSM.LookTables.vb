' Writes two report tables for one look configuration through AutoReportModule, each taking
' CalcsPerSolu to pick the Looks entry whose per-look arrays fill the rows. WriteMeanTable emits
' one row per look up to CalcsPerSolu, showing sample counts and mean and difference statistics.
' WriteReportRow emits a row for every look up to LastIndex, preceded by design values from
' Looks(0) and three caption rows. Both share RowValues and Cursor with the rest of the class,
' write their title and captions only before the first row, return the number of rows written in
' Calcs, and end with the same keep-together layout call.
#Region "Imports"

Imports Reporting

#End Region


Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanZSM


        '     *** Common Declarations ***


#Region "WriteMeanTable"
        ''' <summary>
        ''' Calcs is reset here and counts the rows written, so on return it equals CalcsPerSolu
        ''' when that is at least 1, and 0 otherwise.
        ''' </summary>
        Private Sub WriteMeanTable(ByVal CalcsPerSolu As Integer, ByRef Calcs As Integer)

            Dim NumberOfCalcs As Integer = 0
            Calcs = 0

            For I As Integer = 1 To CalcsPerSolu

                ' Both counters start at zero, so this is true only on the first pass; after it
                ' NumberOfCalcs is 1 and Calcs grows, so the title and six captions appear once.
                ' With CalcsPerSolu below 1 the loop is skipped and no header or row is written,
                ' yet the layout call below still runs.
                If Calcs = 0 Or NumberOfCalcs = 0 Then
                    NumberOfCalcs = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & CalcsPerSolu.ToString, 0, Cursor)


                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(181898), 0, StringTable.ReadString(1121064), 0, StringTable.ReadString(423047), 0, Cursor)


                End If

                ' A fresh 11-slot array is made for each row, and slot 0 is left unused so column
                ' numbers 1 to 6 match the indices passed to AppendValues.
                RowValues = New Object(10) {}
                Dim IIndex As Integer = 0
                ' Only the sample count comes from the selected configuration Looks(CalcsPerSolu);
                ' the mean and difference columns read the per-look entry Looks(I). For
                ' CalcsPerSolu = 3, row 2 shows Looks(3).N1(2) beside Looks(2).M1.Mean.
                With Looks(CalcsPerSolu)
                    ' Column 1
                    IIndex = IIndex + 1
                    RowValues(IIndex) = I.ToString
                    ' Column 2
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(.N1(I), "0")
                    ' Column 3
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(Looks(I).M1.Mean, DiffFormat)
                    ' Column 4
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(Looks(I).M1.StdDev, Sig1KFormat)
                    ' Column 5
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(Looks(I).Diff, DiffFormat)
                    ' Column 6
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(Looks(I).Dif.StdDev, Sig1KFormat)
                End With
                ' Increment the number of calculations copntrol variable
                Calcs += 1
                AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, Cursor, "", 0)

            Next

            ' Applied once after all rows, so the block just written is laid out as one
            ' kept-together unit; WriteReportRow passes the same arguments.
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

#End Region

#Region "WriteReportRow"
        ''' <summary>
        ''' Unlike WriteMeanTable, the loop runs to LastIndex whatever CalcsPerSolu is, so looks
        ''' beyond the chosen configuration still get a row, marked by Prefix.
        ''' </summary>
        Private Sub WriteReportRow(ByVal CalcsPerSolu As Integer, ByRef Calcs As Integer)

            Dim Whole1() As String
            Dim Whole2() As String
            Dim Whole3() As String
            Dim CalcValue As Double
            Dim Prefix As String

            Dim NumberOfCalcs As Integer = 0
            Calcs = 0

            For I As Integer = 1 To LastIndex

                If Calcs = 0 Or NumberOfCalcs = 0 Then
                    NumberOfCalcs = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & CalcsPerSolu.ToString, 0, Cursor)

                    ' The header values mix sources: the maximum comes from the selected
                    ' configuration's InfoMaxVal(CalcsPerSolu), while the hypothesis, design, NIM
                    ' and population mean come from Looks(0).
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(CalcsPerSolu).InfoMaxVal(CalcsPerSolu), ValueFormat), 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(PopulationMean, MeanFormat), 0, Cursor, 3)

                    Whole3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                    Whole2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                    Whole1 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1127260)}

                    ' Only elements 0 to 6 of each caption array are passed, giving three stacked
                    ' seven-column caption rows; the trailing entries of Whole3 and Whole2 are not
                    ' written.
                    AutoReportModule.Invoke(Whole3(0), 0, Whole3(1), 0, Whole3(2), 0, Whole3(3), 0, Whole3(4), 0, Whole3(5), 0, Whole3(6), 0, Cursor)

                    AutoReportModule.Invoke(Whole2(0), 0, Whole2(1), 0, Whole2(2), 0, Whole2(3), 0, Whole2(4), 0, Whole2(5), 0, Whole2(6), 0, Cursor)

                    AutoReportModule.Invoke(Whole1(0), 0, Whole1(1), 0, Whole1(2), 0, Whole1(3), 0, Whole1(4), 0, Whole1(5), 0, Whole1(6), 0, Cursor)


                End If

                RowValues = New Object(10) {}
                Dim IIndex As Integer = 0
                With Looks(CalcsPerSolu)
                    ' Rows past the chosen number of looks get a fixed text prefix on columns 3,
                    ' 5, 6 and 7. For CalcsPerSolu = 2 and LastIndex = 4, rows 3 and 4 are
                    ' prefixed.
                    If I > CalcsPerSolu Then
                        Prefix = StringTable.ReadString(195739)
                    Else
                        Prefix = ""
                    End If
                    ' Column 1
                    IIndex = IIndex + 1
                    RowValues(IIndex) = I.ToString
                    ' Column 2
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(I), PropsFormat)
                    ' Column 3
                    If CalcsPerSolu = LastIndex And I = LastIndex And LastIndex = FirstIndex Then
                        IIndex = IIndex + 1
                        RowValues(IIndex) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(Looks(LastIndex).InfoVal(LastIndex) / Looks(0).InfoVal(LastIndex), PropsFormat)
                    Else
                        IIndex = IIndex + 1
                        RowValues(IIndex) = Prefix & ListSamples.FormatNumberValue(.InfoPropsAct(I), PropsFormat)
                    End If
                    ' Column 4
                    CalcValue = -1.7E+308
                    If Looks(0).InfoMaxVal(I) > 0 And Looks(0).InfoPropsAct(I) >= 0 Then
                        CalcValue = Looks(0).InfoPropsAct(I) * Looks(0).InfoMaxVal(CalcsPerSolu)
                    End If
                    IIndex = IIndex + 1
                    RowValues(IIndex) = ListSamples.FormatNumberValue(CalcValue, ValueFormat)
                    ' Column 5
                    IIndex = IIndex + 1
                    RowValues(IIndex) = Prefix & ListSamples.FormatNumberValue(.InfoVal(I), ValueFormat)
                    ' Column 6
                    IIndex = IIndex + 1
                    RowValues(IIndex) = Prefix & ListSamples.FormatNumberValue(.N1(I), N1Format)
                    ' Column 7
                    IIndex = IIndex + 1
                    ' Sig1K(0) of Looks(0) does not depend on I, so this column repeats one value
                    ' on every row.
                    RowValues(IIndex) = Prefix & ListSamples.FormatNumberValue(Looks(0).Sig1K(0), Sig1KFormat)
                End With
                ' Increment the number of calculations copntrol variable
                Calcs += 1
                AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)
            Next

            ' The first footer is added exactly when some rows carry the prefix. The second is
            ' added under the same condition as the ratio in column 3. When CalcsPerSolu equals
            ' LastIndex but FirstIndex differs, no footer is added.
            If CalcsPerSolu < LastIndex Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Cursor, 0)
            ElseIf CalcsPerSolu = LastIndex And LastIndex = FirstIndex Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Cursor, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

#End Region


    End Class
End Namespace
