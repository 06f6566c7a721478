' Fills chart setup structures with default values before a plot is built. InitializeLinePlotParms
' resizes the line plot arrays, and each Apply…Titles routine writes text and a layout into fixed
' slots of a TitlesStructure. In that structure, slot 3 holds the main title, slot 0 the X axis
' title, slot 1 the Y axis title and slot 2 a centered title. Every titles routine also resets the
' comment list to one entry.
Namespace Reporting
    Friend Module LabelSetup
        ''' <summary>
        ''' The body is empty, so the ByRef arguments come back unchanged.
        ''' </summary>
        Sub InitializeScatterPlot(ByRef yVariable As String, ByRef xVariable As String, ByRef ScatterPlotType As LegendStructures.ScatterPlotType)
        End Sub


        Sub InitializeLinePlotParms(ByRef Parms As ChartParameterTypes.LinePlotParmsType)


            ' ReDim without Preserve throws away the old contents; upper bound 6 gives seven
            ' elements, 0 through 6, all reset to defaults.
            ReDim Parms.ProbDistFlag(6)
            ' Upper bound 15 gives sixteen slots, 0 through 15, and the three Group arrays share
            ' this size.
            ReDim Parms.GroupClr(15)
            ReDim Parms.GroupLnWd(15)
            ReDim Parms.GroupLnType(15)
        End Sub


        ''' <summary>
        ''' Writes into slots 0, 1 and 3 without resizing, so Title1 and Title2 must already reach
        ''' index 3; slot 2 is left as it was.
        ''' </summary>
        Sub ApplyDefaultTitles(ByRef Titles As LegendStructures.TitlesStructure)
            ' Main Title
            Titles.Title1(3).InitNormalText11(0, "")
            Titles.Title1(3).ApplyLayoutPreset(2)

            Titles.Title2(3).InitPlainText9(0, DI("Dialogs.17913"))
            Titles.Title2(3).ApplyLayoutPreset(10)


            ' Main X Axis Title
            Titles.Title1(0).InitNormalText11(0, "")
            Titles.Title1(0).ApplyLayoutPreset(2)

            Titles.Title2(0).InitNormalText11(0, "")
            Titles.Title2(0).ApplyLayoutPreset(2)

            ' Main Y Axis Title
            Titles.Title1(1).InitNormalText11(0, "")
            Titles.Title1(1).ApplyLayoutPreset(15)
            Titles.Title2(1).InitNormalText11(0, "")
            Titles.Title2(1).ApplyLayoutPreset(15)

            '   COMMENTS.
            Titles.NumComments = 1
            ' Bound 1 makes slots 0 and 1, and only slot 1 is filled, which matches NumComments =
            ' 1 counted from 1. The ReDim also wipes earlier comments, so it must come before the
            ' fill.
            ReDim Titles.Comments(1)

            Titles.Comments(1).InitPlainText8(0, DI("Dialogs.17915"))
            Titles.Comments(1).ApplyLayoutPreset(1)

        End Sub
        ''' <summary>
        ''' Sets only slot 2 of each title array plus the comment. Title2 differs from Title1 only
        ''' in its first justification, Right instead of Center.
        ''' </summary>
        Sub ApplyCenteredTitles(ByRef Titles As LegendStructures.TitlesStructure)
            Titles.Title1(2).InitNormalText11(0, DI("Dialogs.16067"))
            Titles.Title1(2).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, ZENDEZO.Enums._Justification.Center, ZENDEZO.Enums._Justification.Center)

            Titles.Title2(2).InitPlainText9(0, DI("Dialogs.17913"))
            Titles.Title2(2).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, ZENDEZO.Enums._Justification.Right, ZENDEZO.Enums._Justification.Center)

            '   COMMENTS.
            Titles.NumComments = 1
            ReDim Titles.Comments(1)

            Titles.Comments(1).InitPlainText8(0, DI("Dialogs.17915"))
            Titles.Comments(1).ApplyLayoutPreset(1)

        End Sub

        ''' <summary>
        ''' Unlike ApplyDefaultTitles, the main and X axis titles get text and first argument 1
        ''' instead of 0, while the Y axis titles stay blank.
        ''' </summary>
        Sub ApplyAlternateTitles(ByRef Titles As LegendStructures.TitlesStructure)

            ' Main TITLE.
            Titles.Title1(3).InitNormalText11(1, DI("Dialogs.15139"))
            Titles.Title1(3).ApplyLayoutPreset(2)

            Titles.Title2(3).InitNormalText11(1, DI("Dialogs.17914"))
            Titles.Title2(3).ApplyLayoutPreset(2)


            ' MAIN X AXIS TITLE.
            Titles.Title1(0).InitNormalText11(1, DI("Dialogs.16067"))
            Titles.Title1(0).ApplyLayoutPreset(2)

            Titles.Title2(0).InitNormalText11(1, DI("Dialogs.16974"))
            Titles.Title2(0).ApplyLayoutPreset(2)

            ' MAIN Y AXIS TITLE.
            Titles.Title1(1).InitNormalText11(0, "")

            Titles.Title1(1).ApplyLayoutPreset(15)
            Titles.Title2(1).InitNormalText11(0, "")
            Titles.Title2(1).ApplyLayoutPreset(15)

            '   COMMENTS.
            Titles.NumComments = 1
            ReDim Titles.Comments(1)

            Titles.Comments(1).InitPlainText8(0, DI("Dialogs.17915"))
            Titles.Comments(1).ApplyLayoutPreset(1)

        End Sub

    End Module
End Namespace
