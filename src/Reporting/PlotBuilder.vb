Imports ZENDEZO
Imports System.IO

Namespace Reporting
Module PlotBuilder
    'Utility routines for the mixed models modules

    Public Function NormalizePercent(ByRef pct As Double) As Double
        'Returns the percentage as a fraction, using 100 when it is out of range.
        pct = Math.Abs(pct)
        ' After taking the absolute value, anything below 1 or above 1000 falls back to 100.
        ' Because pct is ByRef, the caller's variable is overwritten too. For example, -50 returns
        ' 0.5, while 0.5 and 1500 both return 1.0.
        If pct < 1 Then pct = 100
        If pct > 1000 Then pct = 100
        Return pct / 100.0
    End Function

    ''' <summary>
    ''' Allocates four subjects, indices 0 to 3, and replaces any existing array.
    ''' </summary>
    Public Sub InitPoolSubjects(ByRef pool As MixedModelData.MxM_PoolType)
        'Sets up arrays in MxM_PoolType.
        pool.Subject = New DerivativeConstants.MxM_ViType(3) {}
    End Sub

    Public Sub InitModel(ByRef state As MixedModelData.ModelState)
        'Sets up arrays in the model state.
        InitPoolSubjects(state.Xpool)
        InitPoolSubjects(state.Zpool)
        ' Pool starts empty here; BuildGroupScatterPlot later reads one record per group from it.
        state.SubjectFile = New DataSession
    End Sub

    ''' <summary>
    ''' Parm gets indices 0 to 3, and Gradient is 4 by 4 with indices 0 to 3 in each dimension.
    ''' </summary>
    Public Sub InitViiDetail(ByRef detail As DerivativeConstants.MxM_ViiDetailType)
        'Sets up arrays in MxM_ViiDetailType
        detail.Parm = New DerivativeConstants.MxM_DerivViiType(3) {}
        detail.Gradient = New Double(3, 3) {}
    End Sub

    Public Sub BuildBoxPlots(ByRef psub As Reporting2.PanelObjType(), ByRef state As MixedModelData.ModelState, ByRef frm As PanelFrm)
        'Creates the factor type plot substitutes from a mixed models analysis.
        Dim j As Integer
        Dim m As Integer
        Dim varname3 As String
        Dim boxParms As LegendDrawing.BoxPlotInStructure
        Dim x As Integer
        Dim y As Integer
        Dim v As Integer
        Dim yy(2) As Integer
        Dim sub_df As Integer
        ' This is read before the early return, so psub must reach index 128 even when no means
        ' are plotted. Any nonzero value puts all one- and two-factor plots on one vertical scale.
        Dim commonScale As Integer = CInt(psub(128).V(0))
        If state.NumLSMeanContOut = 0 Then Return
        Dim Gi As Integer
        Dim vn1 As Integer
        Dim vn2 As Integer
        Dim vc1 As Integer
        Dim vc2 As Integer = Nothing
        Dim treat_list As String = Nothing
        Dim varname1 As String
        Dim varname2 As String
        Dim ypos As Integer
        Dim xpos As Integer
        Dim maxy As Integer
        Dim kk As Integer
        Dim k As Integer
        Dim mm As Integer
        Dim xsubs() As String
        Dim Means() As Double
        Dim i1 As Integer
        Dim difxsubs() As String
        Dim difysubs() As String
        Dim DifMeans(,) As Double

        With frm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921127))
        End With
        ' With no covariance combos only LSMean index 0 is plotted; otherwise combos 1 to
        ' NumCombos are plotted and index 0 is skipped. The min/max pass and the plotting pass use
        ' the same Gi..maxy range, so the shared scale covers exactly the plotted means.
        If state.Model.COV.NumCombos = 0 Then
            Gi = 0
            maxy = 0
        Else
            Gi = 1
            maxy = state.Model.COV.NumCombos
        End If
        If commonScale <> 0 Then
            boxParms.YMinMax.Init = 1
            ' Starting at the Double extremes lets the first mean replace both bounds; if no term
            ' qualifies they stay at these extremes.
            boxParms.YMinMax.Min = 1.7E+308
            boxParms.YMinMax.Max = -1.7E+308
            ' Pass 1 takes one-factor terms. Passes 2 and 3 take the same two-factor terms with
            ' the factor order swapped, so they give the same min and max here.
            For kk = 1 To 3
                Select Case kk
                    Case 1
                        v = 1
                        vc1 = 1
                    Case 2
                        v = 2
                        vc1 = 1
                        vc2 = 2
                    Case Else
                        v = 2
                        vc1 = 2
                        vc2 = 1
                End Select
                'Find min/max over all the terms that are plotted.
                'Each variable or interaction is done once.
                For k = 1 To state.Model.NumTerms
                    For mm = Gi To maxy
                        ' Only terms with no continuous variables and exactly v class variables
                        ' are plotted, so terms with three or more class variables never are.
                        If state.Model.Terms(k).V.NumContinuousVars = 0 And state.Model.Terms(k).V.NumClassVars = v Then
                            sub_df = state.Model.Terms(k).NumDF
                            For j = 1 To sub_df
                                m = state.Model.Terms(k).df(j)
                                With state.Model.df(m)
                                    If .LSMean(mm).Ls.Mean < boxParms.YMinMax.Min Then
                                        boxParms.YMinMax.Min = .LSMean(mm).Ls.Mean
                                    End If
                                    If .LSMean(mm).Ls.Mean > boxParms.YMinMax.Max Then
                                        boxParms.YMinMax.Max = .LSMean(mm).Ls.Mean
                                    End If
                                End With
                            Next j
                        End If
                    Next mm
                Next k
            Next kk
        End If
        ' Each two-factor term yields two plots, one with each factor on the x axis. vc2 keeps its
        ' last value between passes but is only read when v = 2.
        For kk = 1 To 3
            Select Case kk
                Case 1
                    v = 1
                    vc1 = 1
                Case 2
                    v = 2
                    vc1 = 1
                    vc2 = 2
                Case Else
                    v = 2
                    vc1 = 2
                    vc2 = 1
            End Select
            'Each variable or interaction is done once.
            For k = 1 To state.Model.NumTerms
                For mm = Gi To maxy
                    If state.Model.Terms(k).V.NumContinuousVars = 0 And state.Model.Terms(k).V.NumClassVars = v Then
                        If state.Model.COV.NumCombos > 0 Then
                            treat_list = ReportBuilder2.FormatCovarianceRow(mm, state)
                            ' Drops the first 12 characters of the formatted covariance row, so
                            ' that row must be at least 12 characters long; Right with a negative
                            ' length throws. With no covariance combos treat_list stays Nothing,
                            ' so the titles get nothing appended and LabelZ is Nothing.
                            treat_list = Right(treat_list, Len(treat_list) - 12)
                        End If
                        If v = 1 Then
                            sub_df = state.Model.Terms(k).NumDF
                            vn1 = state.Model.Terms(k).VarId(vc1)
                            yy(vc1) = state.Model.Vars(vn1).NumLevels
                            ' Vars(NumXVars + 1) is taken as the response in every plot, both for
                            ' its label and its VarNo.
                            varname2 = state.Model.Vars(state.Model.NumXVars + 1).VarNameLabel
                            varname1 = state.Model.Vars(state.Model.Terms(k).VarId(vc1)).VarNameLabel
                            varname3 = ""
                            ' One-factor plots read their editor settings from psub 31 and 32;
                            ' two-factor plots read theirs from 64 and 65.
                            ypos = 31
                            xpos = 32
                            ' These arrays are used from index 1, so index 0 of Means and xsubs
                            ' stays unused.
                            ReDim Means(sub_df)
                            ReDim xsubs(yy(1))
                            For j = 1 To yy(1)
                                xsubs(j) = ProcDataHelpers.FormatValue(state.Model.Vars(vn1).MxM.Class_Item.Cat(j), state.Model.Vars(vn1))
                            Next j
                            For j = 1 To sub_df
                                m = state.Model.Terms(k).df(j)
                                With state.Model.df(m)
                                    x = .Lvl(vc1)
                                    Means(j) = .LSMean(mm).Ls.Mean
                                End With
                            Next j
                            'Create the panel plot substitutes for the one-factor graph.
                            BarChartRenderer.InitOneWayData(sub_df, Means, xsubs, varname1, varname2, StringTable.ReadString(917751) & varname2, StringTable.ReadString(1251043) & treat_list, boxParms, state.Model.Vars(state.Model.NumXVars + 1).Var.VarNo)   'output in *.sub file
                            ' This is set after InitOneWayData, so it is the value the editor
                            ' receives whatever that call wrote.
                            boxParms.SPL.Labels.LabelZ = treat_list
                            ' boxParms is one structure reused for every plot, and the
                            ' common-scale YMinMax is set only once, before the loops.
                            BarChartRenderer.ShowPlotEditor(Enums._FormType.FactypeFrm, 2, sub_df, boxParms, state.OneWayPlotCount, state.OneWayPlotNames, psub(ypos).V(0), CInt(psub(xpos).V(0)), frm, True)
                            'PUT THE INPUT PARMS BACK INTO THE STRUCTURE!
                        Else
                            sub_df = state.Model.Terms(k).NumDF
                            vn1 = state.Model.Terms(k).VarId(vc1)
                            vn2 = state.Model.Terms(k).VarId(vc2)
                            yy(1) = state.Model.Vars(vn1).NumLevels
                            yy(2) = state.Model.Vars(vn2).NumLevels
                            varname2 = state.Model.Vars(state.Model.NumXVars + 1).VarNameLabel
                            varname1 = state.Model.Vars(state.Model.Terms(k).VarId(vc1)).VarNameLabel
                            varname3 = state.Model.Vars(state.Model.Terms(k).VarId(vc2)).VarNameLabel
                            ypos = 64
                            xpos = 65
                            ' DifMeans is indexed by level numbers, so each Lvl value must lie in
                            ' 1 to NumLevels of its factor.
                            ReDim DifMeans(yy(1), yy(2))
                            ReDim difxsubs(yy(1))
                            ReDim difysubs(yy(2))
                            For i1 = 1 To yy(1)
                                difxsubs(i1) = ProcDataHelpers.FormatValue(state.Model.Vars(vn1).MxM.Class_Item.Cat(i1), state.Model.Vars(vn1))
                            Next i1
                            For i1 = 1 To yy(2)
                                difysubs(i1) = ProcDataHelpers.FormatValue(state.Model.Vars(vn2).MxM.Class_Item.Cat(i1), state.Model.Vars(vn2))
                            Next i1
                            For j = 1 To sub_df
                                m = state.Model.Terms(k).df(j)
                                With state.Model.df(m)
                                    x = .Lvl(vc1)
                                    ' A second factor with a single level always maps to column 1.
                                    If yy(2) > 1 Then
                                        y = .Lvl(vc2)
                                    Else
                                        y = 1
                                    End If
                                    DifMeans(x, y) = .LSMean(mm).Ls.Mean
                                End With
                            Next j
                            BarChartRenderer.InitTwoWayData(yy(1), yy(2), DifMeans, difxsubs, difysubs, varname1, varname2, varname3, StringTable.ReadString(917751) & varname2 & StringTable.ReadString(536190) & varname3, StringTable.ReadString(1251043) & treat_list, boxParms, state.Model.Vars(state.Model.NumXVars + 1).Var.VarNo)
                            boxParms.SPL.Labels.LabelZ = treat_list
                            BarChartRenderer.ShowPlotEditor(Enums._FormType.FactypeFrm2, 2, sub_df, boxParms, state.TwoWayPlotCount, state.TwoWayPlotNames, psub(ypos).V(0), CInt(psub(xpos).V(0)), frm, True)
                        End If
                    End If
                Next mm
            Next k
        Next kk
    End Sub

    Public Sub BuildGroupScatterPlot(ByRef psub As Reporting2.PanelObjType(), ByRef state As MixedModelData.ModelState, ByRef frm As PanelFrm)
        'Puts the input parms back into the model state for each call
        'so that recursive calls of MxM are not a problem in redisplay.

        Dim sp As LegendStructures.ScatterPlotInType
        Dim SData(0) As MixedModelData.MxM_SDataType

        If state.NumLSMeanOut = 0 Then Return
        ' psub 94 holds the scatter settings and psub 95 marks an editing run.
        Dim ypos As Integer = 94

        'BEGIN SETTING INPUT VARIABLES FOR SCATPLOT
        sp.ScatterParms.Formtype = Enums._FormType.ScatPlotFrm1
        ' This is an upper bound on the number of points. If any group holds more than NumSubjects
        ' items, XYData overflows. The array is trimmed to n once it has been filled.
        sp.ScatterParms.NumRows = state.NumSubjects * state.NumGroups
        sp.ScatterParms.NumGroups = state.NumGroups
        sp.ScatterParms.NumGrp1s = sp.ScatterParms.NumGroups
        'end set input variables

        sp.ScatterParms.NumGrp2s = 1

        ReDim sp.ScatterParms.GroupName(sp.ScatterParms.NumGroups)
        ReDim sp.ScatterParms.Grp1Name(sp.ScatterParms.NumGroups)
        Dim i As Integer
        For i = 1 To sp.ScatterParms.NumGroups
            sp.ScatterParms.GroupName(i) = state.Design.Mdl.Cat(state.GroupVarIndex).C(i)
            sp.ScatterParms.Grp1Name(i) = sp.ScatterParms.GroupName(i)
        Next i
        ListSamples.LoadDefaultSizes(sp.ScatterParms.VariableLabels, 0)

        'set up plot substitutes
        sp.ScatterParms.EditInteractive = CInt(psub(95).V(0))     'to identify an editing run
        sp.ScatterParms.Overlay = 0      'send 2nd groups to the same graph?
        'Bubble plot data
        sp.ScatterParms.PlotSubType = psub(ypos).PlotSubType
        sp.ScatterParms.ShowRadiusPct = psub(ypos).ShowRadiusPct
        sp.ScatterParms.ShowAlpha = psub(ypos).ShowAlpha
        sp.ScatterParms.ShowNoInt = psub(ypos).ShowNoInt

        'if the factor is numeric and may contain an X variable,
        'make the X variable the values for the factor, else,
        'make the x variable units. sequence.
        If state.XVar.Var.VarNo > 0 Then
            sp.ScatterParms.Labels.LabelX = state.XVar.VarNameLabel
            sp.ScatterParms.Labels.LoadVariableInfo(state.XVar.Var.VarNo, 0, 0)      'output in *.sub file
        Else   'Unit sequence
            sp.ScatterParms.Labels.LabelX = StringTable.ReadString(1251082)
            sp.ScatterParms.Labels.LoadVariableInfo(0, 0, 0)        'output in *.sub file
        End If
        sp.ScatterParms.Labels.LabelY = state.Design.Mdl.Vars(state.Design.YPos).VarNameLabel
        sp.ScatterParms.Labels.GroupLabel = state.Design.CVars(state.GroupVarIndex).VarNameLabel

        sp.ScatterParms.Labels.LabelT = sp.ScatterParms.Labels.LabelY & StringTable.ReadString(536181) & sp.ScatterParms.Labels.LabelX & StringTable.ReadString(536190) & sp.ScatterParms.Labels.GroupLabel 'for scatm
        sp.ScatterParms.Labels.TextLabel2 = ""

        'end set up plot subs

        sp.ScatterParms.OutMsg = StringTable.ReadString(1251113)
        'BEGIN SETTING INPUT ARRAYS FOR SCATPLOT
        ReDim sp.XYData(sp.ScatterParms.NumRows)
        Dim n As Integer = 0

        ' Pool is read sequentially, one SData record per group in group order, so it must be
        ' rewound first.
        state.SubjectFile.Seek(0, SeekOrigin.Begin)
        Dim gp As Integer  'group
        Dim sub_group As Integer   'sub_group
        For gp = 1 To state.NumGroups
            ' Yi in this record is indexed by the item number within the current group.
            state.SubjectFile.ReadObject(SData(0))
            For sub_group = 1 To state.Groups(gp).NumItems
                Dim vi As Double
                If state.XVar.Var.VarNo > 0 Then   'the factor has an X
                    vi = state.Groups(gp).X(sub_group)   'x sub
                Else
                    vi = state.Groups(gp).Seq(sub_group)   'x sub
                End If
                Dim vj As Double = SData(0).Yi(sub_group)        'y sub
                ' -1.7E+308 marks a missing value, and a point is dropped when either x or y is
                ' missing. For example, 3 groups of 10 subjects give 30 slots; with 4 points
                ' dropped, n ends at 26.
                If vi <> -1.7E+308 And vj <> -1.7E+308 Then
                    n = n + 1
                    With sp
                        .XYData(n).Grp1 = gp
                        .XYData(n).Grp2 = 1
                        .XYData(n).Group = gp
                        .XYData(n).Y = vj
                        .XYData(n).X = vi
                        .XYData(n).F = 1
                        .XYData(n).W = 1
                    End With
                End If 'not both missing values
            Next sub_group      'subs within a group.
        Next gp 'different groups

        'CHOP OFF THE EXCESS DECLARED AT THE START.
        ReDim Preserve sp.XYData(n)
        ' NumRows must match the trimmed array before the dialog is shown.
        sp.ScatterParms.NumRows = n
        PlotRenderer3.ShowScatterPlotDialog(sp.ScatterParms, sp.XYData, state.ScatterPlotCount, state.ScatterPlotNames, psub(ypos).V(0), frm)
    End Sub

    Public Sub BuildTermScatterPlot(ByRef term As Integer, ByRef psub As Reporting2.PanelObjType(), ByRef state As MixedModelData.ModelState, ByRef frm As PanelFrm)
        'Puts the input parms back into the model state for each call
        'so that recursive calls to MxM are not a problem in redisplay.
        'This routine may have trouble with a group variable
        'in a value/cell variable design.

        Dim sp As LegendStructures.ScatterPlotInType

        If state.NumLSMeanOut = 0 Then Return
        ' Only the term's first variable is used for grouping.
        Dim yq As Integer = state.Model.Terms(term).VarId(1)
        Dim yv As Integer = state.Model.Vars(yq).Var.VarNo
        Dim grpvar As Integer = 0
        ' This finds the class-variable position of that variable; class variables follow the
        ' NumNXVars numeric ones in Design.Mdl.Vars. With no match, grpvar stays 0 and Levels(0)
        ' is used.
        For i As Integer = 1 To state.Design.NumCXVars
            If state.Design.Mdl.Vars(i + state.Design.NumNXVars).Var.VarNo = yv Then
                grpvar = i
                Exit For
            End If
        Next i
        Dim sub_group As Integer   'sub_group

        Dim Dim1(2) As Integer
        Dim1(1) = state.NumSubjects ' subject's
        Dim1(2) = state.Model.Terms(term).NumDF          'sub_group levels
        Dim ypos As Integer = 94

        'BEGIN SETTING INPUT VARIABLES TO SCATPLOT
        sp.ScatterParms.Formtype = Enums._FormType.ScatPlotFrm1
        sp.ScatterParms.NumRows = state.NumSubjects * state.NumGroups
        ' There is one group per degree of freedom of the term, named from categories 1 to NumDF
        ' of its variable.
        sp.ScatterParms.NumGroups = state.Model.Terms(term).NumDF
        sp.ScatterParms.NumGrp1s = sp.ScatterParms.NumGroups
        'end set input variables

        sp.ScatterParms.NumGrp2s = 1

        ReDim sp.ScatterParms.GroupName(sp.ScatterParms.NumGroups)
        ReDim sp.ScatterParms.Grp1Name(sp.ScatterParms.NumGroups)
        Dim i1 As Integer
        For i1 = 1 To sp.ScatterParms.NumGroups
            sp.ScatterParms.GroupName(i1) = ProcDataHelpers.FormatValue(state.Model.Vars(yq).MxM.Class_Item.Cat(i1), state.Model.Vars(yq))
            sp.ScatterParms.Grp1Name(i1) = sp.ScatterParms.GroupName(i1)
        Next i1
        ListSamples.LoadDefaultSizes(sp.ScatterParms.VariableLabels, 0)

        'set up plot substitutes
        sp.ScatterParms.EditInteractive = CInt(psub(95).V(0))     'to identify an editing run
        sp.ScatterParms.Overlay = 0      'send 2nd groups to the same graph?
        'Bubble plot data
        sp.ScatterParms.PlotSubType = psub(ypos).PlotSubType
        sp.ScatterParms.ShowRadiusPct = psub(ypos).ShowRadiusPct
        sp.ScatterParms.ShowAlpha = psub(ypos).ShowAlpha
        sp.ScatterParms.ShowNoInt = psub(ypos).ShowNoInt

        'if the factor is numeric and may contain an X variable,
        'make the X variable the values for the factor, else,
        'make the x variable units. sequence.
        If state.XVar.Var.VarNo > 0 Then
            sp.ScatterParms.Labels.LabelX = state.XVar.VarNameLabel
            sp.ScatterParms.Labels.LoadVariableInfo(state.XVar.Var.VarNo, 0, 0)     'output in *.sub file
        Else   'Unit sequence
            sp.ScatterParms.Labels.LabelX = StringTable.ReadString(1251082)
            sp.ScatterParms.Labels.LoadVariableInfo(0, 0, 0)     'output in *.sub file
        End If
        sp.ScatterParms.Labels.LabelY = state.Design.Mdl.Vars(state.Design.YPos).VarNameLabel
        sp.ScatterParms.Labels.GroupLabel = state.Model.Vars(yq).VarNameLabel

        sp.ScatterParms.Labels.LabelT = sp.ScatterParms.Labels.LabelY & StringTable.ReadString(536181) & sp.ScatterParms.Labels.LabelX & StringTable.ReadString(536190) & sp.ScatterParms.Labels.GroupLabel 'for scatm
        sp.ScatterParms.Labels.TextLabel2 = ""

        'end set up plot substitutes

        sp.ScatterParms.OutMsg = StringTable.ReadString(1251148)
        'BEGIN SETTING INPUT ARRAYS FOR SCATPLOT
        ReDim sp.XYData(sp.ScatterParms.NumRows)
        Dim n As Integer = 0
        Dim gp As Integer  'subject by group
        For gp = 1 To state.NumGroups
            Dim j As Integer

            ' Unlike the group scatter plot, no missing-value check is made here, so every item
            ' becomes a point.
            For sub_group = 1 To state.Groups(gp).NumItems
                j = state.Groups(gp).RowIndex(sub_group)
                n = n + 1
                With sp
                    .XYData(n).Grp1 = state.Rows(j).Levels(grpvar)
                    .XYData(n).Grp2 = 1
                    If sub_group = 1 Then
                        'First subs set y(0) but sets group(>0) so use negative subject
                        .XYData(n).Subject = -gp
                    Else
                        .XYData(n).Subject = gp
                    End If
                    ' Points are grouped by the term variable's level, not by gp.
                    .XYData(n).Group = .XYData(n).Grp1
                    .XYData(n).Y = state.Rows(j).Y(0)
                    .XYData(n).X = state.Rows(j).X
                    .XYData(n).F = 1
                    .XYData(n).W = 1
                End With
            Next sub_group      'subs within a group.
        Next gp 'different groups

        'CHOP OFF THE EXCESS DECLARED AT THE START.
        ReDim Preserve sp.XYData(n)
        sp.ScatterParms.NumRows = n
        PlotRenderer3.ShowScatterPlotDialog(sp.ScatterParms, sp.XYData, state.ScatterPlotCount, state.ScatterPlotNames, psub(ypos).V(0), frm)
    End Sub
End Module
End Namespace
