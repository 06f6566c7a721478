' Builds the control layout for a probability-plot dialog into a string array, choosing the layout
' from a numeric code. DispatchProbPlotSubType accepts codes 340 to 348 and forwards each to
' BuildProbPlotControls. The builder maps the code to a _ProbPlotSubType, sets the title e and the
' upper bound g, resizes i, and then fills fixed slots by calling builders on the shared
' LayoutState j in a set order. Code 348 (None) also lays out a grid of every subtype and
' registers the grid's slots with AddExtra.
#Region "Imports"

Imports ZENDEZO.Enums

#End Region '"Imports"

Namespace Reporting
Module ProbPlotLayout

    ''' <summary>
    ''' Every listed code calls the same builder, and a code outside 340 to 348 leaves e, g, i and j
    ''' untouched. The arguments are ByRef so that the builder's title, bound and array reach the
    ''' caller.
    ''' </summary>
    Public Sub DispatchProbPlotSubType(ByRef d As Int32, ByRef e As String, ByRef g As Int32, ByRef i As String(), ByRef j As PanelLoader.LayoutState)
        Select Case d
            Case 340
                BuildProbPlotControls(d, e, g, i, j)
            Case 341
                BuildProbPlotControls(d, e, g, i, j)
            Case 342
                BuildProbPlotControls(d, e, g, i, j)
            Case 343
                BuildProbPlotControls(d, e, g, i, j)
            Case 344
                BuildProbPlotControls(d, e, g, i, j)
            Case 345
                BuildProbPlotControls(d, e, g, i, j)
            Case 346
                BuildProbPlotControls(d, e, g, i, j)
            Case 347
                BuildProbPlotControls(d, e, g, i, j)
            Case 348
                BuildProbPlotControls(d, e, g, i, j)
        End Select

    End Sub

#Region "Original Plugin"
    ''' <summary>
    ''' d is taken by value, so the caller's code is never changed. e, g and i are overwritten here.
    ''' </summary>
    Friend Sub BuildProbPlotControls(ByVal d As Int32, ByRef e As String, ByRef g As Int32, ByRef i As String(), ByRef j As PanelLoader.LayoutState)

        ' Code 340 maps to Normal, 341 to Weibull and so on through 347 to LogNormal, and 348 maps
        ' to None, which selects the combined grid layout.
        Dim m As _ProbPlotSubType
        Select Case d
            Case 340
                m = _ProbPlotSubType.Normal
            Case 341
                m = _ProbPlotSubType.Weibull
            Case 342
                m = _ProbPlotSubType.Uniform
            Case 343
                m = _ProbPlotSubType.Exponential
            Case 344
                m = _ProbPlotSubType.Gamma
            Case 345
                m = _ProbPlotSubType.ChiSquare
            Case 346
                m = _ProbPlotSubType.HalfNormal
            Case 347
                m = _ProbPlotSubType.LogNormal
            Case 348
                m = _ProbPlotSubType.None
        End Select

        ' g becomes the upper bound of i, so None gets 45 slots (0 to 44) and any single subtype
        ' gets 21 slots (0 to 20).
        If m = _ProbPlotSubType.None Then
            e = StringTable.ReadString(594451)
            g = 44
        Else
            e = StringTable.ReadString(145225)
            g = 20
        End If

        ' ReDim without Preserve discards whatever the caller's array held.
        ReDim i(g)
        ' Gamma and ChiSquare push a different first value than the other subtypes. These two also
        ' add an extra heading and combo line below.
        Select Case m
            Case _ProbPlotSubType.Gamma, _ProbPlotSubType.ChiSquare
                j.Push(140, 200)
            Case Else
                j.Push(135, 200)
        End Select


        ' Slot numbers do not follow the build order. The calls still run top to bottom because
        ' each one advances the state in j.
        i(14) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
        i(1) = j.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(709128), StringTable.ReadString(574220), 58, 3, 420, 0, 0, "", 0, 0)
        i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574783), 167, 0, 0, 0, "", 0, 0, 0)
        i(8) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
        i(4) = j.BuildCheckBox(StringTable.ReadString(739604), 0, 1168, 0, "", 0, 0)

        ' Only Gamma and ChiSquare fill slots 18 and 19 here. The None grid reuses the same two
        ' slots for its Gamma and ChiSquare combo lines.
        Select Case m
            Case _ProbPlotSubType.Gamma
                i(18) = j.BuildHeadingPanel(StringTable.ReadString(739705), 0, 0, 0)
                i(19) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(318884), StringTable.ReadString(28406), 1529, 2296, 110, 0, 0, "", 0, 0, 0)
            Case _ProbPlotSubType.ChiSquare
                i(18) = j.BuildHeadingPanel(StringTable.ReadString(739748), 0, 0, 0)  'label
                i(19) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(318925), StringTable.ReadString(28406), 1530, 2297, 110, 0, 0, "", 0, 0, 0)
        End Select

        ' None builds no single command here, because each grid cell builds its own. The command
        ' receives the whole array and slot 11.
        If m <> _ProbPlotSubType.None Then
            i(16) = j.BuildHeadingPanel(StringTable.ReadString(594871), 0, 0, 0)
            i(9) = j.BuildProbCommand(m, 11, i, 0, 1)
        End If

        i(17) = j.BuildHeadingPanel(StringTable.ReadString(619687), 0, 0, 0)
        i(5) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), StringTable.ReadString(574783), 472, 0, 0, 0, "", 0, 0, 0)


        ' k, o and s are column offsets from j.Padding. For example, with a Padding of 10, k is
        ' 210, o is 410 and s is 310.
        If m = _ProbPlotSubType.None Then
            Dim k As Int32 = j.Padding + 200, o As Int32 = k + 200, s As Int32 = j.Padding + 300
            j.Push(140, 90)
            i(20) = j.BuildHeadingPanel(StringTable.ReadString(629713), 0, 0, 0)
            ' Each row of three cells runs in this order: SaveState, first cell, CaptureSnapshot,
            ' RestoreState, second cell, RestoreState, third cell, RestoreSnapshot. Moving one of
            ' these calls shifts every later cell.
            j.SaveState()

            'NORMAL

            i(21) = j.BuildCheckBox(StringTable.ReadString(205124), 1, 226, 0, "", 0, 0)
            ' Each cell passes its command slot plus one (here 23) together with its column
            ' offset.
            i(22) = j.BuildProbCommand(_ProbPlotSubType.Normal, 23, i, 0, 1)
            j.CaptureSnapshot(True)
            j.RestoreState()

            'WEIBULL

            i(24) = j.BuildCheckBox(StringTable.ReadString(317151), 1, 226, k, "", 0, 0)
            i(25) = j.BuildProbCommand(_ProbPlotSubType.Weibull, 26, i, k, 1)
            j.RestoreState()

            'LOGNORMAL

            i(27) = j.BuildCheckBox(StringTable.ReadString(570372), 1, 226, o, "", 0, 0)
            i(28) = j.BuildProbCommand(_ProbPlotSubType.LogNormal, 29, i, o, 1)
            ' SaveState after the snapshot restore opens the next row.
            j.RestoreSnapshot(True)
            j.SaveState()

            'EXPONENTIAL

            i(30) = j.BuildCheckBox(StringTable.ReadString(570298), 0, 226, 0, "", 0, 0)
            i(31) = j.BuildProbCommand(_ProbPlotSubType.Exponential, 32, i, 0, 1)
            j.CaptureSnapshot(True)
            j.RestoreState()

            ' UNIFORM

            i(33) = j.BuildCheckBox(StringTable.ReadString(570357), 0, 226, k, "", 0, 0)
            i(34) = j.BuildProbCommand(_ProbPlotSubType.Uniform, 35, i, k, 1)
            j.RestoreState()


            ' HALFNORMAL

            i(36) = j.BuildCheckBox(StringTable.ReadString(570334), 0, 226, o, "", 0, 0)
            i(37) = j.BuildProbCommand(_ProbPlotSubType.HalfNormal, 38, i, o, 1)
            j.RestoreSnapshot(True)
            j.SaveState()

            'GAMMA
            i(39) = j.BuildCheckBox(StringTable.ReadString(229366), 0, 226, 0, StringTable.ReadString(739807), 0, 0)
            ' Gamma's cell adds a spacer of -10 and then the combo line, which is stored in slot
            ' 18 as described above.
            i(10) = j.BuildSpacer(-10)

            i(18) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(739816), StringTable.ReadString(28406), 1529, 2296, 90, 0, 0, "", 0, 0, 0)
            i(40) = j.BuildProbCommand(_ProbPlotSubType.Gamma, 41, i, 0, 1)
            j.RestoreState()


            ' ChiSquare
            i(42) = j.BuildCheckBox(StringTable.ReadString(316863), 0, 226, s, StringTable.ReadString(739871), 0, 0)
            i(11) = j.BuildSpacer(-10)
            ' The combo is placed at s - 3, which is slightly left of its checkbox's column.
            i(19) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(739880), StringTable.ReadString(28406), 1530, 2297, 90, s - 3, 0, "", 0, 0, 0)
            i(43) = j.BuildProbCommand(_ProbPlotSubType.ChiSquare, 44, i, s, 1)
            ' The grid's slots are listed in build order, including 18 and 19 between their
            ' checkbox and command. Spacer slots 10 and 11 and heading slot 20 are left out.
            j.AddExtra(New Int32() {21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 18, 40, 41, 42, 19, 43, 44})
        End If

    End Sub
#End Region 'Original Plugin


End Module
End Namespace
