Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

  ''' <summary>
  ''' Builds the monitoring chart over accumulated information, with LookNumber as the current look.
  ''' Looks(LookNumber) needs bound, information, time and count arrays indexed up to NumStages, and
  ''' Subjects and ZTypes need entries up to NumStages too.
  ''' </summary>
  Private Sub BuildGroupSeqPlotType3(ByRef LookNumber As Integer)
    'Plot Efficacy vs Observed Informations
    Dim StagesPlot As Reporting.LegendStructures.SpInParmsType
    Dim OfsPlot As Integer
    Dim RegFlag As Integer
    Dim R As Integer
    Dim J As Integer
    Dim NumStages As Integer
    ''============
    NumStages = Looks(0).NumStages '' - Overall
    ' A negative stage count stops here. With zero stages the setup is still built, but nothing is
    ' appended at the end.
    If NumStages < 0 Then Exit Sub
    StagesPlot.CurveFitFlag = 3
    StagesPlot.Formtype = Enums._FormType.GrpSeqFrm
    StagesPlot.VariableLabels = _variableLabels
    ' Each design from 1 to 9 owns a pair of panel entries: the plot settings, and one index above
    ' it, the entry whose V(0) sets interactive editing. A design outside 1 to 9 leaves both
    ' indexes at 0.
    Select Case Looks(0).GSDesign
      Case 1
        OfsPlot = 167 : RegFlag = 168
      Case 2
        OfsPlot = 280 : RegFlag = 281
      Case 3
        OfsPlot = 282 : RegFlag = 283
      Case 4
        OfsPlot = 284 : RegFlag = 285
      Case 5
        OfsPlot = 286 : RegFlag = 287
      Case 6
        OfsPlot = 288 : RegFlag = 289
      Case 7
        OfsPlot = 290 : RegFlag = 291
      Case 8
        OfsPlot = 292 : RegFlag = 293
      Case 9
        OfsPlot = 294 : RegFlag = 295
    End Select
    StagesPlot.NumGroups = 1
    ' GroupName is 1-based, and index 0 stays unused.
    ReDim StagesPlot.GroupName(StagesPlot.NumGroups)
    StagesPlot.GroupName(1) = Reporting.StringTable.ReadString(121486)
    StagesPlot.EditInteractive = _panelObjects(RegFlag).V(0)
    StagesPlot.Overlay = 0
    StagesPlot.Labels.XVar = Reporting.StringTable.ReadString(193437)
    StagesPlot.Labels.YVar = Reporting.StringTable.ReadString(567892)
    StagesPlot.Labels.LabelT = Reporting.StringTable.ReadString(567922)
    StagesPlot.DataLabelVar = 0
    StagesPlot.Labels.LabelX = StagesPlot.Labels.XVar
    StagesPlot.Labels.LabelY = StagesPlot.Labels.YVar
    StagesPlot.Labels.TextLabel1 = ""
    StagesPlot.OutMsg = StagesPlot.Labels.LabelT
    StagesPlot.Labels.LoadVariableInfo(0, 0, 0)
    ''---
    Dim RArray() As Reporting.LegendStructures.PlotArrayType
    With _panelObjects(OfsPlot)
      StagesPlot.PlotSubType = .PlotSubType
      StagesPlot.ShowRadiusPct = .ShowRadiusPct
      StagesPlot.ShowAlpha = .ShowAlpha
      StagesPlot.ShowNoInt = .ShowNoInt
    End With
    StagesPlot.NumRows = NumStages
    ' Rows are 1-based, so element 0 is never filled.
    ReDim RArray(NumStages)
    StagesPlot.GSParms = CType(Design.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
    StagesPlot.GSParms.GSPlotType = 3 ' Observed Information
    StagesPlot.GSParms.CrossedEfficacy = 3
    StagesPlot.GSParms.CrossedFutility = 2  '''''reverse-A-N
    StagesPlot.GSParms.GSDesign = Looks(0).GSDesign
    StagesPlot.GSParms.GSDirection = Looks(0).AlternativeHypo
    ReDim StagesPlot.GSParms.OrigLabel(9)
    ReDim StagesPlot.GSParms.ActiveLabel(9)
    StagesPlot.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
    StagesPlot.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
    StagesPlot.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
    StagesPlot.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
    StagesPlot.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
    StagesPlot.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
    StagesPlot.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
    If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then StagesPlot.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)

    If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then StagesPlot.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)

    ' Called only after every OrigLabel entry is set, including the overrides for designs 1, 4 and
    ' 7.
    StagesPlot.GSParms.BuildActiveLabels()
    ' ReDim resets all ten entries, so any line SetLineUpDown does not set for this design and
    ' direction keeps its default value.
    ReDim StagesPlot.GSParms.LineUpDown(9)
    Call SetLineUpDown(StagesPlot)
    For R = 1 To NumStages
      With RArray(R)
        .Text = Subjects(R).Row.ToString
        .W = 1
        .F = 1
        If R <= LookNumber Then
          ' Each observed Z comes from its own look's record, Looks(R), but every boundary below
          ' comes from the current look, Looks(LookNumber). For example, with NumStages = 4 and
          ' LookNumber = 2, rows 1 and 2 plot Looks(1).Z and Looks(2).Z, rows 3 and 4 get no
          ' point, and all four rows take their boundaries from Looks(2).
          .Y = Looks(R).Z
        Else
          ' Stages after the current look have no observed statistic. They get the same -1.7E+308
          ' marker used below for absent boundaries, so the row still carries its boundaries and X
          ' position.
          .Y = -1.7E+308
        End If
        .Group = 1
        ReDim .GS(0)
        With .GS(0)
          'Boundaries Efficacy
          Select Case Looks(LookNumber).BE.TestDirection
            Case 1 'Efficacy
              .Eff1 = Looks(LookNumber).BE.HiBndZ(R)
              .Eff2 = Looks(LookNumber).BH.LoBndZ(R)
              .Fut1 = Looks(LookNumber).BFE.LoBndZ(R)
              .Fut2 = Looks(LookNumber).BFH.HiBndZ(R)
            Case 0 'Harm
              .Eff1 = Looks(LookNumber).BE.LoBndZ(R)
              .Eff2 = Looks(LookNumber).BH.HiBndZ(R)
              .Fut1 = Looks(LookNumber).BFE.HiBndZ(R)
              .Fut2 = Looks(LookNumber).BFH.LoBndZ(R)
          End Select

          ' A boundary stored as MissingValue or -MissingValue is absent. Both signs map to the
          ' single -1.7E+308 marker, so the chart gets one value for "no line".
          If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
          If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
          If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
          If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
          .Info = Looks(LookNumber).InfoVal(R)
          .Time = Looks(LookNumber).TimeVal(R)
          .N = Looks(LookNumber).N1(R) + Looks(LookNumber).N2(R)
          .N1 = Looks(LookNumber).N1(R)
          .N2 = Looks(LookNumber).N2(R)
          .Look = R
          .ZType = ZTypes(R)
        End With
        If R > LookNumber Then
          ' Future stages sit at the information level the current look gives for them, so the
          ' boundary lines run the full width of the chart.
          .X = Looks(LookNumber).InfoVal(R)
        Else
          .X = .GS(0).Info
        End If
      End With
    Next


    ''-
    If NumStages > 0 Then
      StagesPlot.NumRows = NumStages
      J = 0
      Call Reporting.PlotFrameLayout.AppendOutputAndPlot(J, StagesPlot, RArray, Design.NumPlots1, Design.WmfName1, _panelObjects(OfsPlot).V(0), PanelForm)
    End If
  End Sub


  ''' <summary>
  ''' Builds the same chart as BuildGroupSeqPlotType3, but with elapsed time on X (GSPlotType 4) and
  ''' its own panel entries. It passes J = 3 instead of 0 to AppendOutputAndPlot.
  ''' </summary>
  Private Sub BuildPlotData(ByRef LookNumber As Integer)
    Dim StagesPlot As Reporting.LegendStructures.SpInParmsType
    Dim OfsPlot As Integer
    Dim RegFlag As Integer
    Dim R As Integer
    Dim J As Integer
    Dim NumStages As Integer
    ''============
    NumStages = Looks(0).NumStages '' - Overall
    ' A negative stage count stops here. With zero stages the setup is still built, but nothing is
    ' appended at the end.
    If NumStages < 0 Then Exit Sub
    StagesPlot.CurveFitFlag = 3
    StagesPlot.Formtype = Enums._FormType.GrpSeqFrm
    StagesPlot.VariableLabels = _variableLabels
    ' This chart uses entries 351 to 368, separate from the information chart's 167 to 295, so
    ' each chart keeps its own settings per design. A design outside 1 to 9 leaves both indexes at
    ' 0.
    Select Case Looks(0).GSDesign
      Case 1
        OfsPlot = 351 : RegFlag = 352
      Case 2
        OfsPlot = 353 : RegFlag = 354
      Case 3
        OfsPlot = 355 : RegFlag = 356
      Case 4
        OfsPlot = 357 : RegFlag = 358
      Case 5
        OfsPlot = 359 : RegFlag = 360
      Case 6
        OfsPlot = 361 : RegFlag = 362
      Case 7
        OfsPlot = 363 : RegFlag = 364
      Case 8
        OfsPlot = 365 : RegFlag = 366
      Case 9
        OfsPlot = 367 : RegFlag = 368
    End Select
    StagesPlot.NumGroups = 1
    ReDim StagesPlot.GroupName(StagesPlot.NumGroups)
    StagesPlot.GroupName(1) = Reporting.StringTable.ReadString(121486)
    StagesPlot.EditInteractive = _panelObjects(RegFlag).V(0)
    StagesPlot.Overlay = 0
    StagesPlot.Labels.XVar = Reporting.StringTable.ReadString(193483) 'ONLY NEED THIS ONE UNIQUE CAPTION
    StagesPlot.Labels.YVar = Reporting.StringTable.ReadString(567892)
    StagesPlot.Labels.LabelT = Reporting.StringTable.ReadString(567922)
    StagesPlot.DataLabelVar = 0
    StagesPlot.Labels.LabelX = StagesPlot.Labels.XVar
    StagesPlot.Labels.LabelY = StagesPlot.Labels.YVar
    StagesPlot.Labels.TextLabel1 = ""

    StagesPlot.OutMsg = StagesPlot.Labels.LabelT
    StagesPlot.Labels.LoadVariableInfo(0, 0, 0)
    ''---
    Dim RArray() As Reporting.LegendStructures.PlotArrayType
    With _panelObjects(OfsPlot)
      StagesPlot.PlotSubType = .PlotSubType
      StagesPlot.ShowRadiusPct = .ShowRadiusPct
      StagesPlot.ShowAlpha = .ShowAlpha
      StagesPlot.ShowNoInt = .ShowNoInt
    End With
    StagesPlot.NumRows = NumStages
    ReDim RArray(NumStages)
    StagesPlot.GSParms = CType(Design.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
    StagesPlot.GSParms.GSPlotType = 4 'Time
    StagesPlot.GSParms.CrossedEfficacy = 3
    StagesPlot.GSParms.CrossedFutility = 2  '''''reverse-A-N
    StagesPlot.GSParms.GSDesign = Looks(0).GSDesign
    StagesPlot.GSParms.GSDirection = Looks(0).AlternativeHypo
    ReDim StagesPlot.GSParms.OrigLabel(9)
    ReDim StagesPlot.GSParms.ActiveLabel(9)
    StagesPlot.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
    StagesPlot.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
    StagesPlot.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
    StagesPlot.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
    StagesPlot.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
    StagesPlot.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
    StagesPlot.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
    If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then StagesPlot.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)

    If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then StagesPlot.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
    ' Called only after every OrigLabel entry is set, including the overrides for designs 1, 4 and
    ' 7.
    StagesPlot.GSParms.BuildActiveLabels()
    ' ReDim resets all ten entries, so lines SetLineUpDown leaves alone keep their default value.
    ReDim StagesPlot.GSParms.LineUpDown(9)
    Call SetLineUpDown(StagesPlot)
    For R = 1 To NumStages  ''' Loop thru rows
      With RArray(R)
        .Text = Subjects(R).Row.ToString
        .W = 1
        .F = 1
        If R <= LookNumber Then
          .Y = Looks(R).Z
        Else
          ' Stages after the current look have no observed statistic and get the same -1.7E+308
          ' marker as absent boundaries.
          .Y = -1.7E+308
        End If
        .Group = 1
        ReDim .GS(0)
        With .GS(0)
          'Boundaries Efficacy
          Select Case Looks(LookNumber).BE.TestDirection
            Case 1 'Efficacy
              .Eff1 = Looks(LookNumber).BE.HiBndZ(R)
              .Eff2 = Looks(LookNumber).BH.LoBndZ(R)
              .Fut1 = Looks(LookNumber).BFE.LoBndZ(R)
              .Fut2 = Looks(LookNumber).BFH.HiBndZ(R)
            Case 0 'Harm
              .Eff1 = Looks(LookNumber).BE.LoBndZ(R)
              .Eff2 = Looks(LookNumber).BH.HiBndZ(R)
              .Fut1 = Looks(LookNumber).BFE.HiBndZ(R)
              .Fut2 = Looks(LookNumber).BFH.LoBndZ(R)
          End Select
          ' Both signs of MissingValue map to the single -1.7E+308 marker for an absent boundary.
          If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
          If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
          If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
          If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
          .Info = Looks(LookNumber).InfoVal(R)
          .Time = Looks(LookNumber).TimeVal(R)
          .N = Looks(LookNumber).N1(R) + Looks(LookNumber).N2(R)
          .N1 = Looks(LookNumber).N1(R)
          .N2 = Looks(LookNumber).N2(R)
          .Look = R
          .ZType = ZTypes(R)
        End With
        If R > LookNumber Then
          ' Future stages sit at the time the current look gives for them, so the boundary lines
          ' run the full width of the chart.
          .X = Looks(LookNumber).TimeVal(R)
        Else
          .X = .GS(0).Time
        End If
      End With
    Next


    ''-
    If NumStages > 0 Then
      StagesPlot.NumRows = NumStages
      J = 3
      Call Reporting.PlotFrameLayout.AppendOutputAndPlot(J, StagesPlot, RArray, Design.NumPlots1, Design.WmfName1, _panelObjects(OfsPlot).V(0), PanelForm)
    End If
  End Sub

    ''' <summary>
    ''' Sets each boundary line's slope flag, 0 or 1, by LineUpDown index: 2 efficacy, 3 control
    ''' futility, 4 treatment futility, 5 second treatment futility. Designs 2, 5 and 8 ignore the
    ''' alternative hypothesis. For the others only values 1 and 2 are handled, and any other value
    ''' leaves every entry untouched.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef TB As Reporting.LegendStructures.SpInParmsType)
        'Set the direction of the Efficacy line to the top of Figure5.3
    Dim AlternativeHypo As Integer = Looks(0).AlternativeHypo

        Select Case Looks(0).GSDesign
            Case 1
                'If no adjustment, Efficacy line is flat.
                Select Case AlternativeHypo
                    Case 1
                        TB.GSParms.LineUpDown(2) = 0  ' Eff Line
                    Case 2
                        'No adjustment, Efficacy line is flat.
                        TB.GSParms.LineUpDown(2) = 1  ' Eff Line
                End Select
            Case 2
                'Op(Storey) Efficacy line is sloped. Unadjusted mean and Adjusted mean both increase as the trial progresses. Both Futility lines are flat.
                'Treatment efficacy line does not change. Efficacy line at the end of the trial is higher with higher adjusted mean.
                TB.GSParms.LineUpDown(2) = 1  ' Eff Line
                TB.GSParms.LineUpDown(3) = 0  ' Ctrl Futility
            Case 3
                'Op(Gamma) For both algorithms, no adjustment means that the efficacy line is flat. Op(Storey) algorithm slopes downwards as the trial progresses.
                Select Case AlternativeHypo
                    Case 1 'Increase
                        TB.GSParms.LineUpDown(2) = 0 ' Eff Line
                        TB.GSParms.LineUpDown(3) = 1 ' Ctrl Futility
                    Case 2 'Decrease
                        'Gamma line goes up or down with look number, Efficacy line is flat since no adjustment is made.
                        TB.GSParms.LineUpDown(2) = 1    ' Eff Line
                        TB.GSParms.LineUpDown(3) = 0   ' Ctrl Futility
                End Select
            Case 4
                Select Case AlternativeHypo
                    Case 1
                        TB.GSParms.LineUpDown(2) = 0  ' Eff Line
                        'Either way the lower efficacy line stays flat.  The upper line is adjusted.
                        TB.GSParms.LineUpDown(4) = 1  ' Tx Futility
                    Case 2
                        TB.GSParms.LineUpDown(2) = 1  ' Eff Line
                        'Either way the lower efficacy line stays flat.  The upper line is adjusted.
                        TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                End Select
            Case 5
                'The efficacy plot has an upper boundary that stays constant (even though it is adjusted). The lower efficacy boundary is sloped, but the slope 
                'varies with the boundary values.  So for the non-adjusted there should be a very slight slope downward, and for the adjusted version there is a 
                'slight slope upward.
                TB.GSParms.LineUpDown(2) = 1  ' Eff Line
                TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                TB.GSParms.LineUpDown(3) = 0  ' Ctrl Futility
                TB.GSParms.LineUpDown(5) = 1  ' Tx Futility 2nd
            Case 6
                'Op(Lan-DeMets) Like the above item, the Efficacy plot has one line that is fixed (in this case it is the upper line) and another line which by default 
                'is adjusted. So the default to start is to NOT adjust both lines.  When the lower line is adjusted, should still have two lines, a higher slope 
                'adjusted and a lower slope non-adjusted.  the Adjusted efficacy lines are for the lower efficacy line (left) and the upper termination line (right).
                'The non-adjusted lines (upper at the left and lower at the right) would generally have a little higher slope.
                Select Case AlternativeHypo
                    Case 1 'Increasing ZType (A-N)
                        'Modified for increasing ZType(A-N) the efficacy boundary stays flat and the pseudo termination boundary increases.

                        TB.GSParms.LineUpDown(2) = 0  ' Eff Line
                        TB.GSParms.LineUpDown(4) = 1  ' Tx Futility
                        TB.GSParms.LineUpDown(3) = 1  ' Ctrl Futility
                        TB.GSParms.LineUpDown(5) = 0  ' Tx Futility 2nd
                    Case 2 'Reverse Increasing ZType (R-A-N)
                        TB.GSParms.LineUpDown(2) = 1  ' Eff Line
                        TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                        TB.GSParms.LineUpDown(3) = 0  ' Ctrl Futility
                        TB.GSParms.LineUpDown(5) = 1  ' Tx Futility 2nd
                End Select
            Case 7
                'OBrien/Fleming is an easy one. OK, no slope changes by definition for its default direction.  But for the adjusted case, it goes up for one direction 
                'and down for the other direction (Increasing or decreasing of Z).  Either way the lower line is adjusted.
                Select Case AlternativeHypo
                    Case 1
                        TB.GSParms.LineUpDown(4) = 1  ' Tx Futility
                    Case 2
                        TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                End Select
            Case 8
                'This is like an analogue of the PocockLD (which has an adjusted/default line on the lower efficacy line) so OBFLD would have a slight downward 
                'slope on the adjusted lower efficacy line and a slight upward slope on the adjusted (unshown) upper efficacy line.
                TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                TB.GSParms.LineUpDown(5) = 1  ' Tx Futility 2nd
            Case 9
                'Wang Tsiatis: in all four cases the lower line default is for the line to go up. WT is probably the only test
                'where the lower line does not include a boundary which reverses direction.
                'WT Test does not generalize to other values of Delt, the code should be the same either way.
                Select Case AlternativeHypo
                    Case 1
                        TB.GSParms.LineUpDown(4) = 1  ' Tx Futility
                        TB.GSParms.LineUpDown(5) = 0  ' Tx Futility 2nd
                    Case 2
                        TB.GSParms.LineUpDown(4) = 0  ' Tx Futility
                        TB.GSParms.LineUpDown(5) = 1  ' Tx Futility 2nd
                End Select
        End Select
    End Sub

  End Class
   End Namespace
