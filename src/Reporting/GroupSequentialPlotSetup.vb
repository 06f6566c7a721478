' Builds the example data and default formatting for a group sequential boundary plot, and defines
' the structures that carry its settings, statistics and per-subject values. PopulatePlotInput
' fills a GSPlotInType with five fixed looks. It picks labels by PlotSubType and picks boundary
' series by the design and alternative hypothesis in GSParms. It must set CrossedEfficacy,
' CrossedFutility and the label arrays before BuildActiveLabels runs.
' GSPlotType.InitializeDefaults sets the plot's appearance from a PlotSubType and a cloned
' SPL_GSType. SerializeToString and LoadFromString write and read one separator-joined field
' sequence in the same order, and a short string falls back to InitializeDefaults. Each structure
' implements ICloneable.Clone by building a new instance and copying its members one at a time.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' PopulatePlotInput, its helper SetLineUpDown and the structure types that the group sequential
''' plot and analysis code pass around. Being a Module, its procedures are shared and need no
''' instance.
''' </summary>
Module GroupSequentialPlotSetup

    ''' <summary>
    ''' Fills PlotIn with a fixed five-look example: labels, the active legend items, per-look
    ''' sample sizes and spending values, observed Y, and the efficacy and futility series.
    ''' GSPlotInType is a Structure, so PlotIn must be ByRef for these writes to reach the caller.
    ''' Before writing, it reads PlotSubType, GSDesign, AlternativeHypo and KeepOverlapped from
    ''' PlotIn.SPL, so the caller must set those first.
    ''' </summary>
    Public Sub PopulatePlotInput(ByRef PlotIn As GSPlotInType)
        ' Local copies of GSDesign, AlternativeHypo and KeepOverlapped are taken further down.
        ' Every later Select tests these copies rather than the GSParms fields that this method is
        ' writing.
        Dim Hypothesis As Integer
        Dim Design As Integer
        Dim KeepOverlapped As Integer
        ' Number of looks. It sizes XYData and sets NumRows, but the rows below are written out
        ' one by one for indices 1 to 5. Changing this value alone would leave rows unfilled or
        ' would index past the array.
        Dim NumPoints As Integer = 5

        ' A single group. GroupName is redimensioned to NumGroups so that index 1 exists; index 0
        ' stays Nothing.
        PlotIn.SPL.NumGroups = 1
        ReDim PlotIn.SPL.GroupName(PlotIn.SPL.NumGroups)
        PlotIn.SPL.GroupName(1) = StringTable.ReadString(121486)
        PlotIn.SPL.NumRows = NumPoints
        ' Only designs 5, 6, 8 and 9 consult this value. It decides whether the first-look
        ' futility values keep their plus or minus 2 or take -1.7E+308.
        KeepOverlapped = PlotIn.SPL.GSParms.KeepOverlapped
        ' Default X-axis label. The PlotSubType Select below replaces it for each listed band; a
        ' subtype in no list keeps it.
        PlotIn.SPL.Labels.XVar = StringTable.ReadString(193426)
        ' PlotSubType 28 to 54 takes the second Y label. Anything below 28 or above 54, including
        ' 55 to 90, takes the first. The same split chooses the OrigLabel set here and the legend
        ' text in InitializeDefaults.
        If PlotIn.SPL.PlotSubType < 28 Or PlotIn.SPL.PlotSubType > 54 Then
            PlotIn.SPL.Labels.YVar = StringTable.ReadString(567892)
        Else
            PlotIn.SPL.Labels.YVar = StringTable.ReadString(567907)
        End If
        PlotIn.SPL.Labels.LabelT = StringTable.ReadString(567922)
        PlotIn.SPL.DataLabelVar = 0
        ' LabelY and OutMsg copy YVar and LabelT, so they must come after those two are set.
        PlotIn.SPL.Labels.LabelY = PlotIn.SPL.Labels.YVar
        PlotIn.SPL.Labels.TextLabel1 = ""
        PlotIn.SPL.OutMsg = PlotIn.SPL.Labels.LabelT
        ' Design and Hypothesis drive the label overrides, SetLineUpDown and the boundary Select
        ' at the end. A design outside 1 to 9, or a hypothesis other than 1 or 2 in a design that
        ' splits on it, matches no case and keeps the defaults written before that Select.
        Design = PlotIn.SPL.GSParms.GSDesign
        Hypothesis = PlotIn.SPL.GSParms.AlternativeHypo
        ' Both values are nonzero, and BuildActiveLabels tests them as Booleans. So every design
        ' gets the item-6 label, and designs above 3 also get item 7. They must be set before
        ' BuildActiveLabels runs.
        PlotIn.SPL.GSParms.CrossedEfficacy = 3
        PlotIn.SPL.GSParms.CrossedFutility = 2
        ' Ten slots, 0 to 9. BuildActiveLabels writes ActiveLabel by index without allocating it,
        ' so both arrays must exist first. Only OrigLabel slots 1 to 7 are filled.
        ReDim PlotIn.SPL.GSParms.OrigLabel(9)
        ReDim PlotIn.SPL.GSParms.ActiveLabel(9)
        ' Same PlotSubType split as the Y label. Slots 2 to 5 read the same string ids in both
        ' sets; only slots 1, 6 and 7 differ.
        If PlotIn.SPL.PlotSubType < 28 Or PlotIn.SPL.PlotSubType > 54 Then
            PlotIn.SPL.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
            PlotIn.SPL.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            PlotIn.SPL.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            PlotIn.SPL.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            PlotIn.SPL.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            PlotIn.SPL.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
            PlotIn.SPL.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        Else
            PlotIn.SPL.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
            PlotIn.SPL.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            PlotIn.SPL.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            PlotIn.SPL.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            PlotIn.SPL.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            PlotIn.SPL.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
            PlotIn.SPL.GSParms.OrigLabel(7) = StringTable.ReadString(568097)
        End If
        ' Designs 1 and 4 replace label 2, and designs 4 and 7 replace label 4, so design 4 gets
        ' both. InitializeDefaults applies the same overrides to Legend.TextLabels(2) and (4), so
        ' the two places need to change together.
        If Design = 1 Or Design = 4 Then
            PlotIn.SPL.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If Design = 7 Or Design = 4 Then
            PlotIn.SPL.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        ' Builds ActiveLabel, BndType and ShowItem from OrigLabel, GSDesign and the two crossed
        ' values just set. For design 5 it packs seven items in the order 1, 2, 4, 3, 5, 6, 7.
        ' Item 7 is included because 5 is above 3.
        PlotIn.SPL.GSParms.BuildActiveLabels()
        ' Cleared to zeros, so any slot SetLineUpDown leaves alone reads 0. For design 7, for
        ' example, only slot 4 is written.
        ReDim PlotIn.SPL.GSParms.LineUpDown(9)
        ' Writes LineUpDown slots 2 to 5 according to Design and Hypothesis; the table is in
        ' SetLineUpDown.
        SetLineUpDown(Design, Hypothesis, PlotIn.SPL)

        ' Allocates indices 0 to 5. Row 0 is never filled here.
        ReDim PlotIn.XYData(NumPoints)
        ' Each of rows 1 to 5 needs its one-element GS array before any GS(0) field below can be
        ' assigned.
        ReDim PlotIn.XYData(1).GS(0)
        ReDim PlotIn.XYData(2).GS(0)
        ReDim PlotIn.XYData(3).GS(0)
        ReDim PlotIn.XYData(4).GS(0)
        ReDim PlotIn.XYData(5).GS(0)
        ' Row captions come from the string table. All five rows belong to group 1 and have F and
        ' W set to 1.
        PlotIn.XYData(1).Text = StringTable.ReadString(28406)
        PlotIn.XYData(2).Text = StringTable.ReadString(20632)
        PlotIn.XYData(3).Text = StringTable.ReadString(20638)
        PlotIn.XYData(4).Text = StringTable.ReadString(28409)
        PlotIn.XYData(5).Text = StringTable.ReadString(20641)
        PlotIn.XYData(1).Group = 1
        PlotIn.XYData(2).Group = 1
        PlotIn.XYData(3).Group = 1
        PlotIn.XYData(4).Group = 1
        PlotIn.XYData(5).Group = 1
        PlotIn.XYData(1).F = 1
        PlotIn.XYData(2).F = 1
        PlotIn.XYData(3).F = 1
        PlotIn.XYData(4).F = 1
        PlotIn.XYData(5).F = 1
        PlotIn.XYData(1).W = 1
        PlotIn.XYData(2).W = 1
        PlotIn.XYData(3).W = 1
        PlotIn.XYData(4).W = 1
        PlotIn.XYData(5).W = 1

        ' Picks the X positions and X label by PlotSubType. Three bands repeat across 1-27, 28-54
        ' and 64-90: look numbers, values equal to GS(0).N, and values equal to GS(0).Info.
        ' Subtypes 55 to 63 use look numbers with a label of their own. For example, subtype 40
        ' falls in the second list, so X runs 50, 100, 150, 200, 250. A subtype in none of the
        ' lists leaves X at 0 and keeps the default XVar.
        Select Case PlotIn.SPL.PlotSubType
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 28, 29, 30, 31, 32, 33, 34, 35, 36, 64, 65, 66, 67, 68, 69, 70, 71, 72
                PlotIn.XYData(1).X = 1
                PlotIn.XYData(2).X = 2
                PlotIn.XYData(3).X = 3
                PlotIn.XYData(4).X = 4
                PlotIn.XYData(5).X = 5
                ' Rereads the same id already set as the default XVar, so this band ends with the
                ' default label.
                PlotIn.SPL.Labels.XVar = StringTable.ReadString(193426)
            Case 10, 11, 12, 13, 14, 15, 16, 17, 18, 37, 38, 39, 40, 41, 42, 43, 44, 45, 73, 74, 75, 76, 77, 78, 79, 80, 81
                ' These X values equal the N values assigned to each row below.
                PlotIn.XYData(1).X = 50
                PlotIn.XYData(2).X = 100
                PlotIn.XYData(3).X = 150
                PlotIn.XYData(4).X = 200
                PlotIn.XYData(5).X = 250
                PlotIn.SPL.Labels.XVar = StringTable.ReadString(568136)
            Case 19, 20, 21, 22, 23, 24, 25, 26, 27, 46, 47, 48, 49, 50, 51, 52, 53, 54, 82, 83, 84, 85, 86, 87, 88, 89, 90
                ' These X values equal the Info values assigned to each row below.
                PlotIn.XYData(1).X = 0.2
                PlotIn.XYData(2).X = 0.4
                PlotIn.XYData(3).X = 0.6
                PlotIn.XYData(4).X = 0.8
                PlotIn.XYData(5).X = 1
                PlotIn.SPL.Labels.XVar = StringTable.ReadString(193437)
            Case 55, 56, 57, 58, 59, 60, 61, 62, 63
                ' Same X positions as the first band; only the axis label read here differs.
                PlotIn.XYData(1).X = 1
                PlotIn.XYData(2).X = 2
                PlotIn.XYData(3).X = 3
                PlotIn.XYData(4).X = 4
                PlotIn.XYData(5).X = 5
                PlotIn.SPL.Labels.XVar = StringTable.ReadString(193483)
        End Select
        ' LabelX copies XVar only after the Select, so it carries the chosen band's label.
        PlotIn.SPL.Labels.LabelX = PlotIn.SPL.Labels.XVar

        ' Info rises in equal steps of 0.2 from 0.2 to 1 across the five looks.
        PlotIn.XYData(1).GS(0).Info = 0.2
        PlotIn.XYData(2).GS(0).Info = 0.4
        PlotIn.XYData(3).GS(0).Info = 0.6
        PlotIn.XYData(4).GS(0).Info = 0.8
        PlotIn.XYData(5).GS(0).Info = 1
        ' N grows by 50 per look and is split evenly between N1 and N2. At look 3, for example, N
        ' is 150 and N1 and N2 are 75 each.
        PlotIn.XYData(1).GS(0).N = 50
        PlotIn.XYData(2).GS(0).N = 100
        PlotIn.XYData(3).GS(0).N = 150
        PlotIn.XYData(4).GS(0).N = 200
        PlotIn.XYData(5).GS(0).N = 250
        PlotIn.XYData(1).GS(0).N1 = 25
        PlotIn.XYData(2).GS(0).N1 = 50
        PlotIn.XYData(3).GS(0).N1 = 75
        PlotIn.XYData(4).GS(0).N1 = 100
        PlotIn.XYData(5).GS(0).N1 = 125
        PlotIn.XYData(1).GS(0).N2 = 25
        PlotIn.XYData(2).GS(0).N2 = 50
        PlotIn.XYData(3).GS(0).N2 = 75
        PlotIn.XYData(4).GS(0).N2 = 100
        PlotIn.XYData(5).GS(0).N2 = 125
        ' Look and Time both count 1 to 5, matching the row index.
        PlotIn.XYData(1).GS(0).Look = 1
        PlotIn.XYData(2).GS(0).Look = 2
        PlotIn.XYData(3).GS(0).Look = 3
        PlotIn.XYData(4).GS(0).Look = 4
        PlotIn.XYData(5).GS(0).Look = 5
        PlotIn.XYData(1).GS(0).Time = 1
        PlotIn.XYData(2).GS(0).Time = 2
        PlotIn.XYData(3).GS(0).Time = 3
        PlotIn.XYData(4).GS(0).Time = 4
        PlotIn.XYData(5).GS(0).Time = 5
        ' AlfSpnd rises to 0.05 by the last look.
        PlotIn.XYData(1).GS(0).AlfSpnd = 0.001
        PlotIn.XYData(2).GS(0).AlfSpnd = 0.01
        PlotIn.XYData(3).GS(0).AlfSpnd = 0.02
        PlotIn.XYData(4).GS(0).AlfSpnd = 0.04
        PlotIn.XYData(5).GS(0).AlfSpnd = 0.05
        ' At every look BetSpnd is exactly twice AlfSpnd; at look 4, for example, 0.04 becomes
        ' 0.08.
        PlotIn.XYData(1).GS(0).BetSpnd = 0.002
        PlotIn.XYData(2).GS(0).BetSpnd = 0.02
        PlotIn.XYData(3).GS(0).BetSpnd = 0.04
        PlotIn.XYData(4).GS(0).BetSpnd = 0.08
        PlotIn.XYData(5).GS(0).BetSpnd = 0.1
        ' Default Y values, used wherever the design branch does not replace them. Row 5 gets
        ' -1.7E+308, a value near the most negative Double, and every branch keeps that for row 5.
        PlotIn.XYData(1).Y = 1.5
        PlotIn.XYData(2).Y = 1.9
        PlotIn.XYData(3).Y = 2
        PlotIn.XYData(4).Y = 3
        PlotIn.XYData(5).Y = -1.7E+308
        ' Eff1 falls from 3.9 to 2 while Fut1 climbs from -1 to 2, so the two meet at 2 at look 5.
        ' Design branches overwrite only the series they use and leave the rest at these values.
        PlotIn.XYData(1).GS(0).Eff1 = 3.9
        PlotIn.XYData(2).GS(0).Eff1 = 3.2
        PlotIn.XYData(3).GS(0).Eff1 = 2.6
        PlotIn.XYData(4).GS(0).Eff1 = 2.3
        PlotIn.XYData(5).GS(0).Eff1 = 2
        PlotIn.XYData(1).GS(0).Fut1 = -1
        PlotIn.XYData(2).GS(0).Fut1 = 1.2
        PlotIn.XYData(3).GS(0).Fut1 = 1.5
        PlotIn.XYData(4).GS(0).Fut1 = 1.8
        PlotIn.XYData(5).GS(0).Fut1 = 2
        ' Eff2 and Fut2 are sign-flipped copies of Eff1 and Fut1, meeting at -2 at look 5.
        PlotIn.XYData(1).GS(0).Eff2 = -3.9
        PlotIn.XYData(2).GS(0).Eff2 = -3.2
        PlotIn.XYData(3).GS(0).Eff2 = -2.6
        PlotIn.XYData(4).GS(0).Eff2 = -2.3
        PlotIn.XYData(5).GS(0).Eff2 = -2
        PlotIn.XYData(1).GS(0).Fut2 = 1
        PlotIn.XYData(2).GS(0).Fut2 = -1.2
        PlotIn.XYData(3).GS(0).Fut2 = -1.5
        PlotIn.XYData(4).GS(0).Fut2 = -1.8
        PlotIn.XYData(5).GS(0).Fut2 = -2

        ' Chooses the LineUpDown slots and boundary series for the design. Within a design,
        ' Hypothesis 1 gives negative Y and a mirrored series, and Hypothesis 2 gives positive
        ' ones. Designs 2, 5 and 8 have no Hypothesis split. ZType is set after each design's
        ' inner Select, so it is assigned whatever the hypothesis.
        Select Case Design
            Case 1
                ' Hypothesis 1 flips only Y and Eff1 to negative. Fut1, Eff2 and Fut2 keep their
                ' defaults, so Fut1 still runs from -1 to 2.
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(2) = 0
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = -3.9
                        PlotIn.XYData(2).GS(0).Eff1 = -3.2
                        PlotIn.XYData(3).GS(0).Eff1 = -2.6
                        PlotIn.XYData(4).GS(0).Eff1 = -2.3
                        PlotIn.XYData(5).GS(0).Eff1 = -2
                    ' Writes the same Y and Eff1 values the defaults already hold, with
                    ' LineUpDown(2) set to 1 rather than 0.
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(2) = 1
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = 3.9
                        PlotIn.XYData(2).GS(0).Eff1 = 3.2
                        PlotIn.XYData(3).GS(0).Eff1 = 2.6
                        PlotIn.XYData(4).GS(0).Eff1 = 2.3
                        PlotIn.XYData(5).GS(0).Eff1 = 2
                End Select
                ' Row 4 is the only row with ZType 1. Its Y of 3 or -3 lies beyond that look's
                ' Eff1 of 2.3 or -2.3, while rows 1 to 3 stay inside theirs. Designs 2 to 6 repeat
                ' this pattern.
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' No Hypothesis split. Y and Eff1 are positive and Eff2 is their negative, with
            ' LineUpDown slots 2 and 3 set to 1 and 0.
            Case 2
                PlotIn.SPL.GSParms.LineUpDown(2) = 1
                PlotIn.SPL.GSParms.LineUpDown(3) = 0
                PlotIn.XYData(1).Y = 1.5
                PlotIn.XYData(2).Y = 1.9
                PlotIn.XYData(3).Y = 2
                PlotIn.XYData(4).Y = 3
                PlotIn.XYData(5).Y = -1.7E+308
                PlotIn.XYData(1).GS(0).Eff1 = 3.9
                PlotIn.XYData(2).GS(0).Eff1 = 3.2
                PlotIn.XYData(3).GS(0).Eff1 = 2.6
                PlotIn.XYData(4).GS(0).Eff1 = 2.3
                PlotIn.XYData(5).GS(0).Eff1 = 2
                PlotIn.XYData(1).GS(0).Eff2 = -3.9
                PlotIn.XYData(2).GS(0).Eff2 = -3.2
                PlotIn.XYData(3).GS(0).Eff2 = -2.6
                PlotIn.XYData(4).GS(0).Eff2 = -2.3
                PlotIn.XYData(5).GS(0).Eff2 = -2
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Uses a second efficacy series with different magnitudes: -3.6, -3.4, -2.3, -2.1, -2.
            ' Hypothesis 1 puts that series in Eff1 beside the negative Y, and 3.9 to 2 in Eff2.
            ' Hypothesis 2 puts 3.9 to 2 in Eff1 beside the positive Y, and the -3.6 series in
            ' Eff2.
            Case 3
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(2) = 0
                        PlotIn.SPL.GSParms.LineUpDown(3) = 1
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = -3.6
                        PlotIn.XYData(2).GS(0).Eff1 = -3.4
                        PlotIn.XYData(3).GS(0).Eff1 = -2.3
                        PlotIn.XYData(4).GS(0).Eff1 = -2.1
                        PlotIn.XYData(5).GS(0).Eff1 = -2
                        PlotIn.XYData(1).GS(0).Eff2 = 3.9
                        PlotIn.XYData(2).GS(0).Eff2 = 3.2
                        PlotIn.XYData(3).GS(0).Eff2 = 2.6
                        PlotIn.XYData(4).GS(0).Eff2 = 2.3
                        PlotIn.XYData(5).GS(0).Eff2 = 2
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(2) = 1
                        PlotIn.SPL.GSParms.LineUpDown(3) = 0
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = 3.9
                        PlotIn.XYData(2).GS(0).Eff1 = 3.2
                        PlotIn.XYData(3).GS(0).Eff1 = 2.6
                        PlotIn.XYData(4).GS(0).Eff1 = 2.3
                        PlotIn.XYData(5).GS(0).Eff1 = 2
                        PlotIn.XYData(1).GS(0).Eff2 = -3.6
                        PlotIn.XYData(2).GS(0).Eff2 = -3.4
                        PlotIn.XYData(3).GS(0).Eff2 = -2.3
                        PlotIn.XYData(4).GS(0).Eff2 = -2.1
                        PlotIn.XYData(5).GS(0).Eff2 = -2
                End Select
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Replaces Fut1 and leaves Eff2 and Fut2 at their defaults. Under Hypothesis 1, Fut1
            ' starts at 2 and falls to -2 while Eff1 is negative. Under Hypothesis 2, Fut1 starts
            ' at -2 and rises to 2. Either way Fut1 meets Eff1 at plus or minus 2 on look 5.
            Case 4
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(2) = 0
                        PlotIn.SPL.GSParms.LineUpDown(4) = 1
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Fut1 = 2
                        PlotIn.XYData(2).GS(0).Fut1 = -1
                        PlotIn.XYData(3).GS(0).Fut1 = -1.3
                        PlotIn.XYData(4).GS(0).Fut1 = -1.7
                        PlotIn.XYData(5).GS(0).Fut1 = -2
                        PlotIn.XYData(1).GS(0).Eff1 = -3.9
                        PlotIn.XYData(2).GS(0).Eff1 = -3.2
                        PlotIn.XYData(3).GS(0).Eff1 = -2.6
                        PlotIn.XYData(4).GS(0).Eff1 = -2.3
                        PlotIn.XYData(5).GS(0).Eff1 = -2
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(2) = 1
                        PlotIn.SPL.GSParms.LineUpDown(4) = 0
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = 3.9
                        PlotIn.XYData(2).GS(0).Eff1 = 3.2
                        PlotIn.XYData(3).GS(0).Eff1 = 2.6
                        PlotIn.XYData(4).GS(0).Eff1 = 2.3
                        PlotIn.XYData(5).GS(0).Eff1 = 2
                        PlotIn.XYData(1).GS(0).Fut1 = -2
                        PlotIn.XYData(2).GS(0).Fut1 = 1
                        PlotIn.XYData(3).GS(0).Fut1 = 1.3
                        PlotIn.XYData(4).GS(0).Fut1 = 1.7
                        PlotIn.XYData(5).GS(0).Fut1 = 2
                End Select
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' No Hypothesis split. All four LineUpDown slots and all four series are set: Eff1 and
            ' Fut1 above zero and meeting at 2, Eff2 and Fut2 their mirror meeting at -2.
            Case 5
                PlotIn.SPL.GSParms.LineUpDown(2) = 1
                PlotIn.SPL.GSParms.LineUpDown(4) = 0
                PlotIn.SPL.GSParms.LineUpDown(3) = 0
                PlotIn.SPL.GSParms.LineUpDown(5) = 1
                PlotIn.XYData(1).Y = 1.5
                PlotIn.XYData(2).Y = 1.9
                PlotIn.XYData(3).Y = 2
                PlotIn.XYData(4).Y = 3
                PlotIn.XYData(5).Y = -1.7E+308
                PlotIn.XYData(1).GS(0).Eff1 = 3.9
                PlotIn.XYData(2).GS(0).Eff1 = 3.2
                PlotIn.XYData(3).GS(0).Eff1 = 2.6
                PlotIn.XYData(4).GS(0).Eff1 = 2.3
                PlotIn.XYData(5).GS(0).Eff1 = 2
                ' With KeepOverlapped 1, the first-look Fut1 stays at -2. Otherwise it takes
                ' -1.7E+308, the same value row 5 of Y carries.
                If KeepOverlapped = 1 Then
                    PlotIn.XYData(1).GS(0).Fut1 = -2
                Else
                    PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                End If
                PlotIn.XYData(2).GS(0).Fut1 = 1
                PlotIn.XYData(3).GS(0).Fut1 = 1.3
                PlotIn.XYData(4).GS(0).Fut1 = 1.7
                PlotIn.XYData(5).GS(0).Fut1 = 2
                PlotIn.XYData(1).GS(0).Eff2 = -3.9
                PlotIn.XYData(2).GS(0).Eff2 = -3.2
                PlotIn.XYData(3).GS(0).Eff2 = -2.6
                PlotIn.XYData(4).GS(0).Eff2 = -2.3
                PlotIn.XYData(5).GS(0).Eff2 = -2
                ' Same rule for Fut2, with 2 as the kept value.
                If KeepOverlapped = 1 Then
                    PlotIn.XYData(1).GS(0).Fut2 = 2
                Else
                    PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                End If
                PlotIn.XYData(2).GS(0).Fut2 = -1
                PlotIn.XYData(3).GS(0).Fut2 = -1.3
                PlotIn.XYData(4).GS(0).Fut2 = -1.7
                PlotIn.XYData(5).GS(0).Fut2 = -2
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Hypothesis 2 repeats design 5 exactly, including its LineUpDown pattern. Hypothesis
            ' 1 negates every series and inverts each LineUpDown slot. The exception is the
            ' -1.7E+308 first-look futility value, which is not negated.
            Case 6
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(2) = 0
                        PlotIn.SPL.GSParms.LineUpDown(4) = 1
                        PlotIn.SPL.GSParms.LineUpDown(3) = 1
                        PlotIn.SPL.GSParms.LineUpDown(5) = 0
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = -3.9
                        PlotIn.XYData(2).GS(0).Eff1 = -3.2
                        PlotIn.XYData(3).GS(0).Eff1 = -2.6
                        PlotIn.XYData(4).GS(0).Eff1 = -2.3
                        PlotIn.XYData(5).GS(0).Eff1 = -2
                        ' With KeepOverlapped 1 the first Fut1 keeps 2, the negation of design 5's
                        ' -2; otherwise it takes -1.7E+308.
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut1 = 2
                        Else
                            PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut1 = -1
                        PlotIn.XYData(3).GS(0).Fut1 = -1.3
                        PlotIn.XYData(4).GS(0).Fut1 = -1.7
                        PlotIn.XYData(5).GS(0).Fut1 = -2
                        PlotIn.XYData(1).GS(0).Eff2 = 3.9
                        PlotIn.XYData(2).GS(0).Eff2 = 3.2
                        PlotIn.XYData(3).GS(0).Eff2 = 2.6
                        PlotIn.XYData(4).GS(0).Eff2 = 2.3
                        PlotIn.XYData(5).GS(0).Eff2 = 2
                        ' Mirror of the Fut1 rule: the kept first-look Fut2 is -2 under this
                        ' hypothesis.
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut2 = -2
                        Else
                            PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut2 = 1
                        PlotIn.XYData(3).GS(0).Fut2 = 1.3
                        PlotIn.XYData(4).GS(0).Fut2 = 1.7
                        PlotIn.XYData(5).GS(0).Fut2 = 2
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(2) = 1
                        PlotIn.SPL.GSParms.LineUpDown(4) = 0
                        PlotIn.SPL.GSParms.LineUpDown(3) = 0
                        PlotIn.SPL.GSParms.LineUpDown(5) = 1
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Eff1 = 3.9
                        PlotIn.XYData(2).GS(0).Eff1 = 3.2
                        PlotIn.XYData(3).GS(0).Eff1 = 2.6
                        PlotIn.XYData(4).GS(0).Eff1 = 2.3
                        PlotIn.XYData(5).GS(0).Eff1 = 2
                        ' From here the values are identical to design 5, including the
                        ' KeepOverlapped rule for the first look.
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut1 = -2
                        Else
                            PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut1 = 1
                        PlotIn.XYData(3).GS(0).Fut1 = 1.3
                        PlotIn.XYData(4).GS(0).Fut1 = 1.7
                        PlotIn.XYData(5).GS(0).Fut1 = 2
                        PlotIn.XYData(1).GS(0).Eff2 = -3.9
                        PlotIn.XYData(2).GS(0).Eff2 = -3.2
                        PlotIn.XYData(3).GS(0).Eff2 = -2.6
                        PlotIn.XYData(4).GS(0).Eff2 = -2.3
                        PlotIn.XYData(5).GS(0).Eff2 = -2
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut2 = 2
                        Else
                            PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut2 = -1
                        PlotIn.XYData(3).GS(0).Fut2 = -1.3
                        PlotIn.XYData(4).GS(0).Fut2 = -1.7
                        PlotIn.XYData(5).GS(0).Fut2 = -2
                End Select
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 1
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Only Fut1 and LineUpDown(4) are set, with no KeepOverlapped test. The second
            ' futility value has magnitude 0.25 rather than the 1 used by designs 4 to 6. Eff1,
            ' Eff2 and Fut2 keep the defaults, so Eff1 stays positive even under Hypothesis 1.
            Case 7
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(4) = 1
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Fut1 = 2
                        PlotIn.XYData(2).GS(0).Fut1 = -0.25
                        PlotIn.XYData(3).GS(0).Fut1 = -1.3
                        PlotIn.XYData(4).GS(0).Fut1 = -1.7
                        PlotIn.XYData(5).GS(0).Fut1 = -2
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(4) = 0
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        PlotIn.XYData(1).GS(0).Fut1 = -2
                        PlotIn.XYData(2).GS(0).Fut1 = 0.25
                        PlotIn.XYData(3).GS(0).Fut1 = 1.3
                        PlotIn.XYData(4).GS(0).Fut1 = 1.7
                        PlotIn.XYData(5).GS(0).Fut1 = 2
                End Select
                ' Designs 7, 8 and 9 set ZType 0 on every row, so no row is flagged.
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 0
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Futility series only, with no Hypothesis split. Fut1 is positive from look 2, and
            ' Fut2 is its mirror. Each first-look value goes through KeepOverlapped. Eff1 and Eff2
            ' keep the defaults.
            Case 8
                PlotIn.SPL.GSParms.LineUpDown(4) = 0
                PlotIn.SPL.GSParms.LineUpDown(5) = 1
                PlotIn.XYData(1).Y = 1.5
                PlotIn.XYData(2).Y = 1.9
                PlotIn.XYData(3).Y = 2
                PlotIn.XYData(4).Y = 3
                PlotIn.XYData(5).Y = -1.7E+308
                If KeepOverlapped = 1 Then
                    PlotIn.XYData(1).GS(0).Fut1 = -2
                Else
                    PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                End If
                PlotIn.XYData(2).GS(0).Fut1 = 0.25
                PlotIn.XYData(3).GS(0).Fut1 = 1.3
                PlotIn.XYData(4).GS(0).Fut1 = 1.7
                PlotIn.XYData(5).GS(0).Fut1 = 2
                ' Fut2 mirrors Fut1: the kept first value is 2, and the later ones are -0.25 down
                ' to -2.
                If KeepOverlapped = 1 Then
                    PlotIn.XYData(1).GS(0).Fut2 = 2
                Else
                    PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                End If
                PlotIn.XYData(2).GS(0).Fut2 = -0.25
                PlotIn.XYData(3).GS(0).Fut2 = -1.3
                PlotIn.XYData(4).GS(0).Fut2 = -1.7
                PlotIn.XYData(5).GS(0).Fut2 = -2
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 0
                PlotIn.XYData(5).GS(0).ZType = 0
            ' Hypothesis 2 matches design 8 exactly. Hypothesis 1 negates both futility series and
            ' swaps LineUpDown(4) and (5), again leaving the -1.7E+308 first-look value unnegated.
            Case 9
                Select Case Hypothesis
                    Case 1
                        PlotIn.SPL.GSParms.LineUpDown(4) = 1
                        PlotIn.SPL.GSParms.LineUpDown(5) = 0
                        PlotIn.XYData(1).Y = -1.5
                        PlotIn.XYData(2).Y = -1.9
                        PlotIn.XYData(3).Y = -2
                        PlotIn.XYData(4).Y = -3
                        PlotIn.XYData(5).Y = -1.7E+308
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut1 = 2
                        Else
                            PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut1 = -0.25
                        PlotIn.XYData(3).GS(0).Fut1 = -1.3
                        PlotIn.XYData(4).GS(0).Fut1 = -1.7
                        PlotIn.XYData(5).GS(0).Fut1 = -2
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut2 = -2
                        Else
                            PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut2 = 0.25
                        PlotIn.XYData(3).GS(0).Fut2 = 1.3
                        PlotIn.XYData(4).GS(0).Fut2 = 1.7
                        PlotIn.XYData(5).GS(0).Fut2 = 2
                    Case 2
                        PlotIn.SPL.GSParms.LineUpDown(4) = 0
                        PlotIn.SPL.GSParms.LineUpDown(5) = 1
                        PlotIn.XYData(1).Y = 1.5
                        PlotIn.XYData(2).Y = 1.9
                        PlotIn.XYData(3).Y = 2
                        PlotIn.XYData(4).Y = 3
                        PlotIn.XYData(5).Y = -1.7E+308
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut1 = -2
                        Else
                            PlotIn.XYData(1).GS(0).Fut1 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut1 = 0.25
                        PlotIn.XYData(3).GS(0).Fut1 = 1.3
                        PlotIn.XYData(4).GS(0).Fut1 = 1.7
                        PlotIn.XYData(5).GS(0).Fut1 = 2
                        If KeepOverlapped = 1 Then
                            PlotIn.XYData(1).GS(0).Fut2 = 2
                        Else
                            PlotIn.XYData(1).GS(0).Fut2 = -1.7E+308
                        End If
                        PlotIn.XYData(2).GS(0).Fut2 = -0.25
                        PlotIn.XYData(3).GS(0).Fut2 = -1.3
                        PlotIn.XYData(4).GS(0).Fut2 = -1.7
                        PlotIn.XYData(5).GS(0).Fut2 = -2
                End Select
                PlotIn.XYData(1).GS(0).ZType = 0
                PlotIn.XYData(2).GS(0).ZType = 0
                PlotIn.XYData(3).GS(0).ZType = 0
                PlotIn.XYData(4).GS(0).ZType = 0
                PlotIn.XYData(5).GS(0).ZType = 0
        End Select
    End Sub

    ''' <summary>
    ''' Writes LineUpDown slots in SPL.GSParms for a design and hypothesis. Slot 2 is set for
    ''' designs 1 to 6, slot 3 for designs 2, 3, 5 and 6, slot 4 for designs 4 to 9, and slot 5 for
    ''' designs 5, 6, 8 and 9. Design and Hypothesis are only read. Slots not written keep whatever
    ''' the caller left there; PopulatePlotInput clears them to 0 first.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef Design As Integer, ByRef Hypothesis As Integer, ByRef SPL As SpInParmsType)
        Select Case Design
            Case 1
                ' In each design that splits on Hypothesis, Hypothesis 1 gets the opposite 0/1
                ' value of Hypothesis 2 in every slot. A hypothesis other than 1 or 2 writes
                ' nothing.
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(2) = 0
                    Case 2
                        SPL.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                SPL.GSParms.LineUpDown(2) = 1
                SPL.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(2) = 0
                        SPL.GSParms.LineUpDown(3) = 1
                    Case 2
                        SPL.GSParms.LineUpDown(2) = 1
                        SPL.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(2) = 0
                        SPL.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPL.GSParms.LineUpDown(2) = 1
                        SPL.GSParms.LineUpDown(4) = 0
                End Select
            ' Designs 5 and 8 ignore Hypothesis. Their patterns equal what Hypothesis 2 gives in
            ' designs 6 and 9.
            Case 5
                SPL.GSParms.LineUpDown(2) = 1
                SPL.GSParms.LineUpDown(4) = 0
                SPL.GSParms.LineUpDown(3) = 0
                SPL.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(2) = 0
                        SPL.GSParms.LineUpDown(4) = 1
                        SPL.GSParms.LineUpDown(3) = 1
                        SPL.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPL.GSParms.LineUpDown(2) = 1
                        SPL.GSParms.LineUpDown(4) = 0
                        SPL.GSParms.LineUpDown(3) = 0
                        SPL.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPL.GSParms.LineUpDown(4) = 0
                End Select
            Case 8
                SPL.GSParms.LineUpDown(4) = 0
                SPL.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case Hypothesis
                    Case 1
                        SPL.GSParms.LineUpDown(4) = 1
                        SPL.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPL.GSParms.LineUpDown(4) = 0
                        SPL.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Formatting and layout state for one group sequential plot. It holds axes, borders, grid
    ''' lines, the legend, fills, the line, symbol and text styles for the Z, Eff1, Eff2, Fut1 and
    ''' Fut2 series, and a copy of the SPL_GSType it was built from. InitializeDefaults fills it,
    ''' SerializeToString and LoadFromString save and restore most of it as one string, and Clone
    ''' copies it. PlotSubType, GSParms, ExtraLines, CurveFitFlag, MFName, BoundSpacing and
    ''' GroupCount are among the fields not written to the string.
    ''' </summary>
    <Serializable()>
    Public Structure GSPlotType : Implements ICloneable
        ''' <summary>
        ''' Written first by SerializeToString and read back by LoadFromString. InitializeDefaults
        ''' does not set it.
        ''' </summary>
        Dim Version As Integer

        ''' <summary>
        ''' Indexed 0 to 3 throughout. The string stores the axes in the order 2, 3, 0, 1.
        ''' InitializeDefaults activates axes 0 and 3.
        ''' </summary>
        Dim Axis() As AxisParmsType

        Dim BorderBoxHort As BorderBoxPlotType
        Dim BorderBoxVert As BorderBoxPlotType
        Dim BorderDotHort As BorderDotPlotType
        Dim BorderDotVert As BorderDotPlotType
        Dim BorderDTraceHort As BorderDTraceType
        Dim BorderDTraceVert As BorderDTraceType
        Dim BorderHistoHort As BorderHistoType
        Dim BorderHistoVert As BorderHistoType
        ''' <summary>
        ''' Four entries each, 0 to 3. The defaults are 0, 1, 2, 3, and exactly four values are
        ''' always written and read.
        ''' </summary>
        Dim BorderOrderHort() As Integer
        Dim BorderOrderVert() As Integer
        Dim ExtentLimits As DataLimitsType
        Dim ExtraSymbols As SymbolGroupsStructure

        Dim ExtraLines() As ExtraLineStructure 'Lines placed on the plot by the user
        Dim ExtraLineAddEnds() As LineAddEndsType
        Dim GridLine1() As Line1Type
        Dim GridLine2() As Line1Type
        ''' <summary>
        ''' A clone of the SPL_GSType passed to InitializeDefaults. Its GSDesign decides the
        ''' FillShow slots and which legend text labels are shown.
        ''' </summary>
        Dim GSParms As SPL_GSType
        Dim Line() As ActiveLineStructure
        Dim Labs As TitlesStructure 'Title info for the graph
        Dim Legend As LegendType
        Dim NumBndOrder As Integer 'Number of Bnd Order variables
        ''' <summary>
        ''' NumBndOrder+1 entries, 0 to NumBndOrder. The default order 0, 1, 6, 7, 2, 4, 3, 5 uses
        ''' the same slot numbers as Symbols.Group and Legend.TextLabels.
        ''' </summary>
        Dim BndOrder() As Integer
        'Line styles for individual plots
        Dim LineZ As LineType
        ''' <summary>
        ''' Style for the Eff1 series. Its Option1 ends at 0 after InitializeDefaults, although its
        ''' own block sets 1.
        ''' </summary>
        Dim LineEff1 As LineType
        Dim LineEff2 As LineType
        Dim LineFut1 As LineType
        Dim LineFut2 As LineType
        ''' <summary>
        ''' Second set of styles, one per series. All start inactive and black; only VLineEff2
        ''' starts with Option1 0.
        ''' </summary>
        Dim VLineZ As LineType
        Dim VLineEff1 As LineType
        Dim VLineEff2 As LineType
        Dim VLineFut1 As LineType
        Dim VLineFut2 As LineType
        Dim Meta As MetaType
        Dim MetafileImage As System.Drawing.Imaging.Metafile
        Dim MFName As String
        Dim NumExtraLines As Integer 'Number of extra lines placed on the plot
        Dim NoInt As Integer 'No Intercept
        Dim NumItems As Integer 'Number of Information Items
        Dim NumLines As Integer 'Number of lines
        ''' <summary>
        ''' Upper bound of PaintListBoxOrder, so the array holds NumPaintListBoxOrder+1 entries. The
        ''' default is 35.
        ''' </summary>
        Dim NumPaintListBoxOrder As Integer
        Dim NumSyms As Integer 'Number of Ids, Symbol vars
        Dim NumSymRefs As Integer 'number of symbol reference lines
        Dim PaintListBoxOrder() As Integer
        Dim PlotData As PlotDataType 'Physical Dimensions of the Plot
        Dim ShowSym() As Integer 'Show the specific series of symbols
        ''' <summary>
        ''' Allocated 0 to 8, but only slots 1 to 5 are set, saved and loaded.
        ''' </summary>
        Dim VLineExtent() As Integer

        Dim ShowCrossedSyms As Integer 'ShowCrossedSyms flag- 1 to display

        ''' <summary>
        ''' The four fill arrays run 0 to 9 and are used at slots 1 to 9. Slot 0 is never set,
        ''' written or read.
        ''' </summary>
        Dim FillShow() As Integer
        Dim FillDirection() As Integer
        Dim FillFmt() As FillStructure
        Dim FillTrans() As Integer

        'Symbols for the endpoints
        Dim SymZ As SymbolStructure
        Dim SymZeff As SymbolStructure
        Dim SymZfut As SymbolStructure
        Dim SymEff1 As SymbolStructure
        Dim SymEff2 As SymbolStructure
        Dim SymFut1 As SymbolStructure
        Dim SymFut2 As SymbolStructure
        'Text for current and next trial values
        Dim TextZ As TextLineStructure
        Dim TextEff1 As TextLineStructure
        Dim TextEff2 As TextLineStructure
        Dim TextFut1 As TextLineStructure
        Dim TextFut2 As TextLineStructure
        ''' <summary>
        ''' Each series text travels with a position and a decimal count. The string stores style,
        ''' position, then decimals for Z, Eff1, Eff2, Fut1 and Fut2 in that order.
        ''' </summary>
        Dim TextPositionZ As Integer
        Dim TextPositionEff1 As Integer
        Dim TextPositionEff2 As Integer
        Dim TextPositionFut1 As Integer
        Dim TextPositionFut2 As Integer
        Dim TextDecimalsZ As Integer
        Dim TextDecimalsEff1 As Integer
        Dim TextDecimalsEff2 As Integer
        Dim TextDecimalsFut1 As Integer
        Dim TextDecimalsFut2 As Integer

        Dim Symbols As SymbolGroupsStructure

        ' Numeric Label of the point: variables
        Dim NLabel As TextLineStructure
        Dim NLabelPosition As Integer

        ''' <summary>
        ''' Integer fields that InitializeDefaults assigns False, which converts to 0.
        ''' </summary>
        Dim DataLabelOverrideColor As Integer
        Dim DataLabelOverrideSize As Integer

        'Regression Variables
        Dim CurveFitFlag As Integer
        ''' <summary>
        ''' Saved and loaded as Doubles. InitializeDefaults does not set them, so a fresh plot keeps
        ''' 0 until a string is loaded.
        ''' </summary>
        Dim Xfactor As Double
        Dim Yfactor As Double
        'ScatterMatrix Group
        Dim Alpha_In As Double
        Dim AlphaFlag As Integer
        Dim NoInt_In As Integer
        Dim NoIntFlag As Integer

        ''' <summary>
        ''' Set from the PlotType argument of InitializeDefaults and reused by the LoadFromString
        ''' fallback. The ranges 28 to 54 and 55 to 63 change label text and the Axis(3) MinHold.
        ''' </summary>
        Dim PlotSubType As _PlotSubType

        ''' <summary>
        ''' Neither this nor GroupCount is set, saved or loaded here; Clone is the only code that
        ''' copies them.
        ''' </summary>
        Dim BoundSpacing As Integer
        Dim GroupCount() As Integer

        ''' <summary>
        ''' Resets the plot to its default look for PlotType and the given boundary settings. Nested
        ''' arrays are allocated first. SPL is then cloned into GSParms before any step that
        ''' branches on GSParms.GSDesign, so the fills and legend visibility follow the design. Text
        ''' read from the string table switches sets on the same PlotType 28 to 54 split that
        ''' PopulatePlotInput uses.
        ''' </summary>
        Friend Sub InitializeDefaults(ByVal PlotType As Integer, ByVal SPL As SPL_GSType)
            Me.PlotSubType = PlotType
            ' Set only here. SerializeToString does not write it, so LoadFromString leaves it at
            ' whatever it held.
            Me.CurveFitFlag = 3

            ' Every later step indexes Axis(0) to Axis(3), so it relies on this call having filled
            ' Axis.
            PlotRenderer3.ResetAxisParams(3, Me.Axis)

            ' Indices 0 and 1 in each grid-line array. Only GridLine1(1) ends up active.
            ReDim GridLine1(1)
            ReDim GridLine2(1)

            ' These allocation calls run before any of their members are written. LoadFromString
            ' repeats them in the same order before parsing.
            Me.Legend.InitializeMargins()
            Me.Labs.Initialize()
            Me.PlotData.AllocateArrays()
            Me.Meta.AllocateArrays()

            ' Default extent: one group of 110 points over X 0 to 100 and Y -100 to 100, with
            ' XIntsOnly and YIntsOnly off.
            Me.ExtentLimits.Version = 0
            Me.ExtentLimits.NumGroups = 1
            Me.ExtentLimits.NumPointsPerGroup = 110
            Me.ExtentLimits.XMin = 0
            Me.ExtentLimits.XMax = 100
            Me.ExtentLimits.XIntsOnly = 0
            Me.ExtentLimits.YMin = -100
            Me.ExtentLimits.YMax = 100
            Me.ExtentLimits.YIntsOnly = 0
            ' c stays 0 and is passed to both symbol-group Reset calls.
            Dim c As Integer = 0
            Dim I As Integer

            ' Identity paint order 0 to 35, giving 36 entries.
            Me.NumPaintListBoxOrder = 35
            ReDim Me.PaintListBoxOrder(Me.NumPaintListBoxOrder)
            For I = 0 To Me.NumPaintListBoxOrder
                Me.PaintListBoxOrder(I) = I
            Next

            ' Room for 1001 extra lines and their end styles, 0 to 1000, whatever NumExtraLines
            ' holds. Clone copies all of them.
            ReDim Me.ExtraLines(1000)
            ReDim Me.ExtraLineAddEnds(1000)

            ' A 500 by 500 data area with white background and interior fills. The background
            ' frame is configured but not shown, because ShowBackgroundFrame is 0.
            Me.PlotData.DataWidth = 500
            Me.PlotData.DataHeight = 500
            Me.PlotData.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
            Me.PlotData.BackgroundFrameAddEnds.SetActive(0)
            Me.PlotData.BackgroundFill.Reset(Color.White)
            Me.PlotData.InteriorFill.Reset(Color.White)
            Me.PlotData.BackgroundTransparency = 0
            Me.PlotData.InteriorTransparency = 0
            Me.PlotData.ShowBackgroundFill = 1
            Me.PlotData.ShowBackgroundFrame = 0
            Me.PlotData.ShowInteriorFill = 1

            ' Group symbols are reset here and are later overwritten in slots 1 to 7 by the seven
            ' series symbols. Crossed symbols are turned on.
            Me.Symbols.Reset(1, _ObjectNumType.Group, c, 0, Color.White, 100, 1, 140, 80)
            Me.ShowCrossedSyms = 1

            ' Set Fill Direction, Fill Color, Fill Transparency
            ReDim FillDirection(9)
            ' All nine fill directions start at 0.
            FillDirection(1) = 0
            FillDirection(2) = 0
            FillDirection(3) = 0
            FillDirection(4) = 0
            FillDirection(5) = 0
            FillDirection(6) = 0
            FillDirection(7) = 0
            FillDirection(8) = 0
            FillDirection(9) = 0
            ' Default fill colours for slots 1 to 9. The FillTrans values set further down are 0
            ' for slot 1, 50 for slots 4 and 5, and 75 for the rest.
            ReDim FillFmt(9)

            FillFmt(1).Reset(Color.LightYellow)
            FillFmt(2).Reset(Color.Blue)
            FillFmt(3).Reset(Color.Purple)
            FillFmt(4).Reset(Color.Lavender)
            FillFmt(5).Reset(Color.Pink)
            FillFmt(6).Reset(Color.LightSeaGreen)
            FillFmt(7).Reset(Color.Cyan)
            FillFmt(8).Reset(Color.Gold)
            FillFmt(9).Reset(Color.Orange)
            ' Must run before the FillShow Select and the legend loop, because both branch on
            ' GSParms.GSDesign.
            Me.GSParms = SPL.Clone
            ' FillShow by design: design 1 shows slot 2; designs 2 and 3 show 2 and 3; design 4
            ' shows 2 and 4; designs 5 and 6 show 2, 3 and 9; design 7 shows 4; designs 8 and 9
            ' show only 9. Slot 1 is always 0, and a design outside 1 to 9 leaves every slot 0.
            ReDim Me.FillShow(9)
            Me.FillShow(1) = 0

            Select Case Me.GSParms.GSDesign
                Case 1
                    Me.FillShow(2) = 1
                    Me.FillShow(3) = 0
                    Me.FillShow(4) = 0
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 0
                Case 2, 3
                    Me.FillShow(2) = 1
                    Me.FillShow(3) = 1
                    Me.FillShow(4) = 0
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 0
                Case 4
                    Me.FillShow(2) = 1
                    Me.FillShow(3) = 0
                    Me.FillShow(4) = 1
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 0
                Case 5, 6
                    Me.FillShow(2) = 1
                    Me.FillShow(3) = 1
                    Me.FillShow(4) = 0
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 1
                Case 7
                    Me.FillShow(2) = 0
                    Me.FillShow(3) = 0
                    Me.FillShow(4) = 1
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 0
                Case 8, 9
                    Me.FillShow(2) = 0
                    Me.FillShow(3) = 0
                    Me.FillShow(4) = 0
                    Me.FillShow(5) = 0
                    Me.FillShow(6) = 0
                    Me.FillShow(7) = 0
                    Me.FillShow(8) = 0
                    Me.FillShow(9) = 1
            End Select

            ReDim Me.FillTrans(9)
            Me.FillTrans(1) = 0
            Me.FillTrans(2) = 75
            Me.FillTrans(3) = 75
            Me.FillTrans(4) = 50
            Me.FillTrans(5) = 50
            Me.FillTrans(6) = 75
            Me.FillTrans(7) = 75
            Me.FillTrans(8) = 75
            Me.FillTrans(9) = 75
            ' Set the Symbols
            AxisHelper.ConfigureSymbol(Me.SymZ, -3, Color.Green)
            AxisHelper.ConfigureSymbol(Me.SymZeff, -3, Color.Red)
            AxisHelper.ConfigureSymbol(Me.SymZfut, -3, Color.Salmon)
            AxisHelper.ConfigureSymbol(Me.SymEff1, -4, Color.Blue)
            AxisHelper.ConfigureSymbol(Me.SymEff2, -4, Color.Purple)
            AxisHelper.ConfigureSymbol(Me.SymFut1, -4, Color.LightBlue)
            AxisHelper.ConfigureSymbol(Me.SymFut2, -4, Color.Violet)

            ' Slot mapping: group 1 is SymZ, 6 is SymZeff, 7 is SymZfut, 2 and 3 are Eff1 and
            ' Eff2, and 4 and 5 are Fut1 and Fut2. BndOrder and the legend text labels use the
            ' same numbering.
            Me.Symbols.Group(1) = Me.SymZ.Clone
            Me.Symbols.Group(6) = Me.SymZeff.Clone
            Me.Symbols.Group(7) = Me.SymZfut.Clone
            Me.Symbols.Group(2) = Me.SymEff1.Clone
            Me.Symbols.Group(3) = Me.SymEff2.Clone
            Me.Symbols.Group(4) = Me.SymFut1.Clone
            Me.Symbols.Group(5) = Me.SymFut2.Clone

            ' Allocated 0 to 8. Slots 1 to 7, one per symbol group, are set to 1 and are the only
            ' ones saved and loaded.
            ReDim ShowSym(8)
            ShowSym(1) = &H1
            ShowSym(2) = &H1
            ShowSym(3) = &H1
            ShowSym(4) = &H1
            ShowSym(5) = &H1
            ShowSym(6) = &H1
            ShowSym(7) = &H1

            ' Set the Text
            Me.TextZ.Active = False
            ' All five series texts start inactive and empty, at position 4 with 2 decimals and
            ' layout preset 14. NLabel gets the same defaults further down.
            Me.TextEff1.Active = False
            Me.TextEff2.Active = False
            Me.TextFut1.Active = False
            Me.TextFut2.Active = False

            Me.TextZ.InitPlainText8(0, "")
            Me.TextEff1.InitPlainText8(0, "")
            Me.TextEff2.InitPlainText8(0, "")
            Me.TextFut1.InitPlainText8(0, "")
            Me.TextFut2.InitPlainText8(0, "")

            Me.TextPositionZ = 4
            Me.TextPositionEff1 = 4
            Me.TextPositionEff2 = 4
            Me.TextPositionFut1 = 4
            Me.TextPositionFut2 = 4
            Me.TextDecimalsZ = 2
            Me.TextDecimalsEff1 = 2
            Me.TextDecimalsEff2 = 2
            Me.TextDecimalsFut1 = 2
            Me.TextDecimalsFut2 = 2

            Me.TextZ.ApplyLayoutPreset(14)
            Me.TextEff1.ApplyLayoutPreset(14)
            Me.TextEff2.ApplyLayoutPreset(14)
            Me.TextFut1.ApplyLayoutPreset(14)
            Me.TextFut2.ApplyLayoutPreset(14)

            ' Slots 1 to 5 start at 0; these are the only slots saved and loaded.
            ReDim Me.VLineExtent(8)
            Me.VLineExtent(1) = 0
            Me.VLineExtent(2) = 0
            Me.VLineExtent(3) = 0
            Me.VLineExtent(4) = 0
            Me.VLineExtent(5) = 0

            ' Extra Symbols
            Me.ExtraSymbols.Reset(1, _ObjectNumType.One, c, 1, Color.Red, 100, 1, 140, 80)
            ' Must be set before the legend's GroupOrder and GroupLabels, which are sized from it.
            Me.NumSyms = 10

            Me.Symbols.ShowSymbols = 1 ' Show the group symbols
            Me.NLabel.Active = False
            Me.NLabelPosition = 4
            Me.NLabel.InitPlainText8(0, "")
            ' Plot margins by index: slots 0, 2 and 3 get 12, and slot 1 gets 30.
            Me.PlotData.Margin(2) = 12
            Me.PlotData.Margin(3) = 12
            Me.PlotData.Margin(0) = 12
            Me.PlotData.Margin(1) = 30
            Me.NLabel.ApplyLayoutPreset(14)
            Me.DataLabelOverrideColor = False
            Me.DataLabelOverrideSize = False
            'Add Heading
            Me.Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
            Me.Labs.Title1(2).ApplyLayoutPreset(2)
            Me.Labs.Title2(2).InitNormalText11(1, StringTable.ReadString(230843))
            Me.Labs.Title2(2).ApplyLayoutPreset(2)
            Me.Labs.Title2(2).Font.Size = 9

            LabelSetup.ApplyDefaultTitles(Me.Labs)

            'Add Legend to the Plot
            Me.Legend.Active = 1
            ' EntryOrder gets NumEntryOrder+1 entries, 0 to 3, in identity order.
            Me.Legend.ActiveOnlyIfMultiGroups = 1
            Me.Legend.NumColumns = 0
            Me.Legend.EntryDirection = 0
            Me.Legend.NumEntryOrder = 3
            ReDim Me.Legend.EntryOrder(Me.Legend.NumEntryOrder)
            Dim J As Integer
            For J = 0 To Me.Legend.NumEntryOrder
                Me.Legend.EntryOrder(J) = J
            Next

            ' The fill and frame are configured, but ShowFill and ShowFrame are 0 further down, so
            ' neither is drawn by default.
            Me.Legend.Fill.Reset(Color.White)
            Me.Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Me.Legend.FrameAddEnds.SetActive(0)
            Me.Legend.Label.InitNormalText10(1, "")
            Me.Legend.Label.ApplyLayoutPreset(5)
            Me.Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Me.Legend.Label2.ApplyLayoutPreset(5)
            Me.Legend.ShiftH = 0
            Me.Legend.ShiftV = 0
            Me.Legend.Width = 200
            Me.Legend.Height = 200
            Me.Legend.Inside = 0
            Me.Legend.ShowFill = 0
            Me.Legend.ShowFrame = 0
            Me.Legend.ShowGroups = 1
            Me.Legend.MarginInsideBetweenColumns = 10
            Me.Legend.MarginInsideBetweenSymText = 7
            Me.Legend.MarginInside(3) = 10
            Me.Legend.MarginInside(0) = 10
            Me.Legend.MarginInside(1) = 10
            Me.Legend.MarginInside(2) = 10
            Me.Legend.Margin(3) = 20
            Me.Legend.Margin(0) = 20
            Me.Legend.Margin(1) = 20
            Me.Legend.Margin(2) = 20
            Me.Legend.SpacingAfter = 0
            Me.Legend.SpacingBefore = 5
            Me.Legend.Order = 0
            Me.Legend.Position = 10 ' 10 is the same as Automatic
            Me.Legend.Inside = 0
            Me.Legend.Transparency = 0
            Me.Legend.GLabColorSource = 0
            ' GroupOrder is sized from NumSyms and filled 1 to 10 in order, so slot 0 stays 0.
            ' GroupLabels gets NumSyms+1 entries, and each one is configured, slot 0 included.
            ReDim Me.Legend.GroupOrder(Me.NumSyms)
            Dim IG As Integer

            For IG = 1 To Me.NumSyms
                Me.Legend.GroupOrder(IG) = IG
            Next
            Me.Legend.NumGLab = Me.NumSyms

            ReDim Me.Legend.GroupLabels(Me.Legend.NumGLab)
            Dim IGIt As Integer
            For IGIt = 0 To Me.Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, IGIt, Me.Legend.GroupLabels(IGIt))
            Next
            Me.Legend.GLabUseActualSymSize = 1
            Me.Legend.VertSpacingType = 1
            Me.Legend.GLabSymDisplayType = 0
            ' The boundary order lists slots 0, 1, 6, 7, 2, 4, 3, 5. That is slot 0, then the
            ' three slots Symbols.Group takes from SymZ, SymZeff and SymZfut, then Eff1, Fut1,
            ' Eff2 and Fut2.
            Me.NumBndOrder = 7

            ReDim Me.BndOrder(7)
            Me.BndOrder(0) = 0
            Me.BndOrder(1) = 1
            Me.BndOrder(2) = 6
            Me.BndOrder(3) = 7
            Me.BndOrder(4) = 2
            Me.BndOrder(5) = 4
            Me.BndOrder(6) = 3
            Me.BndOrder(7) = 5
            Me.Legend.TLabColorSource = 0
            Me.Legend.TLabWidthSource = 0
            ' Eight text labels, 0 to 7. Slot 0 is configured but gets no title or Show value.
            ' Slots 1 to 7 follow the OrigLabel numbering that PopulatePlotInput uses.
            Me.Legend.NumTLab = 7
            ReDim Me.Legend.TextLabels(Me.Legend.NumTLab)
            Dim j2 As Integer
            For j2 = 0 To Me.Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, j2, Me.Legend.TextLabels(j2))
                ' Titles by slot: 1, 6 and 7 share one string, 2 and 3 another, and 4 and 5 a
                ' third. Only the title for 1, 6 and 7 changes in the PlotType 28 to 54 range.
                If PlotType < 28 Or PlotType > 54 Then
                    Select Case j2
                        Case 0
                        Case 1, 6, 7
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568159)
                        Case 2, 3
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568186)
                        Case 4, 5
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568217)
                    End Select
                Else
                    Select Case j2
                        Case 0
                        Case 1, 6, 7
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568248)
                        Case 2, 3
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568186)
                        Case 4, 5
                            Me.Legend.TextLabels(j2).Title.Text = StringTable.ReadString(568217)
                    End Select
                End If
                ' Show by design for slots 1 to 7. Slot 1 is always shown. Design 1 adds 6 and 2;
                ' designs 2 and 3 add 6, 2 and 3; design 4 adds 6, 7, 2 and 4; designs 5 and 6
                ' show every slot; design 7 adds 7 and 4; designs 8 and 9 add 7, 4 and 5. A design
                ' outside 1 to 9 sets no Show value.
                With Me.Legend.TextLabels(j2)
                    Select Case Me.GSParms.GSDesign
                        Case 1
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 0
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 0
                                Case 4
                                    .Show = 0
                                Case 5
                                    .Show = 0
                            End Select
                        Case 2
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 0
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 1
                                Case 4
                                    .Show = 0
                                Case 5
                                    .Show = 0
                            End Select
                        Case 3
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 0
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 1
                                Case 4
                                    .Show = 0
                                Case 5
                                    .Show = 0
                            End Select
                        Case 4
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 0
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 0
                            End Select
                        Case 5
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 1
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 1
                            End Select
                        Case 6
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 1
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 1
                                Case 3
                                    .Show = 1
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 1
                            End Select
                        Case 7
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 0
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 0
                                Case 3
                                    .Show = 0
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 0
                            End Select
                        Case 8
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 0
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 0
                                Case 3
                                    .Show = 0
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 1
                            End Select
                        Case 9
                            Select Case j2
                                Case 0
                                Case 1
                                    .Show = 1
                                Case 6
                                    .Show = 0
                                Case 7
                                    .Show = 1
                                Case 2
                                    .Show = 0
                                Case 3
                                    .Show = 0
                                Case 4
                                    .Show = 1
                                Case 5
                                    .Show = 1
                            End Select
                    End Select
                    ' Slots 1, 6 and 7 use ShowSymbols 2. Every other slot, slot 0 included, uses
                    ' 1, and all of them get SymbolSize 100.
                    .ShowByGroups = 1
                    Select Case j2
                        Case 1, 6, 7
                            .ShowSymbols = 2
                        Case Else
                            .ShowSymbols = 1
                    End Select
                    .SymbolSize = 100
                End With
            Next

            Me.Legend.VLabColorSource = 0
            Me.Legend.VLabWidthSource = 0
            ' One value-label slot and one symbol-label slot, each sized 0 to 1 and configured
            ' through ConfigureLegendGroup with kinds 3 and 4.
            Me.Legend.NumVLab = 1
            ReDim Me.Legend.ValueLabels2(Me.Legend.NumVLab)
            Dim j3 As Integer
            For j3 = 0 To Me.Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, j3, Me.Legend.ValueLabels2(j3))
            Next
            Me.Legend.SLabColorSource = 0
            Me.Legend.SLabUseActualSymSize = 1
            Me.Legend.SLabDisplayAsSquares = 0
            Me.Legend.NumSLab = 1
            ReDim Me.Legend.SymbolLabels(Me.Legend.NumSLab)
            Dim j4 As Integer
            For j4 = 0 To Me.Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, j4, Me.Legend.SymbolLabels(j4))
            Next
            ' Legend text for slots 1 to 7 uses the same string ids, the same PlotType split and
            ' the same design overrides as OrigLabel in PopulatePlotInput. A change to one set
            ' must be repeated in the other.
            If PlotType < 28 Or PlotType > 54 Then
                Me.Legend.TextLabels(1).TxT.Text = StringTable.ReadString(190554)
                Me.Legend.TextLabels(2).TxT.Text = StringTable.ReadString(190569)
                Me.Legend.TextLabels(3).TxT.Text = StringTable.ReadString(190598)
                Me.Legend.TextLabels(4).TxT.Text = StringTable.ReadString(190627)
                Me.Legend.TextLabels(5).TxT.Text = StringTable.ReadString(190656)
                Me.Legend.TextLabels(6).TxT.Text = StringTable.ReadString(567965)
                Me.Legend.TextLabels(7).TxT.Text = StringTable.ReadString(568004)
            Else
                Me.Legend.TextLabels(1).TxT.Text = StringTable.ReadString(568043)
                Me.Legend.TextLabels(2).TxT.Text = StringTable.ReadString(190569)
                Me.Legend.TextLabels(3).TxT.Text = StringTable.ReadString(190598)
                Me.Legend.TextLabels(4).TxT.Text = StringTable.ReadString(190627)
                Me.Legend.TextLabels(5).TxT.Text = StringTable.ReadString(190656)
                Me.Legend.TextLabels(6).TxT.Text = StringTable.ReadString(568058)
                Me.Legend.TextLabels(7).TxT.Text = StringTable.ReadString(568097)
            End If

            If Me.GSParms.GSDesign = 1 Or Me.GSParms.GSDesign = 4 Then
                Me.Legend.TextLabels(2).TxT.Text = StringTable.ReadString(193801)
            End If
            If Me.GSParms.GSDesign = 7 Or Me.GSParms.GSDesign = 4 Then
                Me.Legend.TextLabels(4).TxT.Text = StringTable.ReadString(193836)
            End If

            ' One line, Line(1). Line(0) is allocated but not configured, and it is never saved.
            Me.NumLines = 1
            ReDim Me.Line(Me.NumLines)
            Dim IL As Integer
            For IL = 1 To Me.NumLines
                Me.Line(IL).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next

            ' Data bars are off on all four axes.
            Me.Axis(0).DataBar.Active = 0
            Me.Axis(1).DataBar.Active = 0
            Me.Axis(2).DataBar.Active = 0
            Me.Axis(3).DataBar.Active = 0

            ' GridLine1(1) is the only active grid line, with a purple line. Its text uses the
            ' same id that Axis(3).Ref.MinHold uses for PlotType 55 to 63.
            Me.GridLine1(1).Active = 1
            Me.GridLine1(1).Txt = StringTable.ReadString(5922)
            Me.GridLine1(1).Line.ConfigureDetailed(_ObjectNumType.One, _ObjectFormatSource.SingleBase, 0, 0, 0, 2, 1, Color.Purple)
            Me.GridLine1(1).LineAddEnds.SetActive(1)
            Me.GridLine2(1).Active = 0
            Me.GridLine2(1).Txt = ""
            Me.GridLine2(1).Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
            Me.GridLine2(1).LineAddEnds.SetActive(1)

            Me.GridLine1(0).Active = 0
            Me.GridLine1(0).Txt = ""
            Me.GridLine1(0).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
            Me.GridLine1(0).LineAddEnds.SetActive(1)
            Me.GridLine2(0).Active = 0
            Me.GridLine2(0).Txt = ""
            Me.GridLine2(0).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
            Me.GridLine2(0).LineAddEnds.SetActive(1)
            Me.NoInt = 0

            ' The Z line is off and the four boundary lines are on. All five get the same detailed
            ' settings apart from colour.
            Me.LineZ.Active = False
            Me.LineZ.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 2, Color.LimeGreen)
            Me.LineZ.LineAddEnds.SetActive(0)
            Me.LineZ.Option1 = 1

            Me.LineEff1.Active = 1
            Me.LineEff1.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 2, Color.Blue)
            Me.LineEff1.LineAddEnds.SetActive(0)
            Me.LineEff1.Option1 = 1

            Me.LineEff2.Active = 1
            Me.LineEff2.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 2, Color.MediumPurple)
            Me.LineEff2.LineAddEnds.SetActive(0)
            Me.LineEff2.Option1 = 1

            Me.LineFut1.Active = 1
            Me.LineFut1.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 2, Color.LightBlue)
            Me.LineFut1.LineAddEnds.SetActive(0)
            Me.LineFut1.Option1 = 1

            Me.LineFut2.Active = 1
            Me.LineFut2.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 2, Color.Violet)
            Me.LineFut2.LineAddEnds.SetActive(0)
            Me.LineFut2.Option1 = 1

            Me.VLineZ.Active = False
            Me.VLineZ.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            Me.VLineZ.LineAddEnds.SetActive(0)
            Me.VLineZ.Option1 = 1

            Me.VLineEff1.Active = False
            Me.VLineEff1.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            Me.VLineEff1.LineAddEnds.SetActive(0)
            Me.VLineEff1.Option1 = 1

            Me.VLineEff2.Active = False
            Me.VLineEff2.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            Me.VLineEff2.LineAddEnds.SetActive(0)
            Me.VLineEff2.Option1 = 0

            Me.VLineFut1.Active = False
            Me.VLineFut1.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            Me.VLineFut1.LineAddEnds.SetActive(0)
            Me.VLineFut1.Option1 = 1

            Me.VLineFut2.Active = False
            Me.VLineFut2.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            Me.VLineFut2.LineAddEnds.SetActive(0)
            Me.VLineFut2.Option1 = 1

            ' iExtend starts at 0, with iExtendActive 1, for all four sides 0 to 3.
            Me.Meta.iExtend(0) = 0
            Me.Meta.iExtend(1) = 0
            Me.Meta.iExtendActive(0) = 1
            Me.Meta.iExtendActive(1) = 1

            Me.Meta.iExtend(2) = 0
            Me.Meta.iExtend(3) = 0
            Me.Meta.iExtendActive(2) = 1
            Me.Meta.iExtendActive(3) = 1

            ' Axes 0 and 3 are active, with major ticks and a visible line; axes 1 and 2 are off.
            ' Axes 0 and 1 share one label string, and axes 2 and 3 share another.
            With Me.Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Me.Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Me.Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Me.Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            Me.Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Me.Axis(0).Label.ApplyLayoutPreset(6)
            Me.Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Me.Axis(1).Label.ApplyLayoutPreset(7)

            Me.Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Me.Axis(2).Label.ApplyLayoutPreset(9)
            Me.Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Me.Axis(3).Label.ApplyLayoutPreset(9)

            ' Reference settings for axis 0: major and minor counts of 5, a major unit of 10, no
            ' hold values and no reference lines. So RefValue and RefLab hold only index 0.
            With Me.Axis(0)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1
                .Ref.MajorList = ""
                .Ref.MinorType = 0
                .Ref.MinorCountIn = 5
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                .Ref.MinHold = ""
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(11)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(1) starts from a clone of Axis(0).Ref, then gets horizontal alignment 0 on both
            ' ends and is switched off along with its label.
            Me.Axis(1).Ref = Me.Axis(0).Ref.Clone
            Me.Axis(1).Ref.Label.HortAlign(0) = 0
            Me.Axis(1).Ref.Label.HortAlign(1) = 0

            Me.Axis(1).Ref.Active = 0
            Me.Axis(1).Ref.Label.Active = 0

            With Me.Axis(3)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1
                .Ref.MinorType = 0
                .Ref.MinorCountIn = 5
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                ' Only PlotType 55 to 63 passes both tests and gets a MinHold string; every other
                ' type leaves it empty.
                If PlotType > 54 And PlotType < 64 Then
                    .Ref.MinHold = StringTable.ReadString(5922)
                Else
                    .Ref.MinHold = ""
                End If
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(12)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(2) takes a clone of Axis(3).Ref, including any MinHold just set, and is then
            ' switched off along with its label.
            Me.Axis(2).Ref = Me.Axis(3).Ref.Clone

            Me.Axis(2).Ref.Active = 0
            Me.Axis(2).Ref.Label.Active = 0

            ' Grid preset 0 for axes 0 and 1, and preset 1 for axes 2 and 3.
            Me.Axis(0).GridMajor.ApplyPreset(0)
            Me.Axis(0).GridMinor.ApplyPreset(0)
            Me.Axis(1).GridMajor.ApplyPreset(0)
            Me.Axis(1).GridMinor.ApplyPreset(0)
            Me.Axis(2).GridMajor.ApplyPreset(1)
            Me.Axis(2).GridMinor.ApplyPreset(1)
            Me.Axis(3).GridMajor.ApplyPreset(1)
            Me.Axis(3).GridMinor.ApplyPreset(1)
            ' Each border element takes argument 1 for its horizontal variant and 0 for its
            ' vertical one.
            Me.BorderBoxHort.InitializeDefaults(1)
            Me.BorderBoxVert.InitializeDefaults(0)
            Me.BorderDotHort.ApplyDefaults(1)
            Me.BorderDotVert.ApplyDefaults(0)
            Me.BorderDTraceHort.SetDefaults(1)
            Me.BorderDTraceVert.SetDefaults(0)
            Me.BorderHistoHort.SetDefaults(1)
            Me.BorderHistoVert.SetDefaults(0)
            ' Identity order 0 to 3 in both directions. SerializeToString and LoadFromString
            ' handle exactly these four entries.
            ReDim Me.BorderOrderHort(3)
            For I = 0 To 3
                Me.BorderOrderHort(I) = I
            Next
            ReDim Me.BorderOrderVert(3)
            For I = 0 To 3
                Me.BorderOrderVert(I) = I
            Next
            ' Runs last, so LineEff1.Option1 ends at 0 even though its block above set 1.
            Me.LineEff1.Option1 = 0
        End Sub

        ''' <summary>
        ''' Restores the fields SerializeToString writes, from CurLine split on the same separator.
        ''' Each read advances Count first, so fields are taken strictly in the written order, and
        ''' the two methods must change together. NumLines, NumBndOrder and NumPaintListBoxOrder are
        ''' read before the arrays they size. Fields not in the string, such as PlotSubType, GSParms
        ''' and ExtraLines, keep their current values.
        ''' </summary>
        Friend Sub LoadFromString(ByVal CurLine As String, ByRef SPL As SPL_GSType)

            Dim Items() As String = {StringTable.ReadString(2962)}
            Dim Number1 As Integer
            Dim Count As Integer

            ' SplitByString gets the same localized separator that SerializeToString joins with,
            ' and its return value is the item count tested next.
            Number1 = SeriesModule.SplitByString(CurLine, GlobalSettings.LocalizedTextFortySix, Items)
            ' Ten or fewer items is far short of the saved field count. Defaults are rebuilt from
            ' the current PlotSubType and the SPL passed in, and nothing is parsed.
            If Number1 <= 10 Then
                InitializeDefaults(Me.PlotSubType, SPL)
                Exit Sub
            Else
                ' Count starts at 0 and is raised before every read, so the first field comes from
                ' Items(1) and Items(0) is never used.
                Count = 0

                Dim I As Integer

                ' Same allocation steps as InitializeDefaults, so the axes, grid lines, titles,
                ' plot data and meta exist before their parse calls.
                PlotRenderer3.ResetAxisParams(3, Me.Axis)

                ReDim GridLine1(1)
                ReDim GridLine2(1)
                Me.Legend.InitializeMargins()
                Me.Labs.Initialize()
                Me.PlotData.AllocateArrays()
                Me.Meta.AllocateArrays()

                ' Header counts. NumLines and NumPaintListBoxOrder, read here, later size Line and
                ' PaintListBoxOrder.
                Count += 1
                Me.Version = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NumItems = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NumLines = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NumSyms = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NumSymRefs = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.NoInt = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                ' Axes are read in the order 2, 3, 0, 1, matching SerializeToString.
                Me.Axis(2).LoadFromString(Items(Count))
                Count += 1
                Me.Axis(3).LoadFromString(Items(Count))
                Count += 1
                Me.Axis(0).LoadFromString(Items(Count))
                Count += 1
                Me.Axis(1).LoadFromString(Items(Count))
                Count += 1
                Me.NLabel.Parse(Items(Count))
                Count += 1
                Me.NLabelPosition = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(Items(Count)))

                Count += 1
                ' Border elements come as horizontal then vertical for box, dot, trace and
                ' histogram, each read by its own LoadFromString.
                Me.BorderBoxHort.LoadFromString(Items(Count))
                Count += 1
                Me.BorderBoxVert.LoadFromString(Items(Count))
                Count += 1
                Me.BorderDotHort.LoadFromString(Items(Count))
                Count += 1
                Me.BorderDotVert.LoadFromString(Items(Count))
                Count += 1
                Me.BorderDTraceHort.LoadFromString(Items(Count))
                Count += 1
                Me.BorderDTraceVert.LoadFromString(Items(Count))
                Count += 1
                Me.BorderHistoHort.LoadFromString(Items(Count))
                Count += 1
                Me.BorderHistoVert.LoadFromString(Items(Count))

                ' Exactly four values in each direction, for indices 0 to 3.
                ReDim Me.BorderOrderHort(3)
                For I = 0 To 3
                    Count += 1
                    Me.BorderOrderHort(I) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Next

                ReDim Me.BorderOrderVert(3)
                For I = 0 To 3
                    Count += 1
                    Me.BorderOrderVert(I) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Next

                ' Line is sized 0 to NumLines, but only slots 1 to NumLines are read, matching the
                ' writer's loop.
                ReDim Me.Line(Me.NumLines)
                For I = 1 To Me.NumLines
                    Count += 1
                    Me.Line(I).Load(Items(Count))
                Next
                Count += 1
                ' Grid lines are read in the order GridLine1(0), GridLine1(1), GridLine2(0),
                ' GridLine2(1).
                Me.GridLine1(0).Parse(Items(Count))
                Count += 1
                Me.GridLine1(1).Parse(Items(Count))

                Count += 1
                Me.GridLine2(0).Parse(Items(Count))
                Count += 1
                Me.GridLine2(1).Parse(Items(Count))

                Count += 1
                Me.Labs.ParseFourTitles(Items(Count))
                Count += 1
                ' The legend is written by ToFingerprint and read here by LoadLegend.
                Me.Legend.LoadLegend(3, Items(Count), 17)
                ' This increment positions Count on NumBndOrder. The loop then reads NumBndOrder+1
                ' values; the default 7 means eight values, indices 0 to 7.
                Count += 1

                Me.NumBndOrder = CInt(NumberParser2.ParseNumericText(Items(Count)))
                ReDim Me.BndOrder(Me.NumBndOrder)

                For I = 0 To Me.NumBndOrder
                    Count += 1
                    Me.BndOrder(I) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Next
                ' Meta follows the last BndOrder value.
                Count += 1

                Me.Meta.Deserialize(Items(Count))

                ' With the default NumPaintListBoxOrder of 35, this reads 36 values.
                ReDim Me.PaintListBoxOrder(Me.NumPaintListBoxOrder)
                For I = 0 To Me.NumPaintListBoxOrder
                    Count += 1
                    Me.PaintListBoxOrder(I) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Next
                Count += 1
                ' PlotData comes next, then the five series line styles and the five vertical line
                ' styles, each in Z, Eff1, Eff2, Fut1, Fut2 order.
                Me.PlotData.Parse(Items(Count))
                Count += 1
                Me.LineZ.Parse(Items(Count))
                Count += 1
                Me.LineEff1.Parse(Items(Count))
                Count += 1
                Me.LineEff2.Parse(Items(Count))
                Count += 1
                Me.LineFut1.Parse(Items(Count))
                Count += 1
                Me.LineFut2.Parse(Items(Count))
                Count += 1
                Me.VLineZ.Parse(Items(Count))
                Count += 1
                Me.VLineEff1.Parse(Items(Count))
                Count += 1
                Me.VLineEff2.Parse(Items(Count))
                Count += 1
                Me.VLineFut1.Parse(Items(Count))
                Count += 1
                Me.VLineFut2.Parse(Items(Count))
                Count += 1

                ' Group symbols, then extra symbols, Xfactor, Yfactor and the extent limits.
                Me.Symbols.Deserialize(Items(Count))
                Count += 1

                Me.ExtraSymbols.Deserialize(Items(Count))
                Count += 1
                Me.Xfactor = CDbl(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.Yfactor = CDbl(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ExtentLimits.ParseLimits(Items(Count))

                Count += 1
                ' The seven series symbols are read in the order Z, Zeff, Zfut, Eff1, Eff2, Fut1,
                ' Fut2.
                Me.SymZ.ParseSymbol(Items(Count))
                Count += 1
                Me.SymZeff.ParseSymbol(Items(Count))
                Count += 1
                Me.SymZfut.ParseSymbol(Items(Count))
                Count += 1
                Me.SymEff1.ParseSymbol(Items(Count))
                Count += 1
                Me.SymEff2.ParseSymbol(Items(Count))
                Count += 1
                Me.SymFut1.ParseSymbol(Items(Count))
                Count += 1
                Me.SymFut2.ParseSymbol(Items(Count))

                ' Seven ShowSym values for slots 1 to 7, followed by ShowCrossedSyms.
                ReDim Me.ShowSym(8)
                Count += 1
                Me.ShowSym(1) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(2) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(3) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(4) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(5) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(6) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowSym(7) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.ShowCrossedSyms = CInt(NumberParser2.ParseNumericText(Items(Count)))

                ' The four fill arrays are recreated 0 to 9 and filled at slots 1 to 9 in the
                ' order direction, format, show, transparency. Slot 0 keeps its default.
                ReDim Me.FillShow(9)
                ReDim Me.FillDirection(9)
                ReDim Me.FillFmt(9)
                ReDim Me.FillTrans(9)

                Count += 1
                Me.FillDirection(1) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(2) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(3) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(4) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(5) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(6) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(7) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(8) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillDirection(9) = CInt(NumberParser2.ParseNumericText(Items(Count)))

                Count += 1
                Me.FillFmt(1).Parse(Items(Count))
                Count += 1
                Me.FillFmt(2).Parse(Items(Count))
                Count += 1
                Me.FillFmt(3).Parse(Items(Count))
                Count += 1
                Me.FillFmt(4).Parse(Items(Count))
                Count += 1
                Me.FillFmt(5).Parse(Items(Count))
                Count += 1
                Me.FillFmt(6).Parse(Items(Count))
                Count += 1
                Me.FillFmt(7).Parse(Items(Count))
                Count += 1
                Me.FillFmt(8).Parse(Items(Count))
                Count += 1
                Me.FillFmt(9).Parse(Items(Count))

                Count += 1
                Me.FillShow(1) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(2) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(3) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(4) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(5) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(6) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(7) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(8) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillShow(9) = CInt(NumberParser2.ParseNumericText(Items(Count)))

                Count += 1
                Me.FillTrans(1) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(2) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(3) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(4) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(5) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(6) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(7) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(8) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.FillTrans(9) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                ' Five VLineExtent values, for slots 1 to 5.
                ReDim Me.VLineExtent(8)

                Count += 1
                Me.VLineExtent(1) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.VLineExtent(2) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.VLineExtent(3) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.VLineExtent(4) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.VLineExtent(5) = CInt(NumberParser2.ParseNumericText(Items(Count)))
                ' Each series text is followed by its position and decimals, for Z, Eff1, Eff2,
                ' Fut1 and Fut2 in turn.
                Count += 1
                Me.TextZ.Parse(Items(Count))
                Count += 1
                Me.TextPositionZ = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextDecimalsZ = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextEff1.Parse(Items(Count))
                Count += 1
                Me.TextPositionEff1 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextDecimalsEff1 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextEff2.Parse(Items(Count))
                Count += 1
                Me.TextPositionEff2 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextDecimalsEff2 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextFut1.Parse(Items(Count))
                Count += 1
                Me.TextPositionFut1 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextDecimalsFut1 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextFut2.Parse(Items(Count))
                Count += 1
                Me.TextPositionFut2 = CInt(NumberParser2.ParseNumericText(Items(Count)))
                Count += 1
                Me.TextDecimalsFut2 = CInt(NumberParser2.ParseNumericText(Items(Count)))

            End If
        End Sub

        ''' <summary>
        ''' Builds the saved form by joining each field's text with the localized separator,
        ''' starting with Version and with no leading separator. The order here is what
        ''' LoadFromString reads back. Counts for the variable-length parts (NumLines, NumBndOrder,
        ''' NumPaintListBoxOrder) appear before their values, so the reader can size arrays first.
        ''' The result is grown by repeated concatenation through the function-name variable.
        ''' </summary>
        Friend Function SerializeToString() As String

            Dim Sep As String
            Dim I As Integer

            Sep = GlobalSettings.LocalizedTextFortySix
            SerializeToString = Me.Version.ToString()

            SerializeToString = SerializeToString & Sep & Me.NumItems.ToString()

            SerializeToString = SerializeToString & Sep & Me.NumLines.ToString()
            SerializeToString = SerializeToString & Sep & Me.NumPaintListBoxOrder.ToString()
            SerializeToString = SerializeToString & Sep & Me.NumSyms.ToString()
            SerializeToString = SerializeToString & Sep & Me.NumSymRefs.ToString()
            SerializeToString = SerializeToString & Sep & Me.NoInt.ToString()
            ' Axes are written in the order 2, 3, 0, 1.
            SerializeToString = SerializeToString & Sep & Me.Axis(2).Serialize()
            SerializeToString = SerializeToString & Sep & Me.Axis(3).Serialize()
            SerializeToString = SerializeToString & Sep & Me.Axis(0).Serialize()
            SerializeToString = SerializeToString & Sep & Me.Axis(1).Serialize()
            SerializeToString = SerializeToString & Sep & Me.NLabel.Serialize()
            SerializeToString = SerializeToString & Sep & Me.NLabelPosition.ToString()
            SerializeToString = SerializeToString & Sep & Me.DataLabelOverrideColor.ToString()
            SerializeToString = SerializeToString & Sep & Me.DataLabelOverrideSize.ToString()

            ' Each border pair is written through its own serializer, and LoadFromString reads
            ' them back in this order.
            SerializeToString = SerializeToString & Sep & Me.BorderBoxHort.Serialize()
            SerializeToString = SerializeToString & Sep & Me.BorderBoxVert.Serialize()

            SerializeToString = SerializeToString & Sep & Me.BorderDotHort.ToSerializedString()
            SerializeToString = SerializeToString & Sep & Me.BorderDotVert.ToSerializedString()

            SerializeToString = SerializeToString & Sep & Me.BorderDTraceHort.ToDelimitedString()
            SerializeToString = SerializeToString & Sep & Me.BorderDTraceVert.ToDelimitedString()

            SerializeToString = SerializeToString & Sep & Me.BorderHistoHort.ToDelimitedString()
            SerializeToString = SerializeToString & Sep & Me.BorderHistoVert.ToDelimitedString()

            ' Fixed four-entry loops. BorderOrderHort and BorderOrderVert must already hold
            ' indices 0 to 3, as both InitializeDefaults and LoadFromString ensure.
            For I = 0 To 3
                SerializeToString = SerializeToString & Sep & Me.BorderOrderHort(I).ToString()
            Next
            For I = 0 To 3
                SerializeToString = SerializeToString & Sep & Me.BorderOrderVert(I).ToString()
            Next
            ' Writes Line(1) to Line(NumLines); Line(0) is never saved.
            For I = 1 To Me.NumLines
                SerializeToString = SerializeToString & Sep & Me.Line(I).Serialize()
            Next
            SerializeToString = SerializeToString & Sep & Me.GridLine1(0).Serialize()
            SerializeToString = SerializeToString & Sep & Me.GridLine1(1).Serialize()

            SerializeToString = SerializeToString & Sep & Me.GridLine2(0).Serialize()
            SerializeToString = SerializeToString & Sep & Me.GridLine2(1).Serialize()

            ' Titles, then the legend, then the BndOrder count and its values.
            SerializeToString = SerializeToString & Sep & Me.Labs.SerializeFourTitles()
            SerializeToString = SerializeToString & Sep & Me.Legend.ToFingerprint()
            ' The count goes out before its NumBndOrder+1 values, so the reader can size BndOrder
            ' first.
            SerializeToString = SerializeToString & Sep & Me.NumBndOrder.ToString()
            For I = 0 To Me.NumBndOrder
                SerializeToString = SerializeToString & Sep & Me.BndOrder(I).ToString()
            Next
            SerializeToString = SerializeToString & Sep & Me.Meta.Serialize()
            ' These values have no count in front of them. The reader relies on
            ' NumPaintListBoxOrder, the fourth field of the string.
            For I = 0 To Me.NumPaintListBoxOrder
                SerializeToString = SerializeToString & Sep & Me.PaintListBoxOrder(I).ToString()
            Next
            ' Plot data, then the five line styles and the five vertical line styles in series
            ' order.
            SerializeToString = SerializeToString & Sep & Me.PlotData.ToDelimitedString()
            SerializeToString = SerializeToString & Sep & Me.LineZ.Serialize()
            SerializeToString = SerializeToString & Sep & Me.LineEff1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.LineEff2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.LineFut1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.LineFut2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.VLineZ.Serialize()
            SerializeToString = SerializeToString & Sep & Me.VLineEff1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.VLineEff2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.VLineFut1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.VLineFut2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.Symbols.Serialize()
            SerializeToString = SerializeToString & Sep & Me.ExtraSymbols.Serialize()
            ' Written with Double.ToString and read back with CDbl after ParseNumericText.
            SerializeToString = SerializeToString & Sep & Me.Xfactor.ToString()
            SerializeToString = SerializeToString & Sep & Me.Yfactor.ToString()

            SerializeToString = SerializeToString & Sep & Me.ExtentLimits.Serialize()

            ' The seven series symbols, in the order LoadFromString expects.
            SerializeToString = SerializeToString & Sep & Me.SymZ.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymZeff.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymZfut.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymEff1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymEff2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymFut1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.SymFut2.Serialize()
            ' Only ShowSym slots 1 to 7, and slots 1 to 9 of each fill array, are written.
            SerializeToString = SerializeToString & Sep & Me.ShowSym(1).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(2).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(3).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(4).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(5).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(6).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowSym(7).ToString()
            SerializeToString = SerializeToString & Sep & Me.ShowCrossedSyms.ToString()

            SerializeToString = SerializeToString & Sep & Me.FillDirection(1).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(2).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(3).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(4).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(5).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(6).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(7).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(8).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillDirection(9).ToString()

            SerializeToString = SerializeToString & Sep & Me.FillFmt(1).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(2).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(3).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(4).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(5).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(6).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(7).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(8).Serialize()
            SerializeToString = SerializeToString & Sep & Me.FillFmt(9).Serialize()

            SerializeToString = SerializeToString & Sep & Me.FillShow(1).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(2).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(3).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(4).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(5).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(6).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(7).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(8).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillShow(9).ToString()

            SerializeToString = SerializeToString & Sep & Me.FillTrans(1).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(2).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(3).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(4).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(5).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(6).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(7).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(8).ToString()
            SerializeToString = SerializeToString & Sep & Me.FillTrans(9).ToString()

            ' Only VLineExtent slots 1 to 5 are written.
            SerializeToString = SerializeToString & Sep & Me.VLineExtent(1).ToString()
            SerializeToString = SerializeToString & Sep & Me.VLineExtent(2).ToString()
            SerializeToString = SerializeToString & Sep & Me.VLineExtent(3).ToString()
            SerializeToString = SerializeToString & Sep & Me.VLineExtent(4).ToString()
            SerializeToString = SerializeToString & Sep & Me.VLineExtent(5).ToString()

            ' Each series text is written with its position and decimals right after it.
            SerializeToString = SerializeToString & Sep & Me.TextZ.Serialize()
            SerializeToString = SerializeToString & Sep & Me.TextPositionZ.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextDecimalsZ.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextEff1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.TextPositionEff1.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextDecimalsEff1.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextEff2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.TextPositionEff2.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextDecimalsEff2.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextFut1.Serialize()
            SerializeToString = SerializeToString & Sep & Me.TextPositionFut1.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextDecimalsFut1.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextFut2.Serialize()
            SerializeToString = SerializeToString & Sep & Me.TextPositionFut2.ToString()
            SerializeToString = SerializeToString & Sep & Me.TextDecimalsFut2.ToString()
        End Function

#Region "Clone"
        ''' <summary>
        ''' Builds a new GSPlotType and copies each field. Structure members go through their own
        ''' Clone, arrays of structures are copied element by element, and Integer arrays use
        ''' Array.Clone. Any array that is Nothing stays Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GSPlotType

            TmpS.Version = Me.Version
            Dim i As Integer
            ' Copies the whole allocated range, 0 to the upper bound, not just the slots in use.
            If Me.Axis IsNot Nothing Then
                Dim C1 As Integer = Me.Axis.GetUpperBound(0)
                ReDim TmpS.Axis(C1)
                For i = 0 To C1
                    TmpS.Axis(i) = CType(Me.Axis(i).Clone, AxisParmsType)
                Next
            End If

            ' Each border element is copied through its own Clone and cast back to its type.
            TmpS.BorderBoxHort = CType(Me.BorderBoxHort.Clone, BorderBoxPlotType)
            TmpS.BorderBoxVert = CType(Me.BorderBoxVert.Clone, BorderBoxPlotType)
            TmpS.BorderDotHort = CType(Me.BorderDotHort.Clone, BorderDotPlotType)
            TmpS.BorderDotVert = CType(Me.BorderDotVert.Clone, BorderDotPlotType)
            TmpS.BorderDTraceHort = CType(Me.BorderDTraceHort.Clone, BorderDTraceType)
            TmpS.BorderDTraceVert = CType(Me.BorderDTraceVert.Clone, BorderDTraceType)
            TmpS.BorderHistoHort = CType(Me.BorderHistoHort.Clone, BorderHistoType)
            TmpS.BorderHistoVert = CType(Me.BorderHistoVert.Clone, BorderHistoType)

            If Me.BorderOrderHort IsNot Nothing Then
                TmpS.BorderOrderHort = CType(Me.BorderOrderHort.Clone, Integer())
            End If

            If Me.BorderOrderVert IsNot Nothing Then
                TmpS.BorderOrderVert = CType(Me.BorderOrderVert.Clone, Integer())
            End If

            TmpS.ExtentLimits = CType(Me.ExtentLimits.Clone, DataLimitsType)
            TmpS.ExtraSymbols = CType(Me.ExtraSymbols.Clone, SymbolGroupsStructure)

            ' With the default upper bound of 1000, this clones 1001 extra lines even when
            ' NumExtraLines is 0.
            If Me.ExtraLines IsNot Nothing Then
                Dim C1 As Integer = Me.ExtraLines.GetUpperBound(0)
                ReDim TmpS.ExtraLines(C1)
                For i = 0 To C1
                    TmpS.ExtraLines(i) = CType(Me.ExtraLines(i).Clone, ExtraLineStructure)
                Next
            End If

            If Me.ExtraLineAddEnds IsNot Nothing Then
                Dim C1 As Integer = Me.ExtraLineAddEnds.GetUpperBound(0)
                ReDim TmpS.ExtraLineAddEnds(C1)
                For i = 0 To C1
                    TmpS.ExtraLineAddEnds(i) = CType(Me.ExtraLineAddEnds(i).Clone, LineAddEndsType)
                Next
            End If

            If Me.GridLine1 IsNot Nothing Then
                Dim C1 As Integer = Me.GridLine1.GetUpperBound(0)
                ReDim TmpS.GridLine1(C1)
                For i = 0 To C1
                    TmpS.GridLine1(i) = CType(Me.GridLine1(i).Clone, Line1Type)
                Next
            End If


            If Me.GridLine2 IsNot Nothing Then
                Dim C1 As Integer = Me.GridLine2.GetUpperBound(0)
                ReDim TmpS.GridLine2(C1)
                For i = 0 To C1
                    TmpS.GridLine2(i) = CType(Me.GridLine2(i).Clone, Line1Type)
                Next
            End If

            ' GSParms is copied through SPL_GSType.Clone, so its arrays are new arrays in the
            ' copy.
            TmpS.GSParms = CType(Me.GSParms.Clone, SPL_GSType)

            If Me.Line IsNot Nothing Then
                Dim C1 As Integer = Me.Line.GetUpperBound(0)
                ReDim TmpS.Line(C1)
                For i = 0 To C1
                    TmpS.Line(i) = CType(Me.Line(i).Clone, ActiveLineStructure)
                Next
            End If

            TmpS.Labs = CType(Me.Labs.Clone, TitlesStructure)

            TmpS.Legend = CType(Me.Legend.Clone, LegendType)

            TmpS.NumBndOrder = Me.NumBndOrder
            If Me.BndOrder IsNot Nothing Then
                TmpS.BndOrder = CType(Me.BndOrder.Clone, Integer())
            End If

            TmpS.LineZ = CType(Me.LineZ.Clone, LineType)
            TmpS.LineEff1 = CType(Me.LineEff1.Clone, LineType)
            TmpS.LineEff2 = CType(Me.LineEff2.Clone, LineType)
            TmpS.LineFut1 = CType(Me.LineFut1.Clone, LineType)
            TmpS.LineFut2 = CType(Me.LineFut2.Clone, LineType)

            TmpS.VLineZ = CType(Me.VLineZ.Clone, LineType)
            TmpS.VLineEff1 = CType(Me.VLineEff1.Clone, LineType)
            TmpS.VLineEff2 = CType(Me.VLineEff2.Clone, LineType)
            TmpS.VLineFut1 = CType(Me.VLineFut1.Clone, LineType)
            TmpS.VLineFut2 = CType(Me.VLineFut2.Clone, LineType)

            TmpS.Meta = CType(Me.Meta.Clone, MetaType)

            ' Metafile is a class, so the copy and the original refer to the same Metafile object.
            TmpS.MetafileImage = Me.MetafileImage
            TmpS.MFName = Me.MFName
            TmpS.NumExtraLines = Me.NumExtraLines
            TmpS.NoInt = Me.NoInt
            TmpS.NumItems = Me.NumItems
            TmpS.NumLines = Me.NumLines

            TmpS.NumPaintListBoxOrder = Me.NumPaintListBoxOrder
            TmpS.NumSyms = Me.NumSyms
            TmpS.NumSymRefs = Me.NumSymRefs

            If Me.PaintListBoxOrder IsNot Nothing Then
                TmpS.PaintListBoxOrder = CType(Me.PaintListBoxOrder.Clone, Integer())
            End If

            TmpS.PlotData = CType(Me.PlotData.Clone, PlotDataType)

            If Me.ShowSym IsNot Nothing Then
                TmpS.ShowSym = CType(Me.ShowSym.Clone, Integer())
            End If

            If Me.VLineExtent IsNot Nothing Then
                TmpS.VLineExtent = CType(Me.VLineExtent.Clone, Integer())
            End If

            TmpS.ShowCrossedSyms = Me.ShowCrossedSyms

            If Me.FillShow IsNot Nothing Then
                TmpS.FillShow = CType(Me.FillShow.Clone, Integer())
            End If

            If Me.FillDirection IsNot Nothing Then
                TmpS.FillDirection = CType(Me.FillDirection.Clone, Integer())
            End If

            If Me.FillFmt IsNot Nothing Then
                ' FillFmt is copied with Array.Clone, not element by element like the other
                ' structure arrays.
                TmpS.FillFmt = CType(Me.FillFmt.Clone, FillStructure())
            End If

            If Me.FillTrans IsNot Nothing Then
                TmpS.FillTrans = CType(Me.FillTrans.Clone, Integer())
            End If

            TmpS.SymZ = CType(Me.SymZ.Clone, SymbolStructure)
            TmpS.SymZeff = CType(Me.SymZeff.Clone, SymbolStructure)
            TmpS.SymZfut = CType(Me.SymZfut.Clone, SymbolStructure)
            TmpS.SymEff1 = CType(Me.SymEff1.Clone, SymbolStructure)
            TmpS.SymEff2 = CType(Me.SymEff2.Clone, SymbolStructure)
            TmpS.SymFut1 = CType(Me.SymFut1.Clone, SymbolStructure)
            TmpS.SymFut2 = CType(Me.SymFut2.Clone, SymbolStructure)

            TmpS.Symbols = CType(Me.Symbols.Clone, SymbolGroupsStructure)

            TmpS.TextZ = CType(Me.TextZ.Clone, TextLineStructure)
            TmpS.TextEff1 = CType(Me.TextEff1.Clone, TextLineStructure)
            TmpS.TextEff2 = CType(Me.TextEff2.Clone, TextLineStructure)
            TmpS.TextFut1 = CType(Me.TextFut1.Clone, TextLineStructure)
            TmpS.TextFut2 = CType(Me.TextFut2.Clone, TextLineStructure)

            TmpS.TextPositionZ = Me.TextPositionZ
            TmpS.TextPositionEff1 = Me.TextPositionEff1
            TmpS.TextPositionEff2 = Me.TextPositionEff2
            TmpS.TextPositionFut1 = Me.TextPositionFut1
            TmpS.TextPositionFut2 = Me.TextPositionFut2

            TmpS.TextDecimalsZ = Me.TextDecimalsZ
            TmpS.TextDecimalsEff1 = Me.TextDecimalsEff1
            TmpS.TextDecimalsEff2 = Me.TextDecimalsEff2
            TmpS.TextDecimalsFut1 = Me.TextDecimalsFut1
            TmpS.TextDecimalsFut2 = Me.TextDecimalsFut2

            TmpS.NLabel = CType(Me.NLabel.Clone, TextLineStructure)
            TmpS.NLabelPosition = Me.NLabelPosition

            TmpS.DataLabelOverrideColor = Me.DataLabelOverrideColor
            TmpS.DataLabelOverrideSize = Me.DataLabelOverrideSize

            'Regression variables
            TmpS.CurveFitFlag = Me.CurveFitFlag
            TmpS.Xfactor = Me.Xfactor
            TmpS.Yfactor = Me.Yfactor

            'ScatterMatrix
            TmpS.Alpha_In = Me.Alpha_In
            TmpS.AlphaFlag = Me.AlphaFlag
            TmpS.NoInt_In = Me.NoInt_In
            TmpS.NoIntFlag = Me.NoIntFlag
            TmpS.PlotSubType = Me.PlotSubType
            TmpS.BoundSpacing = Me.BoundSpacing
            ' GroupCount is copied with Array.Clone only when it exists.
            If Me.GroupCount IsNot Nothing Then
                TmpS.GroupCount = Me.GroupCount.Clone
            End If
            Return TmpS
        End Function
#End Region

    End Structure

    ''' <summary>
    ''' Input to the plot. SPL carries the PlotSubType and GSParms that PopulatePlotInput branches
    ''' on, and XYData holds one row per look, filled at 1 to NumPoints. Clone copies SPL through
    ''' its Clone and each XYData row through its own.
    ''' </summary>
    <Serializable()>
    Public Structure GSPlotInType : Implements ICloneable
        Dim Version As Integer
        Dim InString As String
        Dim XaxisType As Integer
        Dim SPL As SpInParmsType
        Dim XYData() As PlotArrayType

#Region "Clone"
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GSPlotInType

            TmpS.Version = Me.Version
            TmpS.InString = Me.InString
            TmpS.XaxisType = Me.XaxisType

            TmpS.SPL = CType(Me.SPL.Clone, SpInParmsType)

            ' When XYData exists, every row from 0 to the upper bound is cloned, including the
            ' unfilled row 0.
            If Me.XYData IsNot Nothing Then
                Dim C1 As Integer = Me.XYData.GetUpperBound(0)
                ReDim TmpS.XYData(C1)
                Dim i As Integer
                For i = 0 To C1
                    TmpS.XYData(i) = CType(Me.XYData(i).Clone, PlotArrayType)
                Next
            End If
            Return TmpS
        End Function
#End Region
    End Structure

    ''' <summary>
    ''' Numeric results of one summary, with two GSStatType members and six GSCIType members next to
    ''' its Double and Integer fields. Clone copies the nested structures through their Clone
    ''' methods and every scalar directly.
    ''' </summary>
    <Serializable()>
    Public Structure GSSummaryType : Implements ICloneable

        Dim BaseStatistics As GSStatType
        Dim AlternativeStatistics As GSStatType

        Dim BaseConfidenceInterval As GSCIType
        Dim AlternativeConfidenceInterval As GSCIType

        Dim Count As Integer
        Dim DFE As Double
        Dim GrandCount As Double
        Dim GrandMean As Double
        Dim H1 As Double
        Dim Lambda As Double
        Dim Lambdaa As Double

        Dim LoA_Lower As GSCIType
        Dim LoA_Upper As GSCIType

        Dim LoAa_Lower As GSCIType
        Dim LoAa_Upper As GSCIType
        Dim MeanOfMeans As Double
        Dim MSSI As Double
        Dim MSSIa As Double
        Dim MSSR As Double
        Dim Mh As Double
        Dim Nobs As Double
        Dim SD As Double
        Dim Sigma2_d As Double
        Dim Sigma2_da As Double
        Dim Sigma2_dI As Double
        Dim Sigma2_dIa As Double
        Dim Sigma2_dw As Double
        Dim Sigma2_dwa As Double
        Dim Sigma_d As Double
        Dim Sigma_da As Double
        Dim Sigma_dI As Double
        Dim Sigma_dIa As Double
        Dim Sigma_dw As Double
        Dim Sigma_dwa As Double
        Dim SSI As Double
        Dim SSIa As Double
        Dim SSR As Double
        Dim Sum As Double
        Dim Sum_mi As Double
        Dim Sum_mi2 As Double
        Dim Sum_miInv As Double
        Dim TVar As Double
        Dim Var As Double
        Dim VarB As Double
        Dim VarBa As Double
        Dim Var_LoA As Double
        Dim Var_LoAa As Double
        Dim Var_Sigma2_d As Double
        Dim Var_Sigma2_da As Double
        Dim Var_Sigma_d As Double
        Dim Var_Sigma_da As Double
        Dim ZCIAlpha As Double
        Dim ZMult As Double

        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim TmpS As New GSSummaryType

            TmpS.BaseStatistics = CType(Me.BaseStatistics.Clone, GSStatType)
            TmpS.AlternativeStatistics = CType(Me.AlternativeStatistics.Clone, GSStatType)

            TmpS.BaseConfidenceInterval = CType(Me.BaseConfidenceInterval.Clone, GSCIType)
            TmpS.AlternativeConfidenceInterval = CType(Me.AlternativeConfidenceInterval.Clone, GSCIType)

            TmpS.Count = Me.Count
            TmpS.DFE = Me.DFE
            TmpS.GrandCount = Me.GrandCount
            TmpS.GrandMean = Me.GrandMean
            TmpS.H1 = Me.H1
            TmpS.Lambda = Me.Lambda
            TmpS.Lambdaa = Me.Lambdaa

            TmpS.LoA_Lower = CType(Me.LoA_Lower.Clone, GSCIType)
            TmpS.LoA_Upper = CType(Me.LoA_Upper.Clone, GSCIType)
            TmpS.LoAa_Lower = CType(Me.LoAa_Lower.Clone, GSCIType)
            TmpS.LoAa_Upper = CType(Me.LoAa_Upper.Clone, GSCIType)

            TmpS.MeanOfMeans = Me.MeanOfMeans
            TmpS.MSSI = Me.MSSI
            TmpS.MSSIa = Me.MSSIa
            TmpS.MSSR = Me.MSSR

            TmpS.Mh = Me.Mh
            TmpS.Nobs = Me.Nobs
            TmpS.SD = Me.SD
            TmpS.Sigma2_d = Me.Sigma2_d
            TmpS.Sigma2_da = Me.Sigma2_da
            TmpS.Sigma2_dI = Me.Sigma2_dI
            TmpS.Sigma2_dIa = Me.Sigma2_dIa
            TmpS.Sigma2_dw = Me.Sigma2_dw
            TmpS.Sigma2_dwa = Me.Sigma2_dwa

            TmpS.Sigma_d = Me.Sigma_d
            TmpS.Sigma_da = Me.Sigma_da
            TmpS.Sigma_dI = Me.Sigma_dI
            TmpS.Sigma_dIa = Me.Sigma_dIa
            TmpS.Sigma_dw = Me.Sigma_dw
            TmpS.Sigma_dwa = Me.Sigma_dwa
            TmpS.SSI = Me.SSI
            TmpS.SSIa = Me.SSIa
            TmpS.SSR = Me.SSR

            TmpS.Sum = Me.Sum
            TmpS.Sum_mi = Me.Sum_mi
            TmpS.Sum_mi2 = Me.Sum_mi2
            TmpS.Sum_miInv = Me.Sum_miInv
            TmpS.TVar = Me.TVar
            TmpS.Var = Me.Var
            TmpS.VarB = Me.VarB
            TmpS.VarBa = Me.VarBa
            TmpS.Var_LoA = Me.Var_LoA
            TmpS.Var_LoAa = Me.Var_LoAa
            TmpS.Var_Sigma2_d = Me.Var_Sigma2_d
            TmpS.Var_Sigma2_da = Me.Var_Sigma2_da
            TmpS.Var_Sigma_d = Me.Var_Sigma_d
            TmpS.Var_Sigma_da = Me.Var_Sigma_da
            TmpS.ZCIAlpha = Me.ZCIAlpha
            TmpS.ZMult = Me.ZMult

            Return TmpS
        End Function
    End Structure

    ''' <summary>
    ''' Top-level analysis record. It holds alpha and confidence settings, three GSSummaryType
    ''' summaries, mean and equivalence structures, a copy of the boundary settings and image name
    ''' lists.
    ''' </summary>
    <Serializable()>
    Public Structure GroupSequentialType : Implements ICloneable

        Dim Alpha As Double
        Dim AlphaAssumptions As Double
        Dim AlphaStr As String
        Dim CIAlpha As Double
        Dim CILevel As Double
        Dim CLAlphaStr As String
        Dim Corr As Object
        Dim Summary As GSSummaryType
        Dim DecisionStr As String
        Dim Diff As MeanType
        Dim Eq As EquivalenceType
        Dim GSParms As SPL_GSType
        Dim Layout As Integer
        Dim LCL As Double
        Dim LoaCiType As Integer
        Dim M1 As MeanType
        Dim M2 As MeanType
        Dim MeanDiffType As Integer
        Dim NumPlots As Integer
        Dim NumPlots1 As Integer
        Dim NumRows As Integer
        Dim NumMeasurements As Integer
        Dim NumSubjects As Integer
        Dim NumVars1 As Integer
        Dim NumVars2 As Integer
        Dim SWilkValue As Double
        Dim SWilkProb As Double
        Dim VarName1 As String
        Dim VarName2 As String

        Dim WmfName() As String
        Dim WmfName1() As String
        Dim XSummary As GSSummaryType
        Dim YSummary As GSSummaryType

#Region "Clone"
        ''' <summary>
        ''' Nested structures are copied through their Clone, and the String arrays through
        ''' Array.Clone when present. Corr is an Object and is assigned as it stands.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GroupSequentialType

            TmpS.Alpha = Me.Alpha
            TmpS.AlphaAssumptions = Me.AlphaAssumptions
            TmpS.AlphaStr = Me.AlphaStr
            TmpS.CIAlpha = Me.CIAlpha
            TmpS.CILevel = Me.CILevel
            TmpS.CLAlphaStr = Me.CLAlphaStr

            TmpS.Corr = Me.Corr

            TmpS.Summary = CType(Me.Summary.Clone, GSSummaryType)

            TmpS.DecisionStr = Me.DecisionStr
            TmpS.Diff = CType(Me.Diff.Clone, MeanType)
            TmpS.Eq = CType(Me.Eq.Clone, EquivalenceType)

            TmpS.GSParms = CType(Me.GSParms.Clone, SPL_GSType)
            TmpS.Layout = Me.Layout

            TmpS.LCL = Me.LCL
            TmpS.LoaCiType = Me.LoaCiType
            TmpS.M1 = CType(Me.M1.Clone, MeanType)
            TmpS.M2 = CType(Me.M2.Clone, MeanType)
            TmpS.MeanDiffType = Me.MeanDiffType
            TmpS.NumPlots = Me.NumPlots
            TmpS.NumPlots1 = Me.NumPlots1
            TmpS.NumRows = Me.NumRows
            TmpS.NumMeasurements = Me.NumMeasurements
            TmpS.NumSubjects = Me.NumSubjects
            TmpS.NumVars1 = Me.NumVars1
            TmpS.NumVars2 = Me.NumVars2
            TmpS.SWilkValue = Me.SWilkValue
            TmpS.SWilkProb = Me.SWilkProb
            TmpS.VarName1 = Me.VarName1
            TmpS.VarName2 = Me.VarName2

            If Me.WmfName IsNot Nothing Then
                TmpS.WmfName = CType(Me.WmfName.Clone, String())
            End If

            If Me.WmfName1 IsNot Nothing Then
                TmpS.WmfName1 = CType(Me.WmfName1.Clone, String())
            End If

            TmpS.XSummary = CType(Me.XSummary.Clone, GSSummaryType)
            TmpS.YSummary = CType(Me.YSummary.Clone, GSSummaryType)

            Return TmpS
        End Function
#End Region

    End Structure

    <Serializable()>
    Public Structure GSMeasurementType : Implements ICloneable
        'Structure of Measurement for the GS data format
        Dim mi As Integer
        Dim Mean As Double
        Dim Sum As Double
        Dim SSE As Double
        Dim SD As Double
#Region "Clone"
        ''' <summary>
        ''' Copies all five fields.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GSMeasurementType

            TmpS.mi = Me.mi
            TmpS.Mean = Me.Mean
            TmpS.Sum = Me.Sum
            TmpS.SSE = Me.SSE
            TmpS.SD = Me.SD

            Return TmpS
        End Function
#End Region
    End Structure

    ''' <summary>
    ''' One subject's row: group, row and identity, three GSMeasurementType summaries, and the X1,
    ''' X2 and Diff arrays.
    ''' </summary>
    <Serializable()>
    Public Structure GSSubjectType : Implements ICloneable

        Dim Grp As Integer
        Dim Row As Integer

        Dim SubjectNo As Integer
        Dim Subject As String


        Dim DifferenceMeasurement As GSMeasurementType
        Dim XMeasurement As GSMeasurementType
        Dim YMeasurement As GSMeasurementType

        Dim X1() As Double
        Dim X2() As Double
        Dim Diff() As Double

#Region "Clone"
        ''' <summary>
        ''' The Double arrays are copied with Array.Clone when present and stay Nothing otherwise.
        ''' The three measurements go through their own Clone.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim TmpS As New GSSubjectType

            If Me.Diff IsNot Nothing Then
                TmpS.Diff = CType(Me.Diff.Clone, Double())
            End If

            If Me.X1 IsNot Nothing Then
                TmpS.X1 = CType(Me.X1.Clone, Double())
            End If
            If Me.X2 IsNot Nothing Then
                TmpS.X2 = CType(Me.X2.Clone, Double())
            End If

            TmpS.DifferenceMeasurement = CType(Me.DifferenceMeasurement.Clone, GSMeasurementType)
            TmpS.XMeasurement = CType(Me.XMeasurement.Clone, GSMeasurementType)
            TmpS.YMeasurement = CType(Me.YMeasurement.Clone, GSMeasurementType)

            TmpS.Grp = Me.Grp
            TmpS.Row = Me.Row

            TmpS.SubjectNo = Me.SubjectNo
            TmpS.Subject = Me.Subject

            Return TmpS
        End Function
#End Region

    End Structure

    ''' <summary>
    ''' A value with its lower and upper limits, SD and Z.
    ''' </summary>
    <Serializable()>
    Public Structure GSCIType : Implements ICloneable
        Dim LCL As Double
        Dim UCL As Double
        Dim Value As Double
        Dim SD As Double
        Dim Z As Double

#Region "Clone"
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GSCIType

            TmpS.Value = Me.Value
            TmpS.LCL = Me.LCL
            TmpS.UCL = Me.UCL
            TmpS.SD = Me.SD
            TmpS.Z = Me.Z

            Return TmpS
        End Function
#End Region
    End Structure

    ''' <summary>
    ''' Seven numbered H, L, U triples plus test and variance figures, all plain Doubles that Clone
    ''' copies directly.
    ''' </summary>
    <Serializable()>
    Public Structure GSStatType : Implements ICloneable

        Dim H1 As Double
        Dim L1 As Double
        Dim U1 As Double

        Dim H2 As Double
        Dim L2 As Double
        Dim U2 As Double

        Dim H3 As Double
        Dim L3 As Double
        Dim U3 As Double

        Dim H4 As Double
        Dim L4 As Double
        Dim U4 As Double

        Dim H5 As Double
        Dim L5 As Double
        Dim U5 As Double

        Dim H6 As Double
        Dim L6 As Double
        Dim U6 As Double

        Dim H7 As Double
        Dim L7 As Double
        Dim U7 As Double

        Dim FStatistic As Double
        Dim MSSI As Double
        Dim MSSR As Double
        Dim B As Double
        Dim Nobs As Double
        Dim SampleCount As Double

        Dim S2dw As Double
        Dim S2di As Double
        Dim VB As Double
        Dim Sum_miInv As Double
        Dim Sum_mi2 As Double

        Dim Za As Double
        Dim Zb As Double

        Dim Chi2n1a As Double
        Dim Chi2n1a1 As Double
        Dim Chi2Nna As Double
        Dim Chi2Nna1 As Double

#Region "Clone"

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpS As New GSStatType

            TmpS.H1 = Me.H1
            TmpS.L1 = Me.L1
            TmpS.U1 = Me.U1
            TmpS.H2 = Me.H2
            TmpS.L2 = Me.L2
            TmpS.U2 = Me.U2
            TmpS.H3 = Me.H3
            TmpS.L3 = Me.L3
            TmpS.U3 = Me.U3
            TmpS.H4 = Me.H4
            TmpS.L4 = Me.L4
            TmpS.U4 = Me.U4
            TmpS.H5 = Me.H5
            TmpS.L5 = Me.L5
            TmpS.U5 = Me.U5
            TmpS.H6 = Me.H6
            TmpS.L6 = Me.L6
            TmpS.U6 = Me.U6
            TmpS.H7 = Me.H7
            TmpS.L7 = Me.L7
            TmpS.U7 = Me.U7
            TmpS.FStatistic = Me.FStatistic
            TmpS.MSSI = Me.MSSI
            TmpS.MSSR = Me.MSSR
            TmpS.B = Me.B
            TmpS.Nobs = Me.Nobs
            TmpS.SampleCount = Me.SampleCount
            TmpS.S2dw = Me.S2dw
            TmpS.S2di = Me.S2di
            TmpS.VB = Me.VB
            TmpS.Sum_miInv = Me.Sum_miInv
            TmpS.Sum_mi2 = Me.Sum_mi2
            TmpS.Za = Me.Za
            TmpS.Zb = Me.Zb
            TmpS.Chi2n1a = Me.Chi2n1a
            TmpS.Chi2n1a1 = Me.Chi2n1a1
            TmpS.Chi2Nna = Me.Chi2Nna
            TmpS.Chi2Nna1 = Me.Chi2Nna1

            Return TmpS
        End Function
#End Region

    End Structure

    ''' <summary>
    ''' Boundary-plot settings used by PopulatePlotInput, GSPlotType and GroupSequentialType:
    ''' design, hypothesis, crossed values, KeepOverlapped, and the label and item arrays that
    ''' BuildActiveLabels maintains.
    ''' </summary>
    <Serializable()>
    Public Structure SPL_GSType : Implements ICloneable
        Dim AlternativeHypo As Integer
        Dim CrossedEfficacy As Integer
        Dim CrossedFutility As Integer
        Dim GSPlotType As Integer
        Dim GSDesign As Integer
        Dim GSDirection As Integer
        ''' <summary>
        ''' Slots 2 to 5 are written by SetLineUpDown with 0 or 1. PopulatePlotInput allocates the
        ''' array 0 to 9 and clears it first.
        ''' </summary>
        Dim LineUpDown() As Integer
        ''' <summary>
        ''' Candidate labels 1 to 7, which PopulatePlotInput fills before BuildActiveLabels picks
        ''' from them.
        ''' </summary>
        Dim OrigLabel() As String
        Dim KeepOverlapped As Integer
        ''' <summary>
        ''' Labels picked by BuildActiveLabels, packed from index 1 to NumItems. This array must be
        ''' allocated before that call.
        ''' </summary>
        Dim ActiveLabel() As String
        ''' <summary>
        ''' Count of packed entries in ActiveLabel and BndType.
        ''' </summary>
        Dim NumItems As Integer
        ''' <summary>
        ''' Packed like ActiveLabel: BndType(k) is the OrigLabel index that ActiveLabel(k) came
        ''' from.
        ''' </summary>
        Dim BndType() As Integer
        ''' <summary>
        ''' Indexed by OrigLabel number rather than by packed position. A 1 marks a label that was
        ''' picked.
        ''' </summary>
        Dim ShowItem() As Integer

        ''' <summary>
        ''' Copies the scalars directly, and copies each array with Array.Clone when it is not
        ''' Nothing.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TmpGSParms As New SPL_GSType

            TmpGSParms.AlternativeHypo = Me.AlternativeHypo
            TmpGSParms.CrossedEfficacy = Me.CrossedEfficacy
            TmpGSParms.CrossedFutility = Me.CrossedFutility
            TmpGSParms.GSDesign = Me.GSDesign
            TmpGSParms.GSDirection = Me.GSDirection
            TmpGSParms.GSPlotType = Me.GSPlotType
            TmpGSParms.NumItems = Me.NumItems
            TmpGSParms.KeepOverlapped = Me.KeepOverlapped

            If Me.ShowItem IsNot Nothing Then
                TmpGSParms.ShowItem = Me.ShowItem.Clone
            End If

            If Me.LineUpDown IsNot Nothing Then
                TmpGSParms.LineUpDown = Me.LineUpDown.Clone
            End If

            If Me.BndType IsNot Nothing Then
                TmpGSParms.BndType = Me.BndType.Clone
            End If

            If Me.ActiveLabel IsNot Nothing Then
                TmpGSParms.ActiveLabel = Me.ActiveLabel.Clone
            End If

            If Me.OrigLabel IsNot Nothing Then
                TmpGSParms.OrigLabel = Me.OrigLabel.Clone
            End If

            Return TmpGSParms
        End Function

        ''' <summary>
        ''' Packs the labels for the current design into ActiveLabel(1..NumItems), records in
        ''' BndType which OrigLabel each came from, and flags it in ShowItem. Item 1 always comes
        ''' first; the design then adds items 2 to 5 in a fixed order. Item 6 follows if
        ''' CrossedEfficacy is nonzero, and item 7 if CrossedFutility is nonzero and GSDesign is
        ''' above 3. Example: design 4 with both values set gives 1, 2, 4, 6, 7, so NumItems is 5
        ''' and BndType(3) is 4.
        ''' </summary>
        Friend Sub BuildActiveLabels()

            ' ShowItem and BndType are recreated on each call, so flags from an earlier design are
            ' cleared. ActiveLabel is not recreated, so slots past the new NumItems keep their old
            ' text.
            ReDim Me.ShowItem(9)
            ReDim Me.BndType(9)

            Me.NumItems = 1
            Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(1)
            Me.BndType(Me.NumItems) = 1
            Me.ShowItem(1) = 1

            Select Case Me.GSDesign
                Case 1
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1
                Case 2
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(3)
                    Me.BndType(Me.NumItems) = 3
                    Me.ShowItem(3) = 1
                Case 3
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(3)
                    Me.BndType(Me.NumItems) = 3
                    Me.ShowItem(3) = 1
                Case 4
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1
                ' Designs 5 and 6 add items in the order 2, 4, 3, 5, so ActiveLabel(3) holds label
                ' 4 and ActiveLabel(4) holds label 3.
                Case 5
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(3)
                    Me.BndType(Me.NumItems) = 3
                    Me.ShowItem(3) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(5)
                    Me.BndType(Me.NumItems) = 5
                    Me.ShowItem(5) = 1
                Case 6
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(2)
                    Me.BndType(Me.NumItems) = 2
                    Me.ShowItem(2) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(3)
                    Me.BndType(Me.NumItems) = 3
                    Me.ShowItem(3) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(5)
                    Me.BndType(Me.NumItems) = 5
                    Me.ShowItem(5) = 1
                Case 7
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1
                Case 8
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(5)
                    Me.BndType(Me.NumItems) = 5
                    Me.ShowItem(5) = 1
                Case 9
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(4)
                    Me.BndType(Me.NumItems) = 4
                    Me.ShowItem(4) = 1

                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(5)
                    Me.BndType(Me.NumItems) = 5
                    Me.ShowItem(5) = 1
            End Select

            ' An Integer tested as a Boolean: any nonzero value adds item 6. PopulatePlotInput
            ' sets it to 3.
            If Me.CrossedEfficacy Then
                Me.NumItems += 1
                Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(6)
                Me.BndType(Me.NumItems) = 6
                Me.ShowItem(6) = 1
            End If
            ' Designs 1 to 3 never get item 7, whatever CrossedFutility holds, so NumItems peaks
            ' at 7 for designs 5 and 6.
            If Me.GSDesign > 3 Then
                If Me.CrossedFutility Then
                    Me.NumItems += 1
                    Me.ActiveLabel(Me.NumItems) = Me.OrigLabel(7)
                    Me.BndType(Me.NumItems) = 7
                    Me.ShowItem(7) = 1
                End If
            End If

        End Sub

    End Structure

End Module
End Namespace
