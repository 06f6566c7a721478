' Lays out a group-sequential plot of each look's Z statistic against its information. It also
' classifies each look's Z against the efficacy and futility boundaries of the chosen design.
' CheckBoundaries loops over the looks and passes each one to a routine picked by the design code
' in _looks(0).GSDesign. That routine compares _looks(IR).Z with the BE, BH, BFE and BFH bounds
' held on the report row and writes any crossing into _boundaryFlags(IR). BuildInformationPlot
' copies those flags into each point's ZType, so the plot shows whatever crossings were recorded
' before it is built. The routines for designs 2, 5 and 8 overwrite _looks(0).AlternativeHypo with
' 2, and every later reader of it sees that value.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

#Region "Private Covariables"
    ''' <summary>
    ''' Values stored per look in _boundaryFlags and handed to the plot as each point's ZType. The
    ''' check routines below only ever assign CrossEfficacy or CrossFutility; none of them writes
    ''' NoCross.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
#End Region

#Region "Subscript Creation"
    ''' <summary>
    ''' C is the current look. Stages 1 to C plot their observed Z, and later stages get the
    ''' -1.7E+308 sentinel. Every point's boundaries, sample sizes and information come from
    ''' _looks(C), so the whole curve reflects the bounds held at look C.
    ''' </summary>
    Private Sub BuildInformationPlot(ByRef C As Integer)

        Dim LastStage As Integer = _looks(0).NumStages
        ' A stage count of zero passes this test, but then nothing is appended, because the final
        ' call is guarded by LastStage > 0.
        If LastStage < 0 Then Return

        Dim SPIn As Reporting.LegendStructures.SpInParmsType
        Dim MaxLooks As Integer
        Dim CUTOFFPlotIndex As Integer
        Dim PLT As Reporting.LegendStructures.PlotArrayType()
        SPIn.CurveFitFlag = 3
        SPIn.Formtype = Enums._FormType.GrpSeqFrm
        SPIn.VariableLabels = _variableLabelIndex
        ' Each design code picks two adjacent _panelObjects indices, one for display options and
        ' one for the cutoff panel. A code outside 1 to 9 leaves both at 0, so panel 0 is read.
        Select Case _looks(0).GSDesign
            Case 1
                MaxLooks = 167
                CUTOFFPlotIndex = 168
            Case 2
                MaxLooks = 280
                CUTOFFPlotIndex = 281
            Case 3
                MaxLooks = 282
                CUTOFFPlotIndex = 283
            Case 4
                MaxLooks = 284
                CUTOFFPlotIndex = 285
            Case 5
                MaxLooks = 286
                CUTOFFPlotIndex = 287
            Case 6
                MaxLooks = 288
                CUTOFFPlotIndex = 289
            Case 7
                MaxLooks = 290
                CUTOFFPlotIndex = 291
            Case 8
                MaxLooks = 292
                CUTOFFPlotIndex = 293
            Case 9
                MaxLooks = 294
                CUTOFFPlotIndex = 295
        End Select
        SPIn.NumGroups = 1
        ' ReDim to NumGroups gives indices 0 and 1, and only slot 1 is used, matching the
        ' one-based Group = 1 set on each point.
        ReDim SPIn.GroupName(SPIn.NumGroups)
        SPIn.GroupName(1) = Reporting.StringTable.ReadString(121486)
        ' The interactive-edit setting comes from the cutoff panel. Plot subtype, radius, alpha
        ' and interval options come from the MaxLooks panel below.
        SPIn.EditInteractive = CInt(_panelObjects(CUTOFFPlotIndex).V(0))
        SPIn.Overlay = 0
        SPIn.Labels.XVar = Reporting.StringTable.ReadString(193437)
        SPIn.Labels.YVar = Reporting.StringTable.ReadString(567892)
        SPIn.Labels.LabelT = Reporting.StringTable.ReadString(567922)
        SPIn.DataLabelVar = 0
        SPIn.Labels.LabelX = SPIn.Labels.XVar
        SPIn.Labels.LabelY = SPIn.Labels.YVar
        SPIn.Labels.TextLabel1 = ""
        SPIn.OutMsg = SPIn.Labels.LabelT
        SPIn.Labels.LoadVariableInfo(0, 0, 0)

        SPIn.PlotSubType = _panelObjects(MaxLooks).PlotSubType
        SPIn.ShowRadiusPct = _panelObjects(MaxLooks).ShowRadiusPct
        SPIn.ShowAlpha = _panelObjects(MaxLooks).ShowAlpha
        SPIn.ShowNoInt = _panelObjects(MaxLooks).ShowNoInt
        SPIn.NumRows = LastStage
        ' PLT spans 0 to LastStage. Element 0 is never filled, because the data loop is one-based
        ' like the look arrays.
        ReDim PLT(LastStage)


        SPIn.GSParms = CType(_groupSequential.GSParms.Clone(), Reporting.GroupSequentialPlotSetup.SPL_GSType)
        ' These settings are changed on the Clone result, not on _groupSequential.GSParms itself.
        SPIn.GSParms.GSPlotType = 3
        SPIn.GSParms.CrossedEfficacy = 3
        SPIn.GSParms.CrossedFutility = _CrossType.CrossFutility
        'Make a table of labels.
        SPIn.GSParms.GSDesign = _looks(0).GSDesign
        SPIn.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Ten slots are allocated, but labels are written only to indices 1 to 7.
        ReDim SPIn.GSParms.OrigLabel(9)
        ReDim SPIn.GSParms.ActiveLabel(9)
        SPIn.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        SPIn.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        SPIn.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        SPIn.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        SPIn.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
        'Change names depending on design type.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
        End If
        ' Must run after the design-specific replacements above, or the active labels would keep
        ' the default names.
        SPIn.GSParms.BuildActiveLabels()
        ' LineUpDown has to exist before SetLineUpDown writes into indices 2 to 5. Entries it does
        ' not touch keep their ReDim default of 0.
        ReDim SPIn.GSParms.LineUpDown(9)
        SetLineUpDown(SPIn)         'Initialize the array LineUpDown.

        'Load the data.
        For i As Integer = 1 To LastStage
            With PLT(i)
                .Text = _subjects(i).Row.ToString()
                .W = 1.0
                .F = 1.0
                ' Looks not yet reached get the -1.7E+308 sentinel instead of a Z value. The check
                ' routines treat the same sentinel as "skip".
                If i <= C Then .Y = _looks(i).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                ' The BE test direction at look C decides which tail each bound comes from. ABOVE
                ' takes efficacy from BE's upper bound and BH's lower bound, and futility from
                ' BFE's lower bound and BFH's upper bound. BELOW swaps every side. Any other
                ' direction leaves the four GS fields at their defaults.
                Select Case _looks(C).BE.TestDirection
                    Case Enums.TAIL.ABOVE
                        .GS(0).Eff1 = _looks(C).BE.HiBndZ(i)
                        .GS(0).Eff2 = _looks(C).BH.LoBndZ(i)
                        .GS(0).Fut1 = _looks(C).BFE.LoBndZ(i)
                        .GS(0).Fut2 = _looks(C).BFH.HiBndZ(i)
                    Case Enums.TAIL.BELOW
                        .GS(0).Eff1 = _looks(C).BE.LoBndZ(i)
                        .GS(0).Eff2 = _looks(C).BH.HiBndZ(i)
                        .GS(0).Fut1 = _looks(C).BFE.HiBndZ(i)
                        .GS(0).Fut2 = _looks(C).BFH.LoBndZ(i)
                End Select

                ' A missing bound of either sign becomes the same -1.7E+308 sentinel used for
                ' unreached Z values, so all four bounds share one absent marker.
                If .GS(0).Fut1 = _missingValue Or .GS(0).Fut1 = -_missingValue Then .GS(0).Fut1 = -1.7E+308
                If .GS(0).Fut2 = _missingValue Or .GS(0).Fut2 = -_missingValue Then .GS(0).Fut2 = -1.7E+308
                If .GS(0).Eff1 = _missingValue Or .GS(0).Eff1 = -_missingValue Then .GS(0).Eff1 = -1.7E+308
                If .GS(0).Eff2 = _missingValue Or .GS(0).Eff2 = -_missingValue Then .GS(0).Eff2 = -1.7E+308

                .GS(0).Info = _looks(C).InfoVal(i)
                ' Total sample size is the sum of the two arms; for example, N1 = 40 and N2 = 42
                ' give N = 82.
                .GS(0).N = _looks(C).N1(i) + _looks(C).N2(i)
                .GS(0).N1 = _looks(C).N1(i)
                .GS(0).N2 = _looks(C).N2(i)
                .GS(0).Look = i
                ' The crossing flag recorded for this look by the boundary checks. A look that was
                ' never flagged carries whatever _boundaryFlags already held.
                .GS(0).ZType = _boundaryFlags(i)
                ' Both branches yield _looks(C).InfoVal(i), because Info was set from that value a
                ' few lines above.
                If i > C Then
                    .X = _looks(C).InfoVal(i)
                Else
                    .X = PLT(i).GS(0).Info
                End If
            End With
        Next i

        If LastStage > 0 Then
            With SPIn
                .NumRows = LastStage
                ' The plot is appended only after every point is filled. PLT is passed whole,
                ' including its unused element 0.
                Reporting.PlotFrameLayout.AppendOutputAndPlot(0, SPIn, PLT, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(MaxLooks).V(0), _panelForm)
            End With
        End If

    End Sub


    ''' <summary>
    ''' Marks each boundary line index 2 to 5 with 0 or 1, depending on the design and on
    ''' AlternativeHypo being 1 or 2. Designs 2, 5 and 8 ignore AH, matching the check routines that
    ''' force AH to 2 for them. For an AH other than 1 or 2, designs that switch on AH write
    ''' nothing.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef SPIn As Reporting.LegendStructures.SpInParmsType)
        Dim AH As Integer = _looks(0).AlternativeHypo
        Select Case _looks(0).GSDesign
            Case 1
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(2) = 0
                    Case 2
                        SPIn.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                SPIn.GSParms.LineUpDown(2) = 1
                SPIn.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(2) = 0
                        SPIn.GSParms.LineUpDown(3) = 1
                    Case 2
                        SPIn.GSParms.LineUpDown(2) = 1
                        SPIn.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(2) = 0
                        SPIn.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPIn.GSParms.LineUpDown(2) = 1
                        SPIn.GSParms.LineUpDown(4) = 0
                End Select
            Case 5
                SPIn.GSParms.LineUpDown(2) = 1
                SPIn.GSParms.LineUpDown(4) = 0
                SPIn.GSParms.LineUpDown(3) = 0
                SPIn.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(2) = 0
                        SPIn.GSParms.LineUpDown(4) = 1
                        SPIn.GSParms.LineUpDown(3) = 1
                        SPIn.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPIn.GSParms.LineUpDown(2) = 1
                        SPIn.GSParms.LineUpDown(4) = 0
                        SPIn.GSParms.LineUpDown(3) = 0
                        SPIn.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPIn.GSParms.LineUpDown(4) = 0
                End Select
            Case 8
                SPIn.GSParms.LineUpDown(4) = 0
                SPIn.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case AH
                    Case 1
                        SPIn.GSParms.LineUpDown(4) = 1
                        SPIn.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPIn.GSParms.LineUpDown(4) = 0
                        SPIn.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub


#End Region

#Region "Outcome Zone"

    ''' <summary>
    ''' ReportRow chooses the look whose bounds every comparison uses. Each look from 1 to
    ''' _groupCount has its own Z tested against that row's bound at the same index. A design code
    ''' outside 1 to 9 runs no check at all.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal ReportRow As Integer)

        ' Cumulative lower spending at index 0 is reset to zero before any look is examined.
        _looks(ReportRow).BE.LoSpentCum(0) = 0
        For i As Integer = 1 To _groupCount
            Select Case _looks(0).GSDesign
                Case 1
                    OneSidedType1(ReportRow, i)
                Case 2, 3
                    Twosided345(ReportRow, i)
                Case 4
                    Twosided1(ReportRow, i)
                Case 5, 6
                    Twosided356(ReportRow, i)
                Case 7
                    OneSidedType(ReportRow, i)
                Case 8
                    ' Designs 8 and 9 share one routine, which tells them apart through GSDesign
                    ' itself.
                    OneSidedType8and9(ReportRow, i)
                Case 9
                    OneSidedType8and9(ReportRow, i)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Tests efficacy on one tail only, with no futility test. With AH 2, Z is checked against BE's
    ''' upper bound; otherwise against BE's lower bound. For example, Z = 2.5 against an upper bound
    ''' of 2.2 flags CrossEfficacy.
    ''' </summary>
    Private Sub OneSidedType1(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)
            m = Reporting.StringTable.ReadString(1119611)
            ' The plot's sentinel for an unreached look skips every comparison, so that look's
            ' flag is left untouched.
            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then
                'Always compare to BE.HiBndZ
                If _looks(IR).Z > .BE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119628) : _boundaryFlags(IR) = _CrossType.CrossEfficacy   'Cross Efficacy
                End If
            Else
                'Always compare to BE.LoBndZ
                If _looks(IR).Z < .BE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119628) : _boundaryFlags(IR) = _CrossType.CrossEfficacy   'Cross Efficacy
                End If
            End If
        End With
    End Sub

    Private Sub Twosided345(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)
            ' Design 2 forces AH to 2 in _looks(0), a change that persists for later looks and for
            ' the plot's GSDirection.
            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

            m = Reporting.StringTable.ReadString(1119611)

            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then
                'Always Compare With BE
                If _looks(IR).Z > .BE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119679) : _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    'Compare with BH for the Lower Tail

                ElseIf _looks(IR).Z < .BH.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119716)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy   'Cross Efficacy
                End If

            Else
                'Alternative Hypothesis is Less
                'Always Compare with BE for Low Tail
                If _looks(IR).Z < .BE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119679)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy   'Cross Efficacy

                    'Compare with BH for the High Tail
                ElseIf _looks(IR).Z > .BH.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119716)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy   'Cross Efficacy
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Pairs an efficacy test against BE on the alternative's tail with a futility test against BFE
    ''' on the opposite tail. With AH 2, Z = -1.0 against BE upper 2.0 and BFE lower -0.5 fails the
    ''' first test and passes the second, so it is flagged CrossFutility.
    ''' </summary>
    Private Sub Twosided1(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)

            m = Reporting.StringTable.ReadString(1119611)

            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then

                'Twosided 1 uses BFE.LoBndZ as its futility bound in Lower Area.


                'always compare with BE
                If _looks(IR).Z > .BE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119753)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    'Always compare with BFE in this case for the Low Tail
                ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119786)
                    _boundaryFlags(IR) = _CrossType.CrossFutility
                End If

            Else
                'Alternative Hypothesis is Less

                'Twosided 1 uses BFE.HiBndZ as the futility bound in the Upper area

                'Always compare with BE for Low Tail
                If _looks(IR).Z < .BE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119753)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    'Always compare with BFE.HiBndZ for futility.
                ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119786)
                    _boundaryFlags(IR) = _CrossType.CrossFutility
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Design 5 is forced to AH 2, and design 6 uses its stored AH. The AH 2 branch first asks
    ''' whether Z lies above BFH's upper bound. If so, it flags efficacy above BE's upper bound, or
    ''' else futility below BFE's lower bound. If Z is instead below BFE's lower bound, only a
    ''' further drop below BH's lower bound counts, as efficacy. Otherwise BH's lower bound and BE's
    ''' upper bound are each tested for efficacy.
    ''' </summary>
    Private Sub Twosided356(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)
            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

            m = Reporting.StringTable.ReadString(1119611)

            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then

                ' Example: Z = 3.0 with BFH upper 0.5 and BE upper 2.8 enters here and is flagged
                ' CrossEfficacy.
                If _looks(IR).Z > .BFH.HiBndZ(IR) Then
                    If _looks(IR).Z > .BE.HiBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119819)    'Above .BE.HiBndZ
                        _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119866) 'Cross Futility Bnd
                        _boundaryFlags(IR) = _CrossType.CrossFutility
                    End If
                ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                    'Lower tail
                    If _looks(IR).Z < .BH.LoBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119950)
                        _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    End If
                ElseIf _looks(IR).Z < .BH.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119716)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                ElseIf _looks(IR).Z > .BE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119679)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                End If
            Else ' Always Compare .Z with BFH
                'ALTERNATIVE HYPOTHESIS IS LESS
                If _looks(IR).Z < .BFH.LoBndZ(IR) Then
                    If _looks(IR).Z < .BE.LoBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119819)
                        _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119866)
                        _boundaryFlags(IR) = _CrossType.CrossFutility
                    End If
                ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                    If _looks(IR).Z > .BH.HiBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119950)
                        _boundaryFlags(IR) = _CrossType.CrossEfficacy
                    End If
                ElseIf _looks(IR).Z > .BH.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119716)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                ElseIf _looks(IR).Z < .BE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119679)
                    _boundaryFlags(IR) = _CrossType.CrossEfficacy
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Used for design 7. A Z beyond BE on the alternative's tail takes the empty branch, so it is
    ''' neither flagged nor tested against BFE. Only a Z past BFE on the opposite tail is recorded,
    ''' as CrossFutility.
    ''' </summary>
    Private Sub OneSidedType(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)
            m = Reporting.StringTable.ReadString(1119611)
            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then
                'Compare with Bound Futility
                If _looks(IR).Z > .BE.HiBndZ(IR) Then
                ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119786)    'Cross Futility
                    _boundaryFlags(IR) = _CrossType.CrossFutility
                End If
            Else
                If _looks(IR).Z < .BE.LoBndZ(IR) Then
                ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                    m = Reporting.StringTable.ReadString(1119786)    'Cross Futility
                    _boundaryFlags(IR) = _CrossType.CrossFutility
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Design 8 is forced to AH 2, and design 9 keeps its stored AH. The nesting follows
    ''' Twosided356, but every efficacy branch here is empty. The only flag ever written is
    ''' CrossFutility, from the test against BFE nested under the BFH comparison.
    ''' </summary>
    Private Sub OneSidedType8and9(ByVal ReportRow As Integer, ByVal IR As Integer)
        Dim m As String
        With _looks(ReportRow)
            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

            m = Reporting.StringTable.ReadString(1119611)

            If _looks(IR).Z = -1.7E+308 Then
                m = ""
            ElseIf _looks(0).AlternativeHypo = 2 Then

                ' CrossFutility is reached only when Z is above BFH's upper bound, not above BE's
                ' upper bound, and below BFE's lower bound. That requires BFE's lower bound to sit
                ' above BFH's upper bound at this look.
                If _looks(IR).Z > .BFH.HiBndZ(IR) Then
                    If _looks(IR).Z > .BE.HiBndZ(IR) Then
                    ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119866)    'Cross Futility Bnd
                        _boundaryFlags(IR) = _CrossType.CrossFutility
                    End If
                ElseIf _looks(IR).Z < .BFE.LoBndZ(IR) Then
                    If _looks(IR).Z < .BH.LoBndZ(IR) Then
                    End If
                Else
                    If _looks(IR).Z < .BH.LoBndZ(IR) Then
                    ElseIf _looks(IR).Z > .BE.HiBndZ(IR) Then
                    End If
                End If

            Else ' Always Compare .Z with BFH
                'ALTERNATIVE HYPOTHESIS IS LESS

                If _looks(IR).Z < .BFH.LoBndZ(IR) Then
                    'Cross efficacy bound is .BE.LoBndZ
                    If _looks(IR).Z < .BE.LoBndZ(IR) Then
                    ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                        m = Reporting.StringTable.ReadString(1119866)    'Cross Futility Bnd
                        _boundaryFlags(IR) = _CrossType.CrossFutility
                    End If
                ElseIf _looks(IR).Z > .BFE.HiBndZ(IR) Then
                    'Cross efficacy bound is .BH.HiBndZ
                    If _looks(IR).Z > .BH.HiBndZ(IR) Then
                    End If
                Else
                    If _looks(IR).Z > .BH.HiBndZ(IR) Then
                    ElseIf _looks(IR).Z < .BE.LoBndZ(IR) Then
                    End If
                End If

            End If
        End With
    End Sub

#End Region

End Class
End Namespace
