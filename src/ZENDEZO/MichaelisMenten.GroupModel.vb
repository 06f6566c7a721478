' Sets up, checks and reports the per-group two-parameter curve fit of the MichaelisMenten class.
' ParseBoundsFromPanel copies one parameter's lower, start and upper values from the panel into
' CFT.Bound(J). InitializeGroupModel sizes the group arrays, calls LoadBetaBounds to match the
' letters A and B to those bounds, builds the model text and seeds the starting betas, so the
' bounds must be parsed before it runs. BuildResultsDisplay sets up
' GlobalSettings.CurrentProcDataStorage from _plotObjects, and WriteGroupResults then fills that
' storage with each group's predictions.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

    Private Sub WriteGroupResults(ByVal G As Integer)
        Dim Row, Col As Integer
        Dim PredValues As RegressionModule.PredValueType
        Dim XRow As Integer
        Dim D() As RegressionModule.CFDataType
        ' When output storage is inactive, nothing is computed or stored, and the cancel poll
        ' below is skipped too.
        If GlobalSettings.CurrentProcDataStorage.Active = False Then Return
        For XRow = 1 To _groups(G).NumObs
            D = _groups(G).D
            Row = XRow
            ' PredValues is filled fresh for each 1-based observation, so the columns stored below
            ' all describe the same point.
            CurveModels.ComputePrediction(XRow, _fit, _groups(G), PredValues)
            For Col = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                ' Columns 1 to 4 map in turn to fitted value, lower limit, upper limit and
                ' residual. Inactive columns, and any column above 4, are skipped.
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(Col) = True Then
                    Select Case Col
                        Case 1
                            ' D(Row).Row gives the source data row, so results land next to the
                            ' observation they came from rather than at its place within the
                            ' group.
                            ProcDataHelpers.StoreDouble(PredValues.Yhat, D(Row).Row, Col, 0)
                        Case 2
                            ProcDataHelpers.StoreDouble(PredValues.LCL, D(Row).Row, Col, 0)
                        Case 3
                            ProcDataHelpers.StoreDouble(PredValues.UCL, D(Row).Row, Col, 0)
                        Case 4
                            ProcDataHelpers.StoreDouble(PredValues.Resid, D(Row).Row, Col, 0)
                    End Select
                End If
            Next
        Next
        ChartHelpers.PollForCancel()
    End Sub

    Private Sub BuildResultsDisplay()
        Dim Parms(4) As String
        Dim Msg() As String

        ' The caption suffix is added only when GVar is positive; otherwise it is empty and the
        ' captions are used as they are.
        Dim LabelCaption As String = If(_fit.GVar <= 0, "", StringTable.ReadString(536190) + ProcDataHelpers.FormatValueLabel(0, 0.0#, 0, _fit.GVar))

        ReDim Msg(4)

        Parms(1) = CStr(_plotObjects(159).LblCaptionOut) + LabelCaption
        Msg(2) = StringTable.ReadString(935436)
        Parms(2) = CStr(_plotObjects(160).LblCaptionOut) + LabelCaption
        Msg(3) = StringTable.ReadString(935471)
        Parms(3) = CStr(_plotObjects(161).LblCaptionOut) + LabelCaption
        Parms(4) = CStr(_plotObjects(162).LblCaptionOut) + LabelCaption

        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {159, 160, _
            161, 162}, Nothing, 1, "", "", 163, _
            164, 165, 166, 167, _
            168, 169, 170, _
            Msg, Parms, Nothing, _plotObjects, "")
        ' Passes a storage setup error on to the fit, so the caller sees it through _fit.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _fit.FormError = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub

    Private Sub ParseBoundsFromPanel(ByRef J As Integer, ByRef CFT As RegressionModule.CFitType, ByRef BoundPtr As Integer, ByRef OptionPtr As Integer, ByRef LowerPtr As Integer, ByRef StartPtr As Integer, ByRef UpperPtr As Integer, ByRef PanelPointer() As Reporting2.PanelObjType)
        Dim LowerText, StartText, UpperText As String

        With CFT.Bound(J)
            If J = 1 Then
                .Parm = StringTable.ReadString(2962)
            Else
                .Parm = StringTable.ReadString(2942)
            End If
            ' Parm0 keeps the panel text for this parameter, and LoadBetaBounds later copies it
            ' into BName0.
            .Parm0 = Trim$(PanelPointer(BoundPtr).V(0))
            LowerText = ""
            StartText = ""
            UpperText = ""
            ' An option value of 0 ignores the panel fields and uses the same three keywords a
            ' user could type, giving the default bounds and start.
            If (PanelPointer(OptionPtr).V(0) = 0) Then
                LowerText = StringTable.ReadString(951252)
                StartText = StringTable.ReadString(244240)
                UpperText = StringTable.ReadString(2942)
            Else
                LowerText = UCase$(Trim$(PanelPointer(LowerPtr).V(0)))
                StartText = UCase$(Trim$(PanelPointer(StartPtr).V(0)))
                UpperText = UCase$(Trim$(PanelPointer(UpperPtr).V(0)))
            End If

            '   LowerBound
            If LowerText = StringTable.ReadString(951252) Then
                ' The keywords map to ±1e9, which stand in for an open bound.
                .Lower = -1000000000.0#
            ElseIf LowerText = StringTable.ReadString(2942) Then
                .Lower = 1000000000.0#
            Else
                .Lower = SpecialFunctions.ParseDouble(LowerText)
            End If

            '   UpperBound
            If UpperText = StringTable.ReadString(951252) Then
                .Upper = -1000000000.0#
            ElseIf UpperText = StringTable.ReadString(2942) Then
                .Upper = 1000000000.0#
            Else
                .Upper = SpecialFunctions.ParseDouble(UpperText)
            End If
            '   Check case of Lower and Upper equal
            If .Lower = .Upper Then
                ' Equal bounds are widened so the range has width. For example, 0 and 0 give Upper
                ' = ChartScale, 5 and 5 give 5 + 5 + ChartScale, and -4 and -4 give -4 + 4 +
                ' ChartScale = ChartScale.
                If .Lower = 0.0# Then
                    .Upper = GlobalSettings.ChartScale
                Else
                    .Upper = .Lower + System.Math.Abs(.Lower) + GlobalSettings.ChartScale
                End If
            End If
            '   Make certain Upper > Lower
            If .Lower > .Upper Then
                ' Reversed bounds are swapped rather than rejected, so Lower <= Upper holds from
                ' here on.
                SpecialFunctions.Swap(.Upper, .Lower)
            End If
            '   Get Starting Value
            If Trim$(StartText) = StringTable.ReadString(244240) Then
                .Start = 0.0#
                .StartFlag = 0
            Else
                .Start = SpecialFunctions.ParseDouble(StartText)
                .StartFlag = 1
                ' A start outside the bounds is reset to the middle of the range. For example,
                ' bounds 0 and 10 with start 15 give 5. StartFlag stays 1 either way.
                If .Start < .Lower Or .Start > .Upper Then
                    .Start = (.Upper + .Lower) / 2.0#
                End If
            End If
        End With
    End Sub

    Private Sub InitializeGroupModel(ByRef CFT As RegressionModule.CFitType, ByRef FGT As RegressionModule.CFGroupType)
        Dim BND As Integer
        Dim BoundIndex, MPOK As Integer
        Dim SV() As Double

        ' Every per-parameter array is sized to MaxBetas and indexed from 1, which is the indexing
        ' LoadBetaBounds and the loops below rely on.
        ReDim SV(CFT.MaxBetas)
        ReDim FGT.BName(CFT.MaxBetas)
        ReDim FGT.BName0(CFT.MaxBetas)
        ReDim FGT.Beta(CFT.MaxBetas)
        ReDim FGT.FBeta(CFT.MaxBetas)
        ReDim FGT.FBnd(CFT.MaxBetas)
        ReDim FGT.LBnd(CFT.MaxBetas)
        ReDim FGT.UBnd(CFT.MaxBetas)
        ReDim FGT.SV(CFT.MaxBetas)
        ReDim FGT.SVFlag(CFT.MaxBetas)

        '   Michaelis-Menten Equation
        Select Case CFT.FPT.ModelType
            Case 8
                FGT.Model = StringTable.ReadString(959097)
                FGT.Model0 = StringTable.ReadString(1230969)
                FGT.Mdl = StringTable.ReadString(959116)
                CFT.FPT.PlotModel = StringTable.ReadString(959151)
                FGT.NumParms = 2
                LoadBetaBounds(BoundIndex, CFT, FGT, MPOK)
                ' When a letter has no matching bound, FormError is already set. The model text
                ' and starting betas are then left unset.
                If MPOK = 1 Then Exit Sub
                ' Default starts are the largest transformed Y for the first parameter and a third
                ' of the largest transformed X for the second; for example, XTranMax 30 gives 10.
                SV(1) = CFT.FPT.YTranMax
                SV(2) = CFT.FPT.XTranMax / 3.0#

                For BND = 1 To FGT.NumParms
                    ' A start value the user typed (SVFlag nonzero) replaces the default.
                    If FGT.SVFlag(BND) Then
                        SV(BND) = FGT.SV(BND)
                    End If
                Next BND
        End Select

        '   Group Model Description
        FGT.Model = CFT.FPT.LabTranY + StringTable.ReadString(241810) + ListSamples.ReplaceWithMode(0, FGT.Model, StringTable.ReadString(295249), CFT.FPT.LabTranX)
        FGT.Model0 = CFT.FPT.LabTranY + StringTable.ReadString(566560) + ListSamples.ReplaceWithMode(0, FGT.Model0, StringTable.ReadString(1231000), CFT.FPT.LabTranX)
        ' The placeholders in Model0 are replaced by the panel names held in BName0(1) and
        ' BName0(2).
        FGT.Model0 = ListSamples.ReplaceWithMode(0, FGT.Model0, StringTable.ReadString(1231003), FGT.BName0(1))
        FGT.Model0 = ListSamples.ReplaceWithMode(0, FGT.Model0, StringTable.ReadString(1231006), FGT.BName0(2))

        CFT.FPT.Model = FGT.Model
        CFT.FPT.Model0 = FGT.Model0
        '   Set Starting Values
        For BND = 1 To 2
            FGT.Beta(BND) = SV(BND)
        Next
    End Sub

    Private Sub LoadBetaBounds(ByRef BoundIndex As Integer, ByRef CFT As RegressionModule.CFitType, ByRef FGT As RegressionModule.CFGroupType, ByRef Err As Integer)
        Dim BND As Integer
        Dim NumParms As Integer

        Err = 0
        '   Validate Boundaries
        For NumParms = 1 To FGT.NumParms
            FGT.FBnd(NumParms) = 1.0#
            ' Chr(NumParms + 64) names the parameters A, B, and so on. Each name must equal some
            ' CFT.Bound(1 or 2).Parm, as set by ParseBoundsFromPanel.
            FGT.BName(NumParms) = Chr(NumParms + 64)
            '   find index of Parm
            BoundIndex = 0
            ' Only Bound(1) and Bound(2) are searched. The first match wins, so if both carry the
            ' same name, the second is never used.
            For BND = 1 To 2
                If (FGT.BName(NumParms) = CFT.Bound(BND).Parm) Then
                    FGT.BName0(NumParms) = CFT.Bound(BND).Parm0
                    BoundIndex = BND
                    Exit For
                End If
            Next BND
            If BoundIndex = 0 Then
                CFT.FPT.FormError = StringTable.ReadString(952362) + FGT.BName(NumParms)
                Err = 1
                Exit Sub
            End If
            ' Copies the matched bound's range and start, including its StartFlag, into slot
            ' NumParms of the group.
            With CFT.Bound(BoundIndex)
                FGT.LBnd(NumParms) = .Lower
                FGT.UBnd(NumParms) = .Upper
                FGT.SVFlag(NumParms) = .StartFlag
                FGT.SV(NumParms) = .Start
            End With
        Next NumParms

    End Sub


End Class
End Namespace
