Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI
    Private Sub WriteGroupSequentialReport(iAna As Integer, ByRef iRow As Integer)

        Dim ZSE As Reporting2.RulerType

        iRow = 0
        Dim GlueStr As String
        Dim FirstOut As Integer = 0
        _looks(iAna).BE.LoSpentCum(0) = 0

        For i = 1 To StageCount
            If iRow = 0 Or FirstOut = 0 Then
                FirstOut = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & iAna.ToString(), 0, _heType)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(iAna).InfoMaxVal(iAna), _formatPattern), 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)                                    ' H1
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)
                PlotFrameLayout.AddBindingRules(_looks(0), _heType)
                Select Case _looks(0).GSDesign
                    Case 1
                        AutoReportModule.SetTabs(ZSE, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                    Case 2, 3
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        AutoReportModule.SetNineTabs(ZSE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                    Case 4
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        AutoReportModule.SetNineTabs(ZSE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                    Case 5, 6
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heType)

                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        End If
                        AutoReportModule.SetNineTabs(ZSE, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                    Case 7
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        AutoReportModule.SetNineTabs(ZSE, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)

                    Case 8, 9
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _heType)

                        If _looks(0).AlternativeHypo = 2 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _heType)
                        End If

                        AutoReportModule.SetNineTabs(ZSE, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
                        AutoReportModule.ApplyRulerJustifications(ZSE, _heType)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _heType)
                End Select
            End If

            iRow = iRow + 1

            If iAna = StageCount And i = StageCount And StageCount = _baselineIndex Then
                GlueStr = StringTable.ReadString(195739)
            Else
                GlueStr = ""
            End If

            _rowValues = New Object(20) {}

            Select Case _looks(0).GSDesign

                Case 1
                    _rowValues(0) = i.ToString()
                    If _looks(iAna).Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If
                    _rowValues(3) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)
                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119628)
                            End If
                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119628)
                            End If
                        End If
                    End If

                    _rowValues(4) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(4) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _heType, "", 0)
                    Continue For

                Case 2, 3

                    _rowValues(0) = i.ToString()

                    If _looks(iAna).Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)

                    If _looks(0).GSDesign = 2 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If

                    _rowValues(4) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)
                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119679)
                            ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BH.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119716)
                            End If
                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119679)
                            ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BH.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119716)
                            End If
                        End If
                    End If

                    _rowValues(5) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)


                Case 4

                    _rowValues(0) = i.ToString()

                    If _looks(iAna).Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If

                    _rowValues(4) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)
                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119786)
                            End If

                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119786)
                            End If

                        End If
                    End If

                    _rowValues(5) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)


                Case 5, 6

                    _rowValues(0) = i.ToString()

                    If _looks(iAna).Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)

                    If _looks(0).GSDesign = 5 Then
                        _looks(0).AlternativeHypo = 2
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFH.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFH.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If

                    _rowValues(6) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)
                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BFH.HiBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119866)
                                Else
                                    SE1 = StringTable.ReadString(1119913)
                                End If

                            ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BH.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119950)
                                Else
                                    SE1 = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BH.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119679)
                                End If
                            End If
                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BFH.LoBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119866)
                                Else
                                    SE1 = StringTable.ReadString(1119913)
                                End If

                            ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BH.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119950)
                                Else
                                    SE1 = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BH.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                    End If


                    _rowValues(7) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(7) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)

                Case 7

                    _rowValues(0) = i.ToString()

                    If _looks(iAna).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)
                    End If

                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If

                    _rowValues(4) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)

                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119786)
                            End If
                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119753)
                            ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                SE1 = StringTable.ReadString(1119786)
                            End If
                        End If
                    End If

                    _rowValues(5) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(5) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)

                Case 8, 9

                    _rowValues(0) = i.ToString()

                    If _looks(iAna).Z <> -1.7E+308 Then
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(i).Z, Header)
                    End If

                    If _looks(0).GSDesign = 8 Then
                        _looks(0).AlternativeHypo = 2
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFH.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    Else
                        _rowValues(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BE.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFE.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BH.HiBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                        _rowValues(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(iAna).BFH.LoBndZ(i)), _looks(iAna).df(i)), ErrorMessage)
                    End If

                    _rowValues(6) = GlueStr & ListSamples.FormatNumberValue(_looks(iAna).InfoPropsAct(i), _propsFormat)

                    Dim SE1 As String = StringTable.ReadString(1119611)
                    If _looks(i).Z = -1.7E+308 Then
                        SE1 = ""
                    Else
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > ConvertZtoT(_looks(iAna).BFH.HiBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119866)
                                Else
                                    SE1 = StringTable.ReadString(1119913)
                                End If

                            ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BFE.LoBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BH.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119950)
                                Else
                                    SE1 = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BH.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119679)
                                End If
                            End If

                        Else
                            If _looks(i).Z < ConvertZtoT(_looks(iAna).BFH.LoBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119819)
                                ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119866)
                                Else
                                    SE1 = StringTable.ReadString(1119913)
                                End If
                            ElseIf _looks(i).Z > ConvertZtoT(_looks(iAna).BFE.HiBndZ(i), _looks(iAna).df(i)) Then
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BH.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119950)
                                Else
                                    SE1 = StringTable.ReadString(1119997)
                                End If
                            Else
                                If _looks(i).Z > ConvertZtoT(_looks(iAna).BH.HiBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119716)
                                ElseIf _looks(i).Z < ConvertZtoT(_looks(iAna).BE.LoBndZ(i), _looks(iAna).df(i)) Then
                                    SE1 = StringTable.ReadString(1119679)
                                End If
                            End If
                        End If
                    End If

                    _rowValues(7) = SE1

                    If iAna < i Then
                        _rowValues(1) = ""
                        _rowValues(7) = ""
                    End If

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)

            End Select


        Next i
        If iAna = StageCount And StageCount = _baselineIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat) & StringTable.ReadString(201514), 0, _heType, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
