' Opens the plot-settings dialog for a clicked panel button and stores the edited settings back on
' that panel's entry. The clicked control's position in Button1 selects the PanelObjects entry,
' and the entry's Type picks a dialog form. The entry's plot subtype, display switches and the
' text in V(0) are copied into that form's input object before ShowDialog. A positive
' EditPlotDuringRunIndex names a second entry whose V(0) goes in through GlobalSettings.IsPrinting
' and comes back out onto the matching Checkbox1 control. After the dialog closes, V(0) is
' replaced by the form's InString only when a flag on the form reads False, and the form is then
' disposed.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects sender to be an element of the Button1 array. Each branch follows the same sequence:
    ''' show the wait cursor, fill the form's inputs, set the GlobalSettings pair, call ShowDialog,
    ''' conditionally write back, then Dispose. An exception inside a branch's Try is discarded, and
    ''' the form is still disposed because Dispose sits after End Try. V(0) therefore changes only
    ''' if the Try reaches its last line.
    ''' </summary>
    Private Sub OpenPlotFormOnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Index is sender's position in Button1 and is used directly as the PanelObjects index, so
        ' the two arrays must be kept in the same order. For example, the button at position 2
        ' edits PanelObjects(2).
        Dim Index As Integer = Array.IndexOf(Button1, sender)

        ' The whole dispatch runs only while GlobalSettings.UpdateVersionMajor is zero; any other
        ' value makes the click do nothing.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            ' The entry's Type chooses the dialog. A Type that matches no Case passes through End
            ' Select without opening a form or changing the entry.
            Select Case PanelObjects(Index).Type
                Case Enums._FormType.ScatterPlotFrm
                    ' The wait cursor is shown before the dialog's inputs are filled in and the
                    ' form is shown.
                    Cursor.Current = Cursors.WaitCursor
                    ' The local and the later ScatterPlotFrm1 references in this branch are the
                    ' same object, since the local is assigned from it. A property set through
                    ' either name is what ShowDialog works with.
                    Dim ScatterPlotForm1 As ScatterPlotFrm1 = ScatterPlotFrm1
                    ' Every branch in this handler sets GraphicsInitType to 1, and always before
                    ' it assigns InString.
                    ScatterPlotForm1.PlotInput.ScatterParms.GraphicsInitType = 1
                    ' V(0) is converted with CStr and becomes the dialog's InString. The same
                    ' property is read back after the dialog to replace V(0), so the entry's text
                    ' round-trips through the form.
                    ScatterPlotForm1.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        ' Inside the With block a leading dot refers to PanelObjects(Index). So
                        ' .PlotSubType, .ShowRadiusPct, .ShowAlpha and .ShowNoInt are the entry's
                        ' own values, copied onto the form's ScatterParms.
                        With PanelObjects(Index)
                            ScatterPlotFrm1.PlotInput.ScatterParms.PlotSubType = .PlotSubType
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowRadiusPct = .ShowRadiusPct
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowAlpha = .ShowAlpha
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowNoInt = .ShowNoInt
                            ' IsSelectionActive is True only for a positive
                            ' EditPlotDuringRunIndex. Example: an index of 7 sets the flag and
                            ' loads IsPrinting from CType(PanelObjects(7).V(0), Boolean). After
                            ' the dialog, if the form's flag reads False, Checkbox1(7).Checked is
                            ' set from IsPrinting.
                            GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                            ' GlobalSettings is shared, so IsSelectionActive is recomputed on
                            ' every click and a value from an earlier click never carries over.
                            ' IsPrinting, by contrast, is reloaded only when a linked entry
                            ' exists; otherwise it keeps whatever value it already held.
                            If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(.EditPlotDuringRunIndex).V(0), Boolean) Else GlobalSettings.IsSelectionActive = False
                            ' ShowDialog blocks until the form closes, so all inputs must be set
                            ' above this line. Everything below runs only after the user has
                            ' finished with the dialog.
                            ScatterPlotFrm1.ShowDialog()
                            ' Write-back happens only when _boolFieldA is False after the dialog
                            ' closes. When it is True, both the linked checkbox and V(0) are left
                            ' as they were.
                            If Not ScatterPlotFrm1._boolFieldA Then
                                ' This step runs before V(0) is replaced, and only for linked
                                ' entries. Checkbox1 must have an element at every positive
                                ' EditPlotDuringRunIndex. Otherwise the cast or lookup throws, the
                                ' Catch discards the error, and V(0) is not updated.
                                If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                                ' V(0) takes the form's InString as it stands after the dialog.
                                ' That text is what the next click for this entry passes back in.
                                PanelObjects(Index).V(0) = ScatterPlotFrm1.PlotInput.InString
                            End If
                        End With
                    Catch
                    End Try
                    ' Dispose runs after End Try, so the form is released even when an exception
                    ' was discarded above.
                    ScatterPlotFrm1.Dispose()
                Case Enums._FormType.ScatterPlotErrorFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' The error-bar scatter form keeps its inputs in ScatterPlotIn. Its local
                    ' variable and the ScatterPlotErrorFrm references below are the same object.
                    Dim ScatterPlotErrorForm1 As ScatterPlotErrorFrm = ScatterPlotErrorFrm
                    ScatterPlotErrorForm1.ScatterPlotIn.ScatterParms.GraphicsInitType = 1
                    ScatterPlotErrorForm1.ScatterPlotIn.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        With PanelObjects(Index)
                            ' ProcIdNum picks where the input and error types come from. For
                            ' ScatterPlotError, only ProcDataInputType is set, from
                            ' PanelObjects(23).V(0), and the form's Y and X error types are left
                            ' as they are. For ScatterPlotErrorOneRespMultXY, the data type is
                            ' fixed at 4 and the Y and X error types come from entries 20 and 22.
                            ' Any other procedure gets 4, with both error types set to 1.
                            If ProcIdNum = Enums._ProcId.ScatterPlotError Then
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ProcDataInputType = PanelObjects(23).V(0)
                            ElseIf ProcIdNum = Enums._ProcId.ScatterPlotErrorOneRespMultXY Then
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ProcDataInputType = 4
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.YErrorInputType = PanelObjects(20).V(0)
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.XErrorInputType = PanelObjects(22).V(0)
                            Else
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ProcDataInputType = 4  'Plot Multiple or Overlay Datasets
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.YErrorInputType = 1
                                ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.XErrorInputType = 1
                            End If
                            ' These are the same four entry switches as in the ScatterPlotFrm
                            ' branch, copied after the procedure-specific settings onto
                            ' ScatterPlotIn.ScatterParms.
                            ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.PlotSubType = .PlotSubType
                            ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ShowRadiusPct = .ShowRadiusPct
                            ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ShowAlpha = .ShowAlpha
                            ScatterPlotErrorFrm.ScatterPlotIn.ScatterParms.ShowNoInt = .ShowNoInt
                            GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                            If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(.EditPlotDuringRunIndex).V(0), Boolean) Else GlobalSettings.IsSelectionActive = False
                            ScatterPlotErrorFrm.ShowDialog()
                            ' Write-back is gated on _dialogAccepted being False. A True value
                            ' leaves V(0) and the linked checkbox untouched.
                            If Not ScatterPlotErrorFrm._dialogAccepted Then
                                If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                                PanelObjects(Index).V(0) = ScatterPlotErrorFrm.ScatterPlotIn.InString
                            End If
                        End With
                    Catch
                    End Try
                    ScatterPlotErrorFrm.Dispose()
                ' For pie charts only PlotSubType and ShowRadiusPct are copied from the entry;
                ' ShowAlpha and ShowNoInt are not passed to this form.
                Case Enums._FormType.PieChartFrm
                    Cursor.Current = Cursors.WaitCursor
                    PieChartFrm.ChartInput.SpInParms.GraphicsInitType = 1
                    PieChartFrm.ChartInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        PieChartFrm.ChartInput.SpInParms.PlotSubType = PanelObjects(Index).PlotSubType
                        PieChartFrm.ChartInput.SpInParms.ShowRadiusPct = PanelObjects(Index).ShowRadiusPct
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        ' There is no Else here. Without a linked entry, IsSelectionActive already
                        ' holds False from the line above, so the outcome matches the branches
                        ' that spell the Else out.
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        PieChartFrm.ShowDialog()
                        ' PieChartFrm's _isDirty must read False for the edited InString and
                        ' IsPrinting to be kept.
                        If Not PieChartFrm._isDirty Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = PieChartFrm.ChartInput.InString
                        End If
                    Catch
                    End Try
                    PieChartFrm.Dispose()
                ' ScatterPlotFrm2 entries are edited in the same ScatterPlotFrm1 form as
                ' ScatterPlotFrm entries, with the same inputs and the same write-back. Any change
                ' to one branch affects what both entry types see.
                Case Enums._FormType.ScatterPlotFrm2
                    Cursor.Current = Cursors.WaitCursor
                    ScatterPlotFrm1.PlotInput.ScatterParms.GraphicsInitType = 1
                    ScatterPlotFrm1.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        With PanelObjects(Index)
                            ScatterPlotFrm1.PlotInput.ScatterParms.PlotSubType = .PlotSubType
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowRadiusPct = .ShowRadiusPct
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowAlpha = .ShowAlpha
                            ScatterPlotFrm1.PlotInput.ScatterParms.ShowNoInt = .ShowNoInt
                            ' The With target is read directly as .EditPlotDuringRunIndex here. It
                            ' is the same value the other branches read through
                            ' PanelObjects(Index).
                            GlobalSettings.IsSelectionActive = (.EditPlotDuringRunIndex > 0)
                            If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(.EditPlotDuringRunIndex).V(0), Boolean)
                            ScatterPlotFrm1.ShowDialog()
                            ' The gate is the same _boolFieldA check as in the ScatterPlotFrm
                            ' branch.
                            If Not ScatterPlotFrm1._boolFieldA Then
                                If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                                PanelObjects(Index).V(0) = ScatterPlotFrm1.PlotInput.InString
                            End If
                        End With
                    Catch
                    End Try
                    ScatterPlotFrm1.Dispose()
                Case Enums._FormType.ScatterPlot3DFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' The 3D scatter form keeps its inputs in _plotSettings, with the switches
                    ' under Params instead of ScatterParms.
                    Dim ScatterPlot3DForm1 As ScatterPlot3DFrm = ScatterPlot3DFrm
                    ScatterPlot3DForm1._plotSettings.Params.GraphicsInitType = 1
                    ScatterPlot3DForm1._plotSettings.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        With PanelObjects(Index)
                            ScatterPlot3DFrm._plotSettings.Params.PlotSubType = .PlotSubType
                            ScatterPlot3DFrm._plotSettings.Params.ShowRadiusPct = .ShowRadiusPct
                            ScatterPlot3DFrm._plotSettings.Params.ShowAlpha = .ShowAlpha
                            ScatterPlot3DFrm._plotSettings.Params.ShowNoInt = .ShowNoInt
                            GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                            If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(.EditPlotDuringRunIndex).V(0), Boolean) Else GlobalSettings.IsSelectionActive = False
                            ScatterPlot3DFrm.ShowDialog()
                            ' A False _flag1 after the dialog lets the 3D scatter settings replace
                            ' V(0).
                            If Not ScatterPlot3DFrm._flag1 Then
                                If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                                PanelObjects(Index).V(0) = ScatterPlot3DFrm._plotSettings.InString
                            End If
                        End With
                    Catch
                    End Try
                    ScatterPlot3DFrm.Dispose()
                Case Enums._FormType.SurfacePlot3DFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' The surface form keeps its inputs in InputModel, with the switches under
                    ' PlotParams. Otherwise it is filled exactly like the scatter forms.
                    Dim SurfacePlot3DForm1 As SurfacePlot3DFrm = SurfacePlot3DFrm
                    SurfacePlot3DForm1.InputModel.PlotParams.GraphicsInitType = 1
                    SurfacePlot3DForm1.InputModel.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        With PanelObjects(Index)
                            SurfacePlot3DFrm.InputModel.PlotParams.PlotSubType = .PlotSubType
                            SurfacePlot3DFrm.InputModel.PlotParams.ShowRadiusPct = .ShowRadiusPct
                            SurfacePlot3DFrm.InputModel.PlotParams.ShowAlpha = .ShowAlpha
                            SurfacePlot3DFrm.InputModel.PlotParams.ShowNoInt = .ShowNoInt
                            GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                            If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(.EditPlotDuringRunIndex).V(0), Boolean) Else GlobalSettings.IsSelectionActive = False
                            SurfacePlot3DFrm.ShowDialog()
                            ' The surface settings are written back only when _isLoaded reads
                            ' False once the dialog has closed.
                            If Not SurfacePlot3DFrm._isLoaded Then
                                If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                                PanelObjects(Index).V(0) = SurfacePlot3DFrm.InputModel.InString
                            End If
                        End With
                    Catch
                    End Try
                    SurfacePlot3DFrm.Dispose()
                Case Enums._FormType.ControlChartFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' ControlChartFrm entries are edited in DemingRegPlotFrm. PlotSubType and
                    ' ShowNoInt are set before InString, and ShowRadiusPct after it inside the
                    ' Try. ShowAlpha is not passed.
                    DemingRegPlotFrm._plotInput.SPL.GraphicsInitType = 1
                    DemingRegPlotFrm._plotInput.SPL.PlotSubType = PanelObjects(Index).PlotSubType
                    DemingRegPlotFrm._plotInput.SPL.ShowNoInt = PanelObjects(Index).ShowNoInt
                    DemingRegPlotFrm._plotInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        DemingRegPlotFrm._plotInput.SPL.ShowRadiusPct = PanelObjects(Index).ShowRadiusPct
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        DemingRegPlotFrm.ShowDialog()
                        ' DemingRegPlotFrm's _flagA must be False for the write-back to run.
                        If Not DemingRegPlotFrm._flagA Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = DemingRegPlotFrm._plotInput.InString
                        End If
                    Catch
                    End Try
                    DemingRegPlotFrm.Dispose()
                Case Enums._FormType.MultiBarChartFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' MultiBarChartFrm entries open BAPlotFrm, which is filled in the same order
                    ' as the DemingRegPlotFrm branch.
                    BAPlotFrm._plotInType.SpInParms.GraphicsInitType = 1
                    BAPlotFrm._plotInType.SpInParms.PlotSubType = PanelObjects(Index).PlotSubType
                    BAPlotFrm._plotInType.SpInParms.ShowNoInt = PanelObjects(Index).ShowNoInt
                    BAPlotFrm._plotInType.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        BAPlotFrm._plotInType.SpInParms.ShowRadiusPct = PanelObjects(Index).ShowRadiusPct
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        BAPlotFrm.ShowDialog()
                        ' The write-back is gated on BAPlotFrm._plotFlag being False.
                        If Not BAPlotFrm._plotFlag Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = BAPlotFrm._plotInType.InString
                        End If
                    Catch
                    End Try
                    BAPlotFrm.Dispose()
                Case Enums._FormType.RegPredLinesFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' RegPredLinesFrm entries open ProbPlotFrm. Of the entry's display switches,
                    ' only PlotSubType and ShowRadiusPct are passed.
                    ProbPlotFrm._inputData.SPL.GraphicsInitType = 1
                    ProbPlotFrm._inputData.SPL.PlotSubType = PanelObjects(Index).PlotSubType
                    ProbPlotFrm._inputData.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        ProbPlotFrm._inputData.SPL.ShowRadiusPct = PanelObjects(Index).ShowRadiusPct
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        ProbPlotFrm.ShowDialog()
                        ' ProbPlotFrm's InString is kept only when _flagOne reads False.
                        If Not ProbPlotFrm._flagOne Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = ProbPlotFrm._inputData.InString
                        End If
                    Catch
                    End Try
                    ProbPlotFrm.Dispose()
                Case Enums._FormType.ParetoFrm
                    Cursor.Current = Cursors.WaitCursor
                    Dim ParetoForm1 As ParetoFrm = ParetoFrm
                    ' FormKind is set explicitly to ParetoFrm before the inputs. None of the
                    ' entry's display switches are copied for this form.
                    ParetoForm1.FormKind = Enums._FormType.ParetoFrm
                    ParetoForm1.BoxPlot.SPL.GraphicsInitType = 1
                    ParetoForm1.BoxPlot.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        ParetoForm1.ShowDialog()
                        ' Pareto settings replace V(0) only when _isFlagSet is False.
                        If Not ParetoForm1._isFlagSet Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = ParetoForm1.BoxPlot.InString
                        End If
                    Catch
                    End Try
                    ' Setting the local to Nothing only clears this variable after the form is
                    ' disposed.
                    ParetoForm1.Dispose() : ParetoForm1 = Nothing
                Case Enums._FormType.BarChartFrm1, Enums._FormType.BarChartFrm2
                    Cursor.Current = Cursors.WaitCursor
                    Dim BCForm As BarChartFrm = BarChartFrm
                    ' Only BarChartFrm1 and BarChartFrm2 reach this branch, so this Select always
                    ' assigns FormType, copying the entry's Type onto the form unchanged.
                    Select Case PanelObjects(Index).Type
                        Case Enums._FormType.BarChartFrm1 : BCForm.FormType = Enums._FormType.BarChartFrm1
                        Case Enums._FormType.BarChartFrm2 : BCForm.FormType = Enums._FormType.BarChartFrm2
                    End Select
                    ' CType to an enum does not check the value. Whatever number the entry holds
                    ' in PlotSubType is passed through as a BarChartRenderer.PlotKind.
                    BCForm.Chart.PlotType = CType(PanelObjects(Index).PlotSubType, BarChartRenderer.PlotKind)
                    BCForm.BoxPlot.SPL.GraphicsInitType = 1
                    BCForm.BoxPlot.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        BCForm.ShowDialog()
                        ' The bar chart's InString is kept only when _isDirty reads False.
                        If Not BCForm._isDirty Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = BCForm.BoxPlot.InString
                        End If
                    Catch
                    End Try
                    BCForm.Dispose() : BCForm = Nothing
                Case Enums._FormType.GSPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' The GS dialog receives the subtype and ShowNoInt first. Its design settings
                    ' are then filled from fixed PanelObjects entries rather than from the clicked
                    ' entry.
                    GSPlotFrm.GSPlot.SPL.GraphicsInitType = 1
                    GSPlotFrm.GSPlot.SPL.PlotSubType = PanelObjects(Index).PlotSubType
                    GSPlotFrm.GSPlot.SPL.ShowNoInt = PanelObjects(Index).ShowNoInt
                    With GSPlotFrm
                        ' m1 and m2 are the V(0) values of entries 64 and 65 plus one, converted
                        ' with CInt. Both are computed for every design, although each design uses
                        ' at most one of them.
                        Dim m1 As Integer = CInt(PanelObjects(64).V(0) + 1)
                        Dim m2 As Integer = CInt(PanelObjects(65).V(0) + 1)
                        .GSPlot.SPL.GSParms.KeepOverlapped = CInt(PanelObjects(101).V(0)) 'MultiGSPlot Vertical Reference Line
                        ' GSDesign is entry 41's V(0) plus one, so a stored 0 gives design 1 and a
                        ' stored 8 gives design 9.
                        .GSPlot.SPL.GSParms.GSDesign = CInt(PanelObjects(41).V(0) + 1)
                        ' Designs repeat in threes: 1, 4 and 7 take m1; 2, 5 and 8 take 0; 3, 6
                        ' and 9 take m2. Example: entry 41 holding 3 gives GSDesign 4, so
                        ' AlternativeHypo becomes m1, which is 2 when entry 64 holds 1. A design
                        ' outside 1 to 9 leaves AlternativeHypo as it was.
                        Select Case .GSPlot.SPL.GSParms.GSDesign
                            Case 1
                                .GSPlot.SPL.GSParms.AlternativeHypo = m1
                            Case 2
                                .GSPlot.SPL.GSParms.AlternativeHypo = 0
                            Case 3
                                .GSPlot.SPL.GSParms.AlternativeHypo = m2
                            Case 4
                                .GSPlot.SPL.GSParms.AlternativeHypo = m1
                            Case 5
                                .GSPlot.SPL.GSParms.AlternativeHypo = 0
                            Case 6
                                .GSPlot.SPL.GSParms.AlternativeHypo = m2
                            Case 7
                                .GSPlot.SPL.GSParms.AlternativeHypo = m1
                            Case 8
                                .GSPlot.SPL.GSParms.AlternativeHypo = 0
                            Case 9
                                .GSPlot.SPL.GSParms.AlternativeHypo = m2
                        End Select
                    End With
                    ' InString is assigned only after all the GS design settings have been
                    ' written.
                    GSPlotFrm.GSPlot.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GSPlotFrm.GSPlot.SPL.ShowRadiusPct = PanelObjects(Index).ShowRadiusPct
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        GSPlotFrm.ShowDialog()
                        ' GS settings are written back when Cancelled reads False after the
                        ' dialog.
                        If Not GSPlotFrm.Cancelled Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = GSPlotFrm.GSPlot.InString
                        End If
                    Catch
                    End Try
                    GSPlotFrm.Dispose()

                Case Enums._FormType.BarChart3DFrm1, Enums._FormType.BarChart3DFrm2
                    Cursor.Current = Cursors.WaitCursor
                    Dim BC3DForm As BarChart3DFrm = BarChart3DFrm
                    ' Only BarChart3DFrm1 and BarChart3DFrm2 reach this branch, so FormType always
                    ' receives the entry's Type. The inputs go into BoxPlotData rather than
                    ' BoxPlot.
                    Select Case PanelObjects(Index).Type
                        Case Enums._FormType.BarChart3DFrm1 : BC3DForm.FormType = Enums._FormType.BarChart3DFrm1
                        Case Enums._FormType.BarChart3DFrm2 : BC3DForm.FormType = Enums._FormType.BarChart3DFrm2
                    End Select
                    BC3DForm.Chart.PlotType = CType(PanelObjects(Index).PlotSubType, BarChartRenderer.PlotKind)
                    BC3DForm.BoxPlotData.SPL.GraphicsInitType = 1
                    BC3DForm.BoxPlotData.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        BC3DForm.ShowDialog()
                        ' The 3D bar settings replace V(0) only when _dataChanged is False.
                        If Not BC3DForm._dataChanged Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = BC3DForm.BoxPlotData.InString
                        End If
                    Catch
                    End Try
                    BC3DForm.Dispose() : BC3DForm = Nothing
                Case Enums._FormType.MosaicPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    Dim MPForm As MosaicPlotFrm = MosaicPlotFrm
                    MPForm.FormKind = Enums._FormType.MosaicPlotFrm
                    ' MosaicPlotFrm takes its subtype through the MosaicPlot member, converted to
                    ' the bar-chart renderer's PlotKind without a range check.
                    MPForm.MosaicPlot.PlotType = CType(PanelObjects(Index).PlotSubType, BarChartRenderer.PlotKind)
                    MPForm.InStructure.SPL.GraphicsInitType = 1
                    MPForm.InStructure.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        MPForm.ShowDialog()
                        ' The mosaic InString is kept only when IsModified reads False.
                        If Not MPForm.IsModified Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = MPForm.InStructure.InString
                        End If
                    Catch
                    End Try
                    MPForm.Dispose() : MPForm = Nothing

                ' Nineteen entry types share BoxPlotFrm. The form learns which one it is editing
                ' only through CurrentFormType, set below.
                Case Enums._FormType.BoxPlotFrm1, Enums._FormType.BoxPlotFrm2, Enums._FormType.DensityPlotFrm1, Enums._FormType.DensityPlotFrm2, Enums._FormType.DotPlotFrm1, Enums._FormType.DotPlotFrm2, Enums._FormType.ErrorBarFrm1, Enums._FormType.ErrorBarFrm2, Enums._FormType.HistogramFrm1, Enums._FormType.HistogramFrm2, Enums._FormType.PercentileFrm1, Enums._FormType.PercentileFrm2, Enums._FormType.ComboFrm1, Enums._FormType.ComboFrm2, Enums._FormType.ErrorBarFrm1_MultX_OneY, Enums._FormType.ErrorBarFrm2_MultX_OneY, Enums._FormType.ErrorBarFrm1_OneY_Down, Enums._FormType.ErrorBarFrm2_OneY_Down, Enums._FormType.ErrorBarFrm1_OneY_Up

                    Cursor.Current = Cursors.WaitCursor
                    Dim BoxPlotForm1 As BoxPlotFrm = BoxPlotFrm

                    ' Every type that reaches this branch is mapped here. The fourteen plain types
                    ' are copied as they are, and the error-bar variants collapse onto
                    ' ErrorBarFrm1 or ErrorBarFrm2 by their number. Example:
                    ' ErrorBarFrm2_OneY_Down sets CurrentFormType to ErrorBarFrm2.
                    Select Case PanelObjects(Index).Type
                        Case Enums._FormType.BoxPlotFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.BoxPlotFrm1
                        Case Enums._FormType.DensityPlotFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.DensityPlotFrm1
                        Case Enums._FormType.DotPlotFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.DotPlotFrm1
                        Case Enums._FormType.ErrorBarFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.ErrorBarFrm1
                        Case Enums._FormType.HistogramFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.HistogramFrm1
                        Case Enums._FormType.PercentileFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.PercentileFrm1
                        Case Enums._FormType.ComboFrm1 : BoxPlotForm1.CurrentFormType = Enums._FormType.ComboFrm1
                        Case Enums._FormType.BoxPlotFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.BoxPlotFrm2
                        Case Enums._FormType.DensityPlotFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.DensityPlotFrm2
                        Case Enums._FormType.DotPlotFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.DotPlotFrm2
                        Case Enums._FormType.ErrorBarFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.ErrorBarFrm2
                        Case Enums._FormType.HistogramFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.HistogramFrm2
                        Case Enums._FormType.PercentileFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.PercentileFrm2
                        Case Enums._FormType.ComboFrm2 : BoxPlotForm1.CurrentFormType = Enums._FormType.ComboFrm2
                        Case Enums._FormType.ErrorBarFrm1_MultX_OneY, Enums._FormType.ErrorBarFrm1_OneY_Down, Enums._FormType.ErrorBarFrm1_OneY_Up
                            BoxPlotForm1.CurrentFormType = Enums._FormType.ErrorBarFrm1
                        Case Enums._FormType.ErrorBarFrm2_MultX_OneY, Enums._FormType.ErrorBarFrm2_OneY_Down
                            BoxPlotForm1.CurrentFormType = Enums._FormType.ErrorBarFrm2
                    End Select
                    ' The two grouped MultipleErrorBarChart procedures use ProcDataInputType 4,
                    ' with the Y error type taken from entry 25, whatever the entry's form type.
                    If ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns Then
                        BoxPlotForm1.InputData.SPL.ProcDataInputType = 4
                        BoxPlotForm1.InputData.SPL.YErrorInputType = PanelObjects(25).V(0)
                    Else
                        ' For the four NoGroups procedures the variant picks the setting.
                        ' MultX_OneY gives 5 with entry 25's Y error type; OneY_Down gives 6 and
                        ' OneY_Up gives 7, both with Y error type 2. Any other type under these
                        ' procedures sets neither property, leaving what the form already holds.
                        If ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV_NoGroups Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns_NoGroups Or _
                           ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV_NoGroups_TwoResponse Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns_NoGroups_TwoResponse Then
                            Select Case PanelObjects(Index).Type
                                Case Enums._FormType.ErrorBarFrm1_MultX_OneY, Enums._FormType.ErrorBarFrm2_MultX_OneY
                                    BoxPlotForm1.InputData.SPL.ProcDataInputType = 5 'careful with indices! it's done in BoxPlot.vb
                                    BoxPlotForm1.InputData.SPL.YErrorInputType = PanelObjects(25).V(0)
                                Case Enums._FormType.ErrorBarFrm1_OneY_Down, Enums._FormType.ErrorBarFrm2_OneY_Down
                                    BoxPlotForm1.InputData.SPL.ProcDataInputType = 6 'careful with indices! it's done in BoxPlot.vb
                                    BoxPlotForm1.InputData.SPL.YErrorInputType = 2
                                Case Enums._FormType.ErrorBarFrm1_OneY_Up
                                    BoxPlotForm1.InputData.SPL.ProcDataInputType = 7 'careful with indices! it's done in BoxPlot.vb
                                    BoxPlotForm1.InputData.SPL.YErrorInputType = 2
                            End Select
                        Else
                            ' All other procedures only set YErrorInputType to 1.
                            ' ProcDataInputType is not assigned and keeps the form's current
                            ' value.
                            BoxPlotForm1.InputData.SPL.YErrorInputType = 1
                        End If
                    End If

                    BoxPlotForm1.InputData.SPL.GraphicsInitType = 1
                    BoxPlotForm1.InputData.InString = CStr(PanelObjects(Index).V(0))

                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        BoxPlotForm1.ShowDialog()
                        ' BoxPlotFrm's _confirmed must be False for its InString to replace V(0).
                        If Not BoxPlotForm1._confirmed Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = BoxPlotForm1.InputData.InString
                        End If
                    Catch
                    End Try
                    BoxPlotForm1.Dispose() : BoxPlotForm1 = Nothing

                Case Enums._FormType.DblDendroFrm, Enums._FormType.ViolinPlotFrm2
                    Cursor.Current = Cursors.WaitCursor
                    ' DblDendroFrm and ViolinPlotFrm2 entries both open ViolinPlotFrm. The Select
                    ' below records which of the two on FormType.
                    Dim ViolinPlotForm1 As ViolinPlotFrm = ViolinPlotFrm

                    Select Case PanelObjects(Index).Type
                        'DblDendro has only a Data tab, while Violin Plots have both Data and Format tabs. 2D vs 3D form doesn't matter here
                        Case Enums._FormType.DblDendroFrm : ViolinPlotForm1.FormType = Enums._FormType.DblDendroFrm
                        Case Enums._FormType.ViolinPlotFrm2 : ViolinPlotForm1.FormType = Enums._FormType.ViolinPlotFrm2
                    End Select

                    ' This is the same ProcIdNum and type selection as in the BoxPlotFrm branch,
                    ' written to PlotInput.SPL instead. Keep the two in step when changing either.
                    If ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns Then
                        ViolinPlotForm1.PlotInput.SPL.ProcDataInputType = 4
                        ViolinPlotForm1.PlotInput.SPL.YErrorInputType = PanelObjects(25).V(0)
                    Else
                        If ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV_NoGroups Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns_NoGroups Or _
                           ProcIdNum = Enums._ProcId.MultipleErrorBarChart_CSV_NoGroups_TwoResponse Or ProcIdNum = Enums._ProcId.MultipleErrorBarChart_RowsColumns_NoGroups_TwoResponse Then
                            Select Case PanelObjects(Index).Type
                                Case Enums._FormType.ErrorBarFrm1_MultX_OneY, Enums._FormType.ErrorBarFrm2_MultX_OneY
                                    ViolinPlotForm1.PlotInput.SPL.ProcDataInputType = 5 'careful with indices! it's done in BoxPlot.vb
                                    ViolinPlotForm1.PlotInput.SPL.YErrorInputType = PanelObjects(25).V(0)
                                Case Enums._FormType.ErrorBarFrm1_OneY_Down, Enums._FormType.ErrorBarFrm2_OneY_Down
                                    ViolinPlotForm1.PlotInput.SPL.ProcDataInputType = 6 'careful with indices! it's done in BoxPlot.vb
                                    ViolinPlotForm1.PlotInput.SPL.YErrorInputType = 2
                                Case Enums._FormType.ErrorBarFrm1_OneY_Up
                                    ViolinPlotForm1.PlotInput.SPL.ProcDataInputType = 7 'careful with indices! it's done in BoxPlot.vb
                                    ViolinPlotForm1.PlotInput.SPL.YErrorInputType = 2
                            End Select
                        Else
                            ViolinPlotForm1.PlotInput.SPL.YErrorInputType = 1
                        End If
                    End If

                    ViolinPlotForm1.PlotInput.SPL.GraphicsInitType = 1
                    ViolinPlotForm1.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        ViolinPlotForm1.ShowDialog()
                        ' The violin or double-dendrogram settings are written back when
                        ' _isLoading reads False.
                        If Not ViolinPlotForm1._isLoading Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = ViolinPlotForm1.PlotInput.InString
                        End If
                    Catch
                    End Try
                    ViolinPlotForm1.Dispose() : ViolinPlotForm1 = Nothing

                Case Enums._FormType.HistogramFrm
                    ' PlotMode is set on the HistogramFrm object before the local is taken from
                    ' it. Only PlotSubType is copied from the entry's switches.
                    HistogramFrm.PlotMode = 1
                    Dim HistForm1 As HistogramFrm = HistogramFrm
                    HistForm1.ScatterPlot.ScatterParms.PlotSubType = PanelObjects(Index).PlotSubType
                    HistForm1.ScatterPlot.ScatterParms.GraphicsInitType = 1
                    HistForm1.ScatterPlot.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex > 0))
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        HistogramFrm.ShowDialog()
                        ' Histogram settings replace V(0) only when _boolSetting1 is False.
                        If Not HistogramFrm._boolSetting1 Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = HistogramFrm.ScatterPlot.InString
                        End If
                    Catch
                    End Try
                    HistogramFrm.Dispose()

                Case Enums._FormType.DendroFrm
                    ' The dendrogram form gets only the init type and InString; no display
                    ' switches are copied from the entry.
                    Dim DendroForm1 As DendroFrm = DendroFrm
                    DendroForm1.DendroInput.SPL.GraphicsInitType = 1
                    DendroForm1.DendroInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex > 0))
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        DendroForm1.ShowDialog()
                        ' The dendrogram InString is kept only when IsDirty reads False.
                        If Not DendroForm1.IsDirty Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = DendroForm1.DendroInput.InString
                        End If
                    Catch
                    End Try
                    DendroForm1.Dispose() : DendroForm1 = Nothing
                Case Enums._FormType.DblDendrogramFrm
                    ' DblDendrogramFrm entries open DblDendroFrm. This is a different form from
                    ' the ViolinPlotFrm used for DblDendroFrm entries above.
                    Dim DblDendroForm1 As DblDendroFrm = DblDendroFrm
                    DblDendroForm1.DendroInput.SPL.PlotSubType = PanelObjects(Index).PlotSubType
                    DblDendroForm1.DendroInput.SPL.GraphicsInitType = 1
                    DblDendroForm1.DendroInput.InString = CStr(PanelObjects(Index).V(0))
                    ' Both scale types are set after InString. They come from the fixed entries 25
                    ' and 15, converted to Integer, rather than from the clicked entry.
                    DblDendroForm1.VarScaleType = CType(PanelObjects(25).V(0), Integer) 'variable number data group should start at, from variable dialog box
                    DblDendroForm1.RowScaleType = CType(PanelObjects(15).V(0), Integer)       'number of variables for double dendrogram

                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex > 0))
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        DblDendroForm1.ShowDialog()
                        ' DblDendroFrm's InString is kept only when _isInitialized2 reads False.
                        If Not DblDendroForm1._isInitialized2 Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = DblDendroForm1.DendroInput.InString
                        End If
                    Catch
                    End Try
                    DblDendroForm1.Dispose() : DblDendroForm1 = Nothing

                Case Enums._FormType.QuantileBoxPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' QuantileBoxPlotFrm entries open CFPlotFrm. Only the init type and InString
                    ' are passed; no display switches are copied.
                    CFPlotFrm._plotInput.ScatterParms.GraphicsInitType = 1
                    CFPlotFrm._plotInput.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        CFPlotFrm.ShowDialog()
                        ' CFPlotFrm's settings are written back when _isInteractive is False.
                        If Not CFPlotFrm._isInteractive Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = CFPlotFrm._plotInput.InString
                        End If
                    Catch
                    End Try
                    CFPlotFrm.Dispose()

                Case Enums._FormType.DiagnosticsFrm
                    Cursor.Current = Cursors.WaitCursor
                    ' DiagnosticsFrm entries open RosePlotFrm, filled with just the init type and
                    ' InString.
                    RosePlotFrm.Input.SPL.GraphicsInitType = 1
                    RosePlotFrm.Input.InString = CStr(PanelObjects(Index).V(0))
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        RosePlotFrm.ShowDialog()
                        ' RosePlotFrm's InString replaces V(0) only when RosePlotFlag reads False.
                        If Not RosePlotFrm.RosePlotFlag Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = RosePlotFrm.Input.InString
                        End If
                    Catch
                    End Try
                    RosePlotFrm.Dispose()

                Case Enums._FormType.ForestPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    Dim ForestPlot1 As ForestPlotFrm = ForestPlotFrm
                    ' FormKind is set explicitly to ForestPlotFrm before the inputs are filled.
                    ForestPlot1.FormKind = Enums._FormType.ForestPlotFrm
                    ForestPlot1.PlotInput.SPL.GraphicsInitType = 1
                    ForestPlot1.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    ' The subtype goes to PlotStructure, a separate member from PlotInput. It is
                    ' converted to Enums._ForestSubType without a range check, after InString has
                    ' been set.
                    ForestPlot1.PlotStructure.PlotSubType = CType(PanelObjects(Index).PlotSubType, Enums._ForestSubType)
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        ForestPlot1.ShowDialog()
                        ' The forest plot settings are kept only when _isDirty reads False.
                        If Not ForestPlot1._isDirty Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = ForestPlot1.PlotInput.InString
                        End If
                    Catch
                    End Try
                    ForestPlot1.Dispose() : ForestPlot1 = Nothing
                Case Enums._FormType.ContourPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    Dim ContourPlot1 As ContourPlotFrm = ContourPlotFrm
                    ContourPlot1.PlotInput.SPL.GraphicsInitType = 1
                    ContourPlot1.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    ' As in the forest branch, the subtype goes to a separate member, ContourPlot.
                    ' It is converted to Enums._ContourSubType after InString.
                    ContourPlot1.ContourPlot.PlotSubType = CType(PanelObjects(Index).PlotSubType, Enums._ContourSubType)
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        ContourPlot1.ShowDialog()
                        ' Contour settings are written back when Cancelled reads False.
                        If Not ContourPlot1.Cancelled Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = ContourPlot1.PlotInput.InString
                        End If
                    Catch
                    End Try
                    ContourPlot1.Dispose() : ContourPlot1 = Nothing

                Case Enums._FormType.KMPlotFrm
                    Cursor.Current = Cursors.WaitCursor
                    KMPlotFrm.PlotInput.SPL.GraphicsInitType = 1
                    KMPlotFrm.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    ' The KM form's subtype goes to its Plot member, converted to
                    ' KMPlotFileModule.PlotKind after InString.
                    KMPlotFrm.Plot.PlotType = CType(PanelObjects(Index).PlotSubType, KMPlotFileModule.PlotKind)
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        KMPlotFrm.ShowDialog()
                        ' KMPlotFrm's InString is kept only when _isLoaded2 reads False.
                        If Not KMPlotFrm._isLoaded2 Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = KMPlotFrm.PlotInput.InString
                        End If
                    Catch
                    End Try
                    KMPlotFrm.Dispose()
                Case Enums._FormType.PresetChartFrm
                    Cursor.Current = Cursors.WaitCursor
                    QCPlotFrm.PlotInput.SPL.GraphicsInitType = 1
                    QCPlotFrm.PlotInput.InString = CStr(PanelObjects(Index).V(0))
                    ' PresetChartFrm entries open QCPlotFrm. The subtype is converted to
                    ' ChartPresets.ChartKind on its Plot member.
                    QCPlotFrm.Plot.PlotType = CType(PanelObjects(Index).PlotSubType, ChartPresets.ChartKind)
                    Try
                        GlobalSettings.IsSelectionActive = ((PanelObjects(Index).EditPlotDuringRunIndex) > 0)
                        If GlobalSettings.IsSelectionActive Then GlobalSettings.IsPrinting = CType(PanelObjects(PanelObjects(Index).EditPlotDuringRunIndex).V(0), Boolean)
                        QCPlotFrm.ShowDialog()
                        ' QCPlotFrm's settings replace V(0) only when _hasChanges reads False.
                        If Not QCPlotFrm._hasChanges Then
                            If GlobalSettings.IsSelectionActive Then CType(Checkbox1(PanelObjects(Index).EditPlotDuringRunIndex), CheckBox).Checked = GlobalSettings.IsPrinting
                            PanelObjects(Index).V(0) = QCPlotFrm.PlotInput.InString
                        End If
                    Catch
                    End Try
                    ' The form is disposed after End Try like the others. The next click for a
                    ' PresetChartFrm entry fills QCPlotFrm's inputs again from the entry before
                    ' showing it.
                    QCPlotFrm.Dispose()
            End Select
        End If
    End Sub
End Class
End Namespace
