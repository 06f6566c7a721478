' Builds the per-look tables of sample sizes and statistical information for a two-group
' comparison of means, then records how many stages are final. ComputeStages runs in three phases.
' First it fills the planned table in _looks(0) from its total sizes N1(0) and N2(0) and its
' planned information proportions. Next, each table from 1 to NumStages-1 takes the observed sizes
' of looks up to _lastIndex and projects the looks after them. Last, it builds the graph table in
' _looks(NumStages) by reading the earlier tables, so the phases must keep this order.
' SetFinalStages copies _lastIndex into IntSetting07 and into every entry's NumStagesFinal.
Imports Reporting
Imports Reporting.GroupSequentialModule

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans


    ''' <summary>
    ''' Only InfoVal and InfoMaxVal of _looks(0) are reallocated here, so N1, N2, InfoPropsAct,
    ''' Sig1K and Sig2K of _looks(0) must already span indices 0 to NumStages, with N1(0) and N2(0)
    ''' holding the planned totals.
    ''' </summary>
    Private Sub ComputeStages()
        Dim startProp, endProp, curProp, baseProp, ratio As Double
        Dim stage, look, graphLook, copyLook As Integer

        ' Index k stands for look k, and slot 0 is later set to the final stage's maximum.
        _looks(0).InfoVal = New Double(_looks(0).NumStages) {}
        _looks(0).InfoMaxVal = New Double(_looks(0).NumStages) {}

        'INFORMATION IN STAGE ONE ASSUMED CONSTANT FOR ALL GRAPHS BUT MAXIMUM VARIES
        'Calculate Variables and Assign to Stage One
        For stage = 1 To _looks(0).NumStages
            ' The planned size at a look is the total scaled by that look's planned proportion:
            ' N1(0) = 100 and InfoPropsAct(1) = 0.25 give N1(1) = 25.
            _looks(0).N1(stage) = _looks(0).N1(0) * _looks(0).InfoPropsAct(stage)
            _looks(0).N2(stage) = _looks(0).N2(0) * _looks(0).InfoPropsAct(stage)
            ' The maximum uses the full planned sizes, not this stage's share, so it changes from
            ' stage to stage only through Sig1K and Sig2K.
            _looks(0).InfoMaxVal(stage) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(stage), _looks(0).Sig2K(stage), _looks(0).N1(0), _looks(0).N2(0))
            _looks(0).InfoVal(stage) = _looks(0).InfoPropsAct(stage) * _looks(0).InfoMaxVal(stage)
        Next

        'Assign Maximum Stage as a Constant for All Other Stages
        _looks(0).InfoMaxVal(0) = _looks(0).InfoMaxVal(_looks(0).NumStages)
        ' This is kept fixed for all projected looks. If N2(0) is zero the Double division gives
        ' Infinity or NaN rather than an exception.
        ratio = _looks(0).N1(0) / _looks(0).N2(0)
        'CREATE OUTPUT FOR OTHER TABLES WITH INCREASING INFOMATION
        For stage = 1 To (_looks(0).NumStages - 1)

            'Assign Stages
            With _looks(stage)
                ' Each intermediate table is rebuilt on every call, so no values survive from an
                ' earlier run; M1 and M2 are left alone because later tables read observed sizes
                ' from them.
                .InfoPropsAct = New Double(_looks(0).NumStages) {}
                .InfoVal = New Double(_looks(0).NumStages) {}
                .InfoMaxVal = New Double(_looks(0).NumStages) {}
                .N1 = New Double(_looks(0).NumStages) {}
                .N2 = New Double(_looks(0).NumStages) {}
                .FinalN1 = New Double(_looks(0).NumStages) {}
                .FinalN2 = New Double(_looks(0).NumStages) {}
                .N1In = New Double(_looks(0).NumStages) {}
                .N2In = New Double(_looks(0).NumStages) {}
            End With

            'Assign Variables
            For look = 1 To _looks(0).NumStages
                ' Tables up to _lastIndex mix observed and projected looks, while tables beyond it
                ' repeat the plan in _looks(0).
                If stage <= _lastIndex Then
                    ' Looks up to the table's own stage take actual sizes. Because look counts
                    ' upward, this branch has already filled InfoPropsAct(stage) before the
                    ' projection below reads it.
                    If look <= stage Then
                        _looks(stage).N1(look) = _looks(look).M1.N
                        _looks(stage).N2(look) = _looks(look).M2.N
                        _looks(stage).InfoVal(look) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(look), _looks(0).Sig2K(look), _looks(stage).N1(look), _looks(stage).N2(look))
                        _looks(stage).InfoMaxVal(look) = _looks(0).InfoMaxVal(look)
                        ' Solves 1/(Sig1K²/N1 + Sig2K²/N2) = InfoMaxVal with N1 = ratio × N2. For
                        ' example, InfoMaxVal 2, both sigmas 1 and ratio 1 give FinalN2 = 2 × (1 +
                        ' 1) = 4, and FinalN1 = 4.
                        _looks(stage).FinalN2(look) = _looks(stage).InfoMaxVal(look) * ((_looks(0).Sig1K(look) ^ 2 / ratio) + (_looks(0).Sig2K(look) ^ 2))
                        _looks(stage).FinalN1(look) = _looks(stage).FinalN2(look) * ratio
                        ' The proportion comes from the actual sizes, so it can differ from the
                        ' planned one.
                        _looks(stage).InfoPropsAct(look) = _looks(stage).InfoVal(look) / _looks(stage).InfoMaxVal(look)
                    Else
                        'Create Variables for stages following input
                        If MeanType.RemainLookProps = 0 Then 'If set to Equal
                            ' Maps the planned range from baseProp to 1 onto the range from the
                            ' observed startProp to 1. With planned proportions 0.25, 0.5, 0.75
                            ' and 1 and an observed 0.4 at stage 1, look 2 becomes 0.4 + 0.6 ×
                            ' 0.25 / 0.75 = 0.6, and look 4 stays 1.
                            startProp = _looks(stage).InfoPropsAct(stage) : endProp = 1 : curProp = _looks(0).InfoPropsAct(look) : baseProp = _looks(0).InfoPropsAct(stage)
                            _looks(stage).InfoPropsAct(look) = startProp + (endProp - startProp) * (curProp - baseProp) / (endProp - baseProp)
                        Else ''If set to Every Other Look
                            'Calculate Information Proportion and if less than previous stage place information on continued line
                            _looks(stage).InfoPropsAct(look) = _looks(0).InfoPropsAct(look)
                            ' The planned value is kept unless it falls below the previous look's
                            ' value in this table, which may be the observed proportion; in that
                            ' case it is rescaled as in the Equal branch.
                            If _looks(stage).InfoPropsAct(look) < _looks(stage).InfoPropsAct(look - 1) Then
                                startProp = _looks(stage).InfoPropsAct(stage) : endProp = 1 : curProp = _looks(0).InfoPropsAct(look) : baseProp = _looks(0).InfoPropsAct(stage)
                                _looks(stage).InfoPropsAct(look) = startProp + (endProp - startProp) * (curProp - baseProp) / (endProp - baseProp)
                            End If
                        End If
                        'Create Variables for stages following input
                        _looks(stage).InfoMaxVal(look) = _looks(stage).InfoMaxVal(look - 1)  'Constant Going Forward
                        ' The maximum from the last observed look carries forward unchanged, so
                        ' every projected look in this table shares it.
                        _looks(stage).InfoVal(look) = _looks(stage).InfoMaxVal(look) * _looks(stage).InfoPropsAct(look)
                        _looks(stage).FinalN2(look) = _looks(stage).InfoMaxVal(look) * ((_looks(0).Sig1K(look) ^ 2 / ratio) + (_looks(0).Sig2K(look) ^ 2))
                        _looks(stage).FinalN1(look) = _looks(stage).FinalN2(look) * ratio

                        'Create Maximum Input
                        _looks(stage).N1(look) = _looks(stage).FinalN1(look) * _looks(stage).InfoPropsAct(look)
                        ' Projected sizes are the projected final sizes scaled by the projected
                        ' proportion.
                        _looks(stage).N2(look) = _looks(stage).FinalN2(look) * _looks(stage).InfoPropsAct(look)
                    End If
                Else
                    'Create Stages Identical to Output only Increasing Information
                    _looks(stage).N1(look) = _looks(0).N1(look)
                    _looks(stage).N2(look) = _looks(0).N2(look)
                    ' Final sizes are the plan's sizes at the last look, so InfoMaxVal below is
                    ' the information of the whole planned study.
                    _looks(stage).FinalN1(look) = _looks(0).N1(_looks(0).NumStages)
                    _looks(stage).FinalN2(look) = _looks(0).N2(_looks(0).NumStages)
                    _looks(stage).InfoVal(look) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(look), _looks(0).Sig2K(look), _looks(stage).N1(look), _looks(stage).N2(look))
                    _looks(stage).InfoMaxVal(look) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(look), _looks(0).Sig2K(look), _looks(stage).FinalN1(look), _looks(stage).FinalN2(look))
                    _looks(stage).InfoPropsAct(look) = _looks(0).InfoPropsAct(look)
                End If
            Next look
        Next stage

        'CREATE GRAPH TABLE
        With _looks(_looks(0).NumStages)
            .InfoPropsAct = New Double(_looks(0).NumStages) {}
            .InfoVal = New Double(_looks(0).NumStages) {}
            .InfoMaxVal = New Double(_looks(0).NumStages) {}
            .N1 = New Double(_looks(0).NumStages) {}
            .N2 = New Double(_looks(0).NumStages) {}
            .FinalN1 = New Double(_looks(0).NumStages) {}
            .FinalN2 = New Double(_looks(0).NumStages) {}
            .N1In = New Double(_looks(0).NumStages) {}
            .N2In = New Double(_looks(0).NumStages) {}

            ' The graph table uses observed data only when the last observed index reaches the
            ' final stage; otherwise it repeats the plan.
            If _lastIndex = _looks(0).NumStages Then
                'PUT IN MAXIMUM VARIABLE AS CONSTANT IN FINAL STAGE (GRAPH TABLE)
                For graphLook = 1 To _looks(0).NumStages - 1
                    ' Each earlier look comes from the diagonal, meaning table k's entry at look
                    ' k, which the stage loop filled from observed sizes.
                    .N1(graphLook) = _looks(graphLook).M1.N
                    .N2(graphLook) = _looks(graphLook).M2.N
                    .InfoPropsAct(graphLook) = _looks(graphLook).InfoPropsAct(graphLook)
                    .FinalN1(graphLook) = _looks(graphLook).FinalN1(graphLook)
                    .FinalN2(graphLook) = _looks(graphLook).FinalN2(graphLook)
                    .InfoVal(graphLook) = _looks(graphLook).InfoVal(graphLook)
                    .InfoMaxVal(graphLook) = _looks(graphLook).InfoMaxVal(graphLook)
                Next
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                ' At the final look the observed sizes are also the final sizes, so the proportion
                ' is fixed at 1 and InfoVal equals InfoMaxVal. Both use the Sig1K(0) and Sig2K(0)
                ' entries.
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                'PUT IN MAXIMUM VARIABLE AS CONSTANT IN FINAL STAGE (NOT IN GRAPH TABLE)
            Else
                For copyLook = 1 To _looks(0).NumStages
                    ' These lines build the same planned copy as the tables beyond _lastIndex in
                    ' the stage loop.
                    .N1(copyLook) = _looks(0).N1(copyLook)
                    .N2(copyLook) = _looks(0).N2(copyLook)
                    .FinalN1(copyLook) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(copyLook) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(copyLook) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(copyLook), _looks(0).Sig2K(copyLook), .N1(copyLook), .N2(copyLook))
                    .InfoMaxVal(copyLook) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(copyLook), _looks(0).Sig2K(copyLook), .FinalN1(copyLook), .FinalN2(copyLook))
                    .InfoPropsAct(copyLook) = _looks(0).InfoPropsAct(copyLook)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes _lastIndex into _looks(0) through _looks(_groupCount) inclusive, so _looks needs at
    ''' least _groupCount + 1 entries.
    ''' </summary>
    Private Sub SetFinalStages()
        Dim index As Integer
        IntSetting07 = _lastIndex
        For index = 0 To _groupCount 'LAST
            _looks(index).NumStagesFinal = _lastIndex
        Next index
    End Sub

End Class
End Namespace
