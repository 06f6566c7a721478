' Converts a KMPlotType's plot settings to and from one delimited text record. ReadFromString
' splits the text on GlobalSettings.LocalizedTextSixty, resets the axis, grid, legend, label,
' layout and meta parts, then reads each field in a fixed sequence by advancing a column cursor.
' SaveToText writes the same fields in the same sequence with the same delimiter. Fields are found
' only by position, so any field added, removed or moved in one method must change identically in
' the other. Records with a version below 2020 are upgraded to 2020 as they load.
Namespace Reporting
Partial Friend Module KMPlotFileModule

    Partial Friend Structure KMPlotType

#Region "data-structures"

#End Region

#Region "population"

        ''' <summary>
        ''' Rebuilds this plot's settings from text written by SaveToText. Sub-objects parse their
        ''' own fields, and each one consumes exactly one column.
        ''' </summary>
        Friend Sub ReadFromString(t As String)

            Dim Cols() As String = {"Version"}
            Dim L, I, Col, R As Integer
            ' L is the count returned by the split. With 10 or fewer fields the record is treated
            ' as unusable and defaults are applied instead of a partial load.
            L = SeriesModule.SplitByString(t, GlobalSettings.LocalizedTextSixty, Cols)
            If L <= 10 Then
                ApplyDefaults()
            Else
                ' Col is advanced before every read, so the first field read is Cols(1) and
                ' Cols(0) is never consulted.
                Col = 0
                ' The sub-objects are reset before any field is read, so the parts loaded below
                ' start from a known state rather than from values left by an earlier load.
                PlotRenderer3.ResetAxisParams(3, Axis)
                ReDim GridLine1(1), GridLine2(1)
                Legend.InitializeMargins()
                Labs.Initialize()
                InitializeLayoutArrays(PD)
                Meta.AllocateArrays()
                Col += 1 'Version

                Version = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'NumItems

                NumItems = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'NumLines

                NumLines = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'NumOrder

                NumOrder = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'NumGroups

                NumGroupLines = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'NumSymrefs

                NumSymRefs = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'IcolsAXIS(2)

                ' The axes are read in the order 2, 3, 0, 1, which matches the order SaveToText
                ' writes them.
                Axis(2).LoadFromString(Cols(Col))
                Col += 1 'IcolsAXIS(3)

                Axis(3).LoadFromString(Cols(Col))
                Col += 1 'IcolsAXIS(0)

                Axis(0).LoadFromString(Cols(Col))
                Col += 1 'IcolsAXIS(1)

                Axis(1).LoadFromString(Cols(Col))
                Col += 1 'IcolsGridLine1(0)

                GridLine1(0).Parse(Cols(Col))
                Col += 1 'IcolsGridLine1(1)

                GridLine1(1).Parse(Cols(Col))
                Col += 1 'IcolsGridLine2(0)

                GridLine2(0).Parse(Cols(Col))
                Col += 1 'IcolsGridLine2(1)

                GridLine2(1).Parse(Cols(Col))
                Col += 1 'IcolsLABS

                Labs.ParseFourTitles(Cols(Col))
                Col += 1 'IcolsLegend

                Legend.LoadLegend(3, Cols(Col), 17)
                Col += 1 'IcolsLegendLineSymSource

                LegendLineSymSource = CType(CInt(NumberParser2.ParseNumericText(Cols(Col))), LegendSymbolSource)
                Col += 1 'IcolsMeta

                Meta.Deserialize(Cols(Col))
                ' Order holds NumOrder + 1 entries, indices 0 through NumOrder, each stored as its
                ' own field.
                ReDim Order(NumOrder)
                For I = 0 To NumOrder
                    Col += 1 'IcolsOrder(I)

                    Order(I) = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Next
                ' For pre-2020 records with NumOrder below 27, one entry is appended whose value
                ' equals its index. For example, NumOrder 25 becomes 26 and Order(26) = 26.
                If Version < 2020 AndAlso NumOrder < 27 Then
                    NumOrder += 1
                    ReDim Preserve Order(NumOrder)
                    Order(NumOrder) = NumOrder
                End If
                ' Runs only after Order has its final length, including any appended entry.
                ComputeSubOrder()
                Col += 1 'IcolsPD
                PD.LoadSettings(Cols(Col))
                ' Line is sized NumLines + 1, but only indices 1 through NumLines are loaded, and
                ' index 0 is left as allocated.
                ReDim Line(NumLines)
                For I = 1 To NumLines
                    Col += 1 'IcolsLine(I)

                    Line(I).Load(Cols(Col))
                Next
                Col += 1 'IcolsSymbols

                ExtraSymbols.Deserialize(Cols(Col))
                Col += 1 'IcolsEx

                Ex.ParseLimits(Cols(Col))

                ' PlotLines 1 and 2 each consume four consecutive fields: line, shade,
                ' confidence-level line and confidence-level shade. Index 0 is unused.
                ReDim PlotLines(2)
                For R = 1 To 2
                    With PlotLines(R)
                        Col += 1 'IcolsPlotLines(R)

                        .PlotLine.Parse(Cols(Col))
                        Col += 1 'IcolsPlotLineShades(R)

                        .PlotLineShade.Parse(Cols(Col))
                        Col += 1 'IconfLevelLine(R)

                        .CLLine.Parse(Cols(Col))
                        Col += 1 'IconfLevelShade(R)

                        .CLShade.Parse(Cols(Col))
                    End With
                Next
                Col += 1 'IcolsCensorTick

                CensorTick.Deserialize(Cols(Col))
                Col += 1 'IcolsCensorSym

                CensorSymbols.Deserialize(Cols(Col))
                Col += 1 'IcolsDataSym

                DataSymbols.Deserialize(Cols(Col))
                Col += 1 'IcolsCensorSymShift

                CensorSymShift = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'IcolsDataSymShift

                DataSymShift = CInt(NumberParser2.ParseNumericText(Cols(Col)))
                Col += 1 'IcolsXRefValsLine

                XRefValsLine.Parse(Cols(Col))
                Col += 1 'IcolsYRefValsLine

                YRefValsLine.Parse(Cols(Col))
                Col += 1 'IcolsXRefValsLabs

                XRefValsLabs.Deserialize(Cols(Col))
                Col += 1 'IcolsYRefValsLabs

                YRefValsLabs.Deserialize(Cols(Col))
                Col += 1 'IcolsRefLineSingle

                RefLineSingle.Parse(Cols(Col))
                ' Only records of version 2020 or later carry the at-risk table field. Older
                ' records get a freshly initialized table, and Version is raised to 2020 so the
                ' next save writes the at-risk field and is read back in the newer layout.
                If Version >= 2020 Then
                    Col += 1 'IcolsAtRiskTable
                    AtRiskTable.LoadSettings(NumGroupLines, Cols(Col))
                Else
                    Version = 2020
                    AtRiskTable.InitializeAtRisk(False, NumGroupLines)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds the record in the exact field order that ReadFromString expects.
        ''' </summary>
        Friend Function SaveToText() As String
            Dim I As Integer
            Dim OutDelim As String
            OutDelim = GlobalSettings.LocalizedTextSixty

            ' Version is written with no leading delimiter, so a record of N fields contains N − 1
            ' delimiters.
            SaveToText = Version.ToString
            SaveToText &= OutDelim & NumItems.ToString
            SaveToText &= OutDelim & NumLines.ToString
            SaveToText &= OutDelim & NumOrder.ToString
            SaveToText &= OutDelim & NumGroupLines.ToString
            SaveToText &= OutDelim & NumSymRefs.ToString

            SaveToText &= OutDelim & Axis(2).Serialize


            SaveToText &= OutDelim & Axis(3).Serialize
            SaveToText &= OutDelim & Axis(0).Serialize
            SaveToText &= OutDelim & Axis(1).Serialize
            SaveToText &= OutDelim & GridLine1(0).Serialize
            SaveToText &= OutDelim & GridLine1(1).Serialize
            SaveToText &= OutDelim & GridLine2(0).Serialize
            SaveToText &= OutDelim & GridLine2(1).Serialize
            SaveToText &= OutDelim & Labs.SerializeFourTitles
            SaveToText &= OutDelim & Legend.ToFingerprint
            SaveToText &= OutDelim & CInt(LegendLineSymSource).ToString
            SaveToText &= OutDelim & Meta.Serialize
            ' Before Order is written, each SubOrder value for indices 0 to NumOrderDisplayed is
            ' copied back into Order at the slot named by SubOrderIndexes. Changes made through
            ' the displayed subset are therefore saved, and Order itself is modified by this save.
            For I = 0 To NumOrderDisplayed
                Order(SubOrderIndexes(I)) = SubOrder(I)
            Next
            For I = 0 To NumOrder
                SaveToText &= OutDelim & Order(I).ToString
            Next
            SaveToText &= OutDelim & PD.SaveToString
            For I = 1 To NumLines
                SaveToText &= OutDelim & Line(I).Serialize
            Next
            SaveToText &= OutDelim & ExtraSymbols.Serialize

            SaveToText &= OutDelim & Ex.Serialize
            For I = 1 To 2
                With PlotLines(I)
                    SaveToText &= OutDelim & .PlotLine.Serialize
                    SaveToText &= OutDelim & .PlotLineShade.Serialize
                    SaveToText &= OutDelim & .CLLine.Serialize
                    SaveToText &= OutDelim & .CLShade.Serialize
                End With
            Next
            SaveToText &= OutDelim & CensorTick.Serialize
            SaveToText &= OutDelim & CensorSymbols.Serialize
            SaveToText &= OutDelim & DataSymbols.Serialize
            SaveToText &= OutDelim & CensorSymShift.ToString
            SaveToText &= OutDelim & DataSymShift.ToString
            SaveToText &= OutDelim & XRefValsLine.Serialize
            SaveToText &= OutDelim & YRefValsLine.Serialize
            SaveToText &= OutDelim & XRefValsLabs.Serialize
            SaveToText &= OutDelim & YRefValsLabs.Serialize
            SaveToText &= OutDelim & RefLineSingle.Serialize
            ' The at-risk table is always written last. Every saved record therefore has the
            ' layout that a load of version 2020 or later expects.
            SaveToText &= OutDelim & AtRiskTable.Serialize

        End Function
#End Region
    End Structure
End Module
End Namespace
