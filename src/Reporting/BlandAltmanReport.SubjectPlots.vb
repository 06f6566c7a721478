' Builds the subject-level Bland-Altman agreement plots for the report. Each of the three plot
' routines clones the analysis agreement object and fills a plot-parameter structure from fixed
' panel slots in _panelObjects. It then loads a 1-based array of points, where X is the mean of
' two values and Y is their difference, and passes both to PlotLayout.ShowAgreementPlot with the
' shared panel and output name. The routines read shared class state (_analysis, _subjects,
' _panelObjects, _bandCount, _panel), which must be filled before any of them runs. A small helper
' returns a count-weighted squared deviation.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class BlandAltmanReport

    'Observation Functions
    Private Function WeightedSquaredDifference(ByVal n As Integer, _
                               ByVal X As Double, ByVal K As Double) As Double

        'Purpose: Returns n times the squared deviation of X about K.

        Dim XK As Double
        Dim RM As Double

        XK = X - K
        ' Worked example: n = 3, X = 5, K = 2 gives XK = 3 and RM = 3 * 3 * 3 = 27; a zero n
        ' always yields zero.
        RM = n * XK * XK

        Return RM
    End Function

    ''' <summary>
    ''' Draws one point per subject from only the first entries X1(1) and X2(1), with every point in
    ''' a single group.
    ''' </summary>
    Private Sub PlotSubjectRows()
        Dim N1, IP, I As Integer
        Dim NumPlots As Integer
        Dim SP As LegendStructures.SpInParmsType
        Dim SPData() As LegendStructures.PlotArrayType
        Dim NumSubj As Integer = _analysis.NumSubjects

        ' With fewer than four subjects, nothing is drawn and nothing is sent to PlotLayout.
        If NumSubj < 4 Then Exit Sub

        '***** Bland-Altman Subject Plot *****
        Dim Ag As Object = _analysis.Agr.Clone

        IP = 60   'The panel number for this plot.
        I = 61

        'Set up the bland-altman plot.
        With SP
            .Agreement = Ag
            .CurveFitFlag = 2
            .Formtype = Enums._FormType.BAPlotFrm
            .VariableLabels = _bandCount
            .NumGroups = 1
            ' ReDim to NumGroups gives indexes 0 through NumGroups, and group numbering starts at
            ' 1, so index 0 is left empty.
            ReDim .GroupName(.NumGroups)
            .GroupName(1) = StringTable.ReadString(121486) 'Subject
            .EditInteractive = CInt(_panelObjects(I).V(0))
            .Overlay = 0

            .Labels.XVar = StringTable.ReadString(181901)  '(X1+X2)/2
            .Labels.YVar = StringTable.ReadString(939255) & _analysis.VarName1 & StringTable.ReadString(1753) & _analysis.VarName2   '(Measure A - Measure B)
            .Labels.LabelT = StringTable.ReadString(64275)  'Title
            .DataLabelVar = 0
            .Labels.LabelX = .Labels.XVar
            .Labels.LabelY = .Labels.YVar
            .Labels.TextLabel1 = ""
            .OutMsg = .Labels.LabelT

            ' The limit multiplier is carried to the plot as text in the MinLabel slot.
            .Labels.MinLabel = _analysis.Agr.LmtMultiplier.ToString()   'Limit Multiplier
            .Labels.LoadVariableInfo(0, 0, 0)

            .PlotSubType = _panelObjects(IP).PlotSubType
            .ShowRadiusPct = _panelObjects(IP).ShowRadiusPct
            .ShowAlpha = _panelObjects(IP).ShowAlpha
            .ShowNoInt = _panelObjects(IP).ShowNoInt

            .NumRows = NumSubj

            ' SPData gets NumSubj + 1 slots, and the loop fills only 1 to NumSubj, matching
            ' NumRows.
            ReDim SPData(NumSubj)

            'Load the plot array
            NumPlots = 0
            For N1 = 1 To NumSubj
                With SPData(N1)
                    .Text = _subjects(N1).Row.ToString()
                    .W = 1.0
                    .F = 1.0
                    ' For example, X1(1) = 10 and X2(1) = 8 give a point at X = 9, Y = 2.
                    .X = (_subjects(N1).X1(1) + _subjects(N1).X2(1)) / 2
                    .Y = _subjects(N1).X1(1) - _subjects(N1).X2(1) 'agreement
                    .Group = 1
                End With
            Next N1


            If NumSubj > 0 Then
                'Send them to RENLEVO_Graphic
                .NumRows = NumSubj
                ' The parameters and points go out together with the analysis plot counter, the
                ' output file name and the panel's V(0) value.
                PlotLayout.ShowAgreementPlot(SP, SPData, _analysis.NumPlots1, _analysis.WmfName1, _panelObjects(IP).V(0), _panel)
            End If
        End With


    End Sub

    ''' <summary>
    ''' Draws five points per subject: four pair the extremes of X1 and X2 in every min/max
    ''' combination, and one pairs the two means.
    ''' </summary>
    Private Sub PlotSubjectSummaries()
        Dim N1, IP, I As Integer
        Dim NumPlots As Integer
        Dim MinS, MaxS As Double
        Dim MinT, MaxT As Double
        Dim mi, mj As Integer
        Dim SP As LegendStructures.SpInParmsType
        Dim SPData() As LegendStructures.PlotArrayType
        Dim MaxPlots As Integer = _analysis.NumSubjects * 5

        ' MaxPlots is five per subject, so this exits unless there are at least two subjects (one
        ' subject gives 5, which is below 6).
        If MaxPlots < 6 Then Exit Sub

        '***** Bland-Altman Subject Plot *****
        Dim Ag As Object = _analysis.Agr.Clone

        IP = 67   'The panel number for this plot.
        I = 68

        'Set up the bland-altman plot.
        With SP
            .Agreement = Ag
            .CurveFitFlag = 2
            .Formtype = Enums._FormType.BAPlotFrm
            .VariableLabels = _bandCount
            ' One group per subject, named by the subject's row, so all five of a subject's points
            ' share a legend entry.
            .NumGroups = _analysis.NumSubjects
            ReDim .GroupName(.NumGroups)
            For N1 = 1 To _analysis.NumSubjects
                .GroupName(N1) = _subjects(N1).Row.ToString()
            Next N1
            .EditInteractive = CInt(_panelObjects(I).V(0))
            .Overlay = 0

            .Labels.XVar = StringTable.ReadString(181901)  '(X1+X2)/2
            .Labels.YVar = StringTable.ReadString(834020)
            .Labels.LabelT = StringTable.ReadString(64275)  'Title
            .Labels.GroupLabel = StringTable.ReadString(525881) 'Subject
            .DataLabelVar = 0
            .Labels.LabelX = .Labels.XVar
            .Labels.LabelY = .Labels.YVar
            .Labels.TextLabel1 = ""
            .Labels.TextLabel2 = StringTable.ReadString(939282) & _analysis.VarName1 & StringTable.ReadString(939303) & _analysis.VarName2 '(Measure A - Measure B) / (Measure A + Measure B)
            .Labels.MinLabel = _analysis.Agr.LmtMultiplier.ToString()   'Limit Multiplier
            .OutMsg = .Labels.LabelT
            .Labels.LoadVariableInfo(0, 0, 0)

            .PlotSubType = _panelObjects(IP).PlotSubType
            .ShowRadiusPct = _panelObjects(IP).ShowRadiusPct
            .ShowAlpha = _panelObjects(IP).ShowAlpha
            .ShowNoInt = _panelObjects(IP).ShowNoInt

            .NumRows = MaxPlots

            ' Five slots per subject plus an unused slot 0; NumPlots advances through them in
            ' order as the loop runs.
            ReDim SPData(MaxPlots)

            'Load the plot array
            NumPlots = 0
            For N1 = 1 To _analysis.NumSubjects
                ' The starting extremes sit near the Double limits so that the first scanned value
                ' replaces them; if a scan loop runs zero times, they stay at these sentinels.
                MinS = 1.7E+308 : MinT = 1.7E+308   'at 5/25/2012 was 1.7E+38 but #arrays24 e3400 occurred, why?
                MaxS = -1.7E+308 : MaxT = -1.7E+308 'at 5/25/2012 was 1.7E+38 but #arrays24 e3400 occurred, why?

                With _subjects(N1)
                    ' MinS and MaxS come from X1, scanned up to .X.mi.
                    For mi = 1 To .X.mi
                        If .X1(mi) < MinS Then MinS = .X1(mi)
                        If .X1(mi) > MaxS Then MaxS = .X1(mi)
                    Next mi

                    ' MinT and MaxT come from X2, scanned up to .Y.mi.
                    For mj = 1 To .Y.mi
                        If .X2(mj) < MinT Then MinT = .X2(mj)
                        If .X2(mj) > MaxT Then MaxT = .X2(mj)
                    Next mj

                    'upper limit plot
                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).SubjectNo.ToString()
                        .W = 1.0 : .F = 1.0
                        ' Worked example: X1 = {4, 7} and X2 = {5, 6} give MinS 4, MaxS 7, MinT 5,
                        ' MaxT 6, so the four extreme points are (6.5, 1), (6, 2), (4.5, -1) and
                        ' (5, -2).
                        .X = (MaxS + MaxT) / 2
                        .Y = MaxS - MaxT
                        ' Group holds the subject's position N1, which matches GroupName(N1) above.
                        .Group = N1
                    End With

                    'lower limit plot
                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).SubjectNo.ToString()
                        .W = 1.0 : .F = 1.0
                        .X = (MaxS + MinT) / 2
                        .Y = MaxS - MinT
                        .Group = N1
                    End With

                    'bottom limit plot
                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).SubjectNo.ToString()
                        .W = 1.0 : .F = 1.0
                        .X = (MinS + MinT) / 2
                        .Y = MinS - MinT
                        .Group = N1
                    End With

                    'top limit plot minus 'lower limit plot
                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).SubjectNo.ToString()
                        .W = 1.0 : .F = 1.0
                        .X = (MinS + MaxT) / 2
                        .Y = MinS - MaxT
                        .Group = N1
                    End With

                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).SubjectNo.ToString()
                        .W = 1.0 : .F = 1.0
                        ' The fifth point uses the two Mean values rather than single
                        ' measurements.
                        .X = (_subjects(N1).X.Mean + _subjects(N1).Y.Mean) / 2
                        .Y = _subjects(N1).X.Mean - _subjects(N1).Y.Mean
                        .Group = N1
                    End With


                End With

            Next N1


            If NumPlots > 0 Then
                ' NumRows is reset to the count actually filled, which is five times the number of
                ' subjects.
                .NumRows = NumPlots
                'Send them to RENLEVO_Graphic
                PlotLayout.ShowAgreementPlot(SP, SPData, _analysis.NumPlots1, _analysis.WmfName1, _panelObjects(IP).V(0), _panel)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Draws one point for every paired observation of every subject, grouped by subject.
    ''' </summary>
    Private Sub PlotObservations()
        Dim N1, N2, IP, I As Integer
        Dim NumPlots As Integer
        Dim SP As LegendStructures.SpInParmsType
        Dim SPData() As LegendStructures.PlotArrayType

        ' Exits when the grand count of X is below four, before anything is set up.
        If CInt(_analysis.X.GrandCount) < 4 Then Exit Sub

        '***** Bland-Altman Subject Plot *****
        Dim Ag As Object = _analysis.Agr.Clone

        IP = 70   'The panel number for this plot.
        I = 71

        'Set up the bland-altman plot.
        With SP
            .Agreement = Ag
            .CurveFitFlag = 2
            .Formtype = Enums._FormType.BAPlotFrm
            .VariableLabels = _bandCount
            .NumGroups = _analysis.NumSubjects
            ReDim .GroupName(.NumGroups)
            For N1 = 1 To _analysis.NumSubjects
                ' Group names use each subject's Subject text, and the same text labels each of
                ' that subject's points.
                .GroupName(N1) = _subjects(N1).Subject
            Next N1
            .EditInteractive = CInt(_panelObjects(I).V(0))
            .Overlay = 0

            .Labels.XVar = StringTable.ReadString(181901)  '(X1+X2)/2
            .Labels.YVar = StringTable.ReadString(939255) & _analysis.VarName1 & StringTable.ReadString(1753) & _analysis.VarName2   '(Measure A - Measure B)
            .Labels.LabelT = StringTable.ReadString(64275)  'Title
            ' _groupColumns must hold an element at index 1.
            .Labels.GroupLabel = ProcDataHelpers.FormatValueLabel(_bandCount, 0.0, 0, _groupColumns(1))
            .DataLabelVar = 0
            .Labels.LabelX = .Labels.XVar
            .Labels.LabelY = .Labels.YVar
            .Labels.TextLabel1 = ""
            .Labels.MinLabel = _analysis.Agr.LmtMultiplier.ToString()   'Limit Multiplier
            .OutMsg = .Labels.LabelT
            .Labels.LoadVariableInfo(0, 0, 0)

            .PlotSubType = _panelObjects(IP).PlotSubType
            .ShowRadiusPct = _panelObjects(IP).ShowRadiusPct
            .ShowAlpha = _panelObjects(IP).ShowAlpha
            .ShowNoInt = _panelObjects(IP).ShowNoInt

            ' The array is sized from D's grand count, so the sum of D.mi across all subjects must
            ' not exceed it, or SPData(NumPlots) runs past the array end.
            .NumRows = CInt(_analysis.D.GrandCount)

            ReDim SPData(.NumRows)

            'Load the plot array
            NumPlots = 0
            For N1 = 1 To _analysis.NumSubjects
                For N2 = 1 To _subjects(N1).D.mi
                    NumPlots = NumPlots + 1 : With SPData(NumPlots)
                        .Text = _subjects(N1).Subject
                        .W = 1.0
                        .F = 1.0
                        ' X1 and X2 are paired by the same index N2, so both must hold at least
                        ' D.mi entries for the subject.
                        .X = (_subjects(N1).X1(N2) + _subjects(N1).X2(N2)) / 2
                        .Y = _subjects(N1).X1(N2) - _subjects(N1).X2(N2)
                        .Group = N1
                    End With
                Next N2
            Next N1

            ' When no subject has observations, NumPlots stays 0 and no plot is sent.
            If NumPlots > 0 Then
                .NumRows = NumPlots
                'Send them to RENLEVO_Graphic
                PlotLayout.ShowAgreementPlot(SP, SPData, _analysis.NumPlots1, _analysis.WmfName1, _panelObjects(IP).V(0), _panel)
            End If
        End With


    End Sub

End Class
End Namespace
