' Turns the current regression model into scatter-plot input for a report panel and opens the
' scatter-plot dialog with it. BuildPlotData first fills the plot parameters (form type, one
' group, axis and title labels chosen by PlotType), then walks every model row, computes per-row
' statistics into PrimarySeries, and appends one point per qualifying row. Coefficient, Result,
' PrimarySeries and _model are shared class state read or written here. The dialog is called only
' when at least one point was produced.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter


   Private Sub BuildPlotData(ByVal k As Integer, ByVal PlotType As Integer, ByVal Revised As Integer, ByVal I As Integer, ByVal Dimensions As Integer, ByRef NumPlotPnts As Integer, ByRef PlotStr() As String)

      Dim SInPnts As LegendStructures.SpInParmsType

      ' Sized 0..NumRows; filling starts at index 1, so slot 0 stays unused and jO is the count of
      ' filled points.
      Dim PlotPnts() As LegendStructures.PlotArrayType
      Dim j As Integer
      Dim sKey As Integer
      ' Counts accepted points; rows with sKey 0, or rows filtered out below, leave gaps in j but
      ' not in jO.
      Dim jO As Integer

      With SInPnts
         .Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1

         ListSamples.LoadDefaultSizes(.VariableLabels, 0)
         ' The maximum group number comes from panel I, while the subtype and show flags below
         ' come from panel Revised.
         .EditInteractive = CInt(_panelObjects(I).V(0)) 'max group number

         With _panelObjects(Revised)
            SInPnts.PlotSubType = .PlotSubType
            SInPnts.ShowRadiusPct = .ShowRadiusPct
            SInPnts.ShowAlpha = .ShowAlpha
            SInPnts.ShowNoInt = .ShowNoInt
         End With

         ' Every point goes into a single group named "1", matching the Group = 1 given to each
         ' point below.
         .Overlay = 0
         .NumGroups = 1
         ReDim .GroupName(1)
         .GroupName(1) = "1"


         .Labels.GroupLabel = "1"
         .Labels.TextLabel1 = ""
         .Labels.TextLabel2 = ""
         .Labels.LoadVariableInfo(0, 0, 0)


         ' A PlotType outside 1 to 8 sets no labels and no NumRows, so the loop below runs to
         ' whatever NumRows already holds.
         Select Case PlotType
            Case 1 'Observed vs predicted


               .NumRows = _model.Nobs
               .Labels.XVar = _model.Mdl.VLab(_model.YPos)
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = "Predicted"
               .Labels.LabelY = "Observed " + .Labels.YVar
               .Labels.LabelT = "Observed vs Predicted " & .Labels.LabelY & " versus " + .Labels.LabelX


               .OutMsg = "Observed vs Predicted"

            Case 2
               ' Row Number vs observed

               .NumRows = _model.Nobs
               .Labels.XVar = "Observation Number"
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = "Observation Number"
               .Labels.LabelY = "Observed " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Row Number vs Observed"


            Case 3
               ' Leverages Vs Residuals
               .NumRows = _model.Nobs
               .Labels.XVar = "Leverage"
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = "Residual " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Leverages vs Residuals"

            Case 4 'Observed vs predicted Y


               .NumRows = _model.Nobs
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.XVar = "Predicted " + .Labels.YVar
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = "Observed " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Observed vs Predicted "

               ' Only this observed-versus-predicted variant ties variable info to the response
               ' column.
               .Labels.LoadVariableInfo(_model.Mdl.Vars(_model.YPos).Var.VarNo, 0, 0)

            Case 5  'Observed vs Xj
               .NumRows = _model.Nobs
               .Labels.XVar = _model.Mdl.XLab(k)
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = "Observed " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Observed vs "

               ' Terms are indexed with Intercept added to k. Variable info is attached only when
               ' the term is built from exactly one variable; a multi-variable term keeps the
               ' defaults loaded earlier.
               If _model.Mdl.df(k + _model.Mdl.Intercept).NumVars = 1 Then
                  .Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(k + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
               End If


            Case 6 'Residuals vs Xj

               .NumRows = _model.Nobs
               .Labels.XVar = _model.Mdl.XLab(k)
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = "Residual " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Residual vs "

               If _model.Mdl.df(k + _model.Mdl.Intercept).NumVars = 1 Then
                  .Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(k + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
               End If


            Case 7 'Elements of Y vs Xj


               .NumRows = _model.Nobs
               .Labels.XVar = _model.Mdl.XLab(k)
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = "Elements of Y " + .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Elements of Y vs "

               If _model.Mdl.df(k + _model.Mdl.Intercept).NumVars = 1 Then
                  .Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(k + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
               End If


            Case 8 '  Partial regression plots Xj versus Y
               .NumRows = _model.Nobs
               .Labels.XVar = _model.Mdl.XLab(k)
               .Labels.YVar = _model.Mdl.VLab(_model.YPos)
               .Labels.LabelX = .Labels.XVar
               .Labels.LabelY = .Labels.YVar
               .Labels.LabelT = .Labels.LabelY + " versus " + .Labels.LabelX

               .OutMsg = "Partial Regression XJ vs Y Plots"
               ' Stays 0 for a multi-variable term, so only the response column is attached in
               ' that case.
               Dim ColId As Integer = 0

               If _model.Mdl.df(k + _model.Mdl.Intercept).NumVars = 1 Then
                  ColId = _model.Mdl.Vars(_model.Mdl.df(k + _model.Mdl.Intercept).VarId(1)).Var.VarNo
               End If
               .Labels.LoadVariableInfo(ColId, _model.Mdl.Vars(_model.YPos).Var.VarNo, 0)


         End Select

         jO = 0

         ReDim PlotPnts(.NumRows)

         ' Both are cleared before any row is processed; Coefficient starts at the -1.7E+308 value
         ' this code uses to mark "no value".
         _model.DfBetasFlag = 0
         Coefficient = -1.7E+308

         For j = 1 To .NumRows
            ' Checks for cancellation once every 1000 rows rather than on each row.
            If j Mod 1000 = 0 Then ChartHelpers.PollForCancel()

            ' A key of 0 or less means the row is excluded, and no statistics are computed for it.
            sKey = _model.ArrayData.RowUsed(j)

            If sKey > 0 Then

               ' Fills PrimarySeries for this row; every case below reads its results.
               RegressionCalculations.ComputeObservationStats(sKey, PrimarySeries, _model)


               Select Case PlotType

                  Case 1 'Observed vs predicted

                     ' Pairs each row's Y with the Y of the previous processed row. For example,
                     ' keys 3, 5 and 8 with Y values 10, 12 and 9 give points (X 10, Y 12, text
                     ' "5") and (X 12, Y 9, text "8"). The first row only seeds Coefficient.
                     If Not Coefficient = -1.7E+308 And Not PrimarySeries.Curve.Y = -1.7E+308 Then
                        jO = jO + 1
                        With PlotPnts(jO)
                           .Y = PrimarySeries.Curve.Y
                           .X = Coefficient
                           .Group = 1
                           .W = 1
                           .F = 1
                           .Text = sKey.ToString
                        End With

                     End If


                     ' Updated even when this row's Y is the missing marker, so that row also
                     ' yields no point on the next pass.
                     Coefficient = PrimarySeries.Curve.Y

                     Continue For
                  Case 2
                     ' Row Number vs observed

                     jO = jO + 1
                     With PlotPnts(jO)
                        .Y = PrimarySeries.Curve.Y
                        .X = sKey
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With

                  Case 3


                     ' Keeps only rows whose leverage is strictly above Result; equal values are
                     ' dropped.
                     If Not PrimarySeries.Curve.Leverage > Result Then Continue For

                     jO = jO + 1
                     With PlotPnts(jO)
                        .Y = PrimarySeries.Curve.ResA
                        .X = PrimarySeries.Curve.Leverage
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With


                  Case 4
                     jO = jO + 1
                     With PlotPnts(jO)
                        .Y = PrimarySeries.Curve.Y
                        .X = PrimarySeries.Curve.YPred
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With

                  Case 5
                     jO = jO + 1
                     With PlotPnts(jO)
                        .Y = PrimarySeries.Curve.Y
                        .X = PrimarySeries.Observations.Xd(k)
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With

                  Case 6 'Residuals vs Xj

                     ' Applies the same leverage cutoff as plot type 3 before plotting residuals.
                     If Not PrimarySeries.Curve.Leverage > Result Then Continue For


                     jO = jO + 1
                     With PlotPnts(jO)
                        .Y = PrimarySeries.Curve.ResA
                        .X = PrimarySeries.Observations.Xd(k)
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With


                  Case 7 'Elements of Y vs. Xj
                     jO = jO + 1
                     With PlotPnts(jO)
                        .X = PrimarySeries.Observations.Xd(k)
                        ' Adds the term's share back to Y: with Y 2, Beta(k) 0.5 and X 4, the
                        ' plotted Y is 4. X is set first because this line reads it back from the
                        ' point.
                        .Y = PrimarySeries.Curve.Y + _model.Mat.Beta(k) * PlotPnts(jO).X
                        .Group = 1
                        .W = 1
                        .F = 1
                        .Text = sKey.ToString
                     End With


                  Case 8 'Partial regression plots Xj versus Y

                     ' Rows whose EndValue is the missing marker are skipped, so they add no
                     ' point.
                     If PrimarySeries.EndValue <> -1.7E+308 Then


                        jO = jO + 1
                        With PlotPnts(jO)
                           .Y = PrimarySeries.EndValue
                           .X = PrimarySeries.Observations.Xd(k)
                           .Group = 1
                           .W = 1
                           .F = 1
                           .Text = sKey.ToString
                        End With

                     End If


               End Select

            End If

         Next j

         ' Gives a last chance to cancel before the dialog opens.
         ChartHelpers.PollForCancel()

         ' NumRows is reduced to the number of filled points, so the dialog ignores unused slots
         ' at the end of PlotPnts.
         If jO > 0 Then
            .NumRows = jO

            PlotRenderer3.ShowScatterPlotDialog(SInPnts, PlotPnts, NumPlotPnts, PlotStr, _panelObjects(Revised).V(0), _panelForm)

         End If

      End With


   End Sub


End Class
End Namespace
