Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver

    Friend Sub Calculate(ByRef procNo As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        PanelObjects = panelObjs
        _panel = panelForm
        AutoReportModule.InitRuler(ElementKind.TitleRuler)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Errors raised before this line are not trapped here. Errors raised later are trapped by
        ' L1, which resets the cursor, shows the error and resumes at L0.
        On Error GoTo L1

        LoadRulerData()
        StringTables2.LoadStringTable(procNo, _messages)

        Phase = CInt(PanelObjects(33).V(0))
        If Phase = 1 Then
            Phase = 0
        Else
            Phase = 2
        End If

        Frames = SpecParser.ParseSingleIndex(0, PanelObjects(1).V(0))
        ListSamples.LoadDefaultSizes(Skew, Sweep)

        ' factors
        FactorCount = 0
        ' Each factor is read from panel rows 3, 5, ..., 15, so at most seven factors are read.
        ' FactorCount counts the ones found.
        For _rowIndex = 1 To 7
            CellClassifier.AddFactorVariable(Factors, _rowIndex * 2 + 1, 0, FactorCount, PanelObjects)
        Next
        If FactorCount < 1 Then
            _errorMessage = _messages(68)
            GoTo L2
        End If

        ' A positive Frames value reserves one more Values slot after the factors, at index Chord.
        ' Values(0) is not filled here.
        If Frames > 0 Then
            Chord = FactorCount + 1
        Else
            Chord = FactorCount
        End If
        ReDim Values(Chord)

        Heading = ""
        For _rowIndex = 1 To FactorCount
            Values(_rowIndex) = Factors(_rowIndex).Var
            Values(_rowIndex).InternalType = ZENDEZO.Enums._InternalType.Text
            Heading = Heading & ProcDataHelpers.GetVarDisplayName(Factors(_rowIndex), Skew, 0)
            ' The separator goes only between names, so the heading has no trailing separator.
            If _rowIndex < FactorCount Then
                Heading &= StringTable.ReadString(193492)
            End If
        Next

        Header = StringTable.ReadString(201744)
        If Frames > 0 Then
            Values(Chord).VarNo = Frames
            Header = ProcDataHelpers.FormatValueLabel(Window, 0, 0, Frames)
        End If

        Load = RangeSolver.ClampValue(PanelObjects(17).V(0), 0, 1)
        ' Load is clamped to 0..1 and is added to the header only when it is above zero.
        If Load > 0 Then
            Header = Header & StringTable.ReadString(393449) & CStr(Load)
        End If

        MaxPasses = CInt(SpecialFunctions.ToDouble2(PanelObjects(21).V(0)))
        Strand = CInt(SpecialFunctions.ToDouble2(PanelObjects(26).V(0)))
        ConvergenceLimit = RangeSolver.ClampValue(PanelObjects(23).V(0), 0, 10000000)
        Depth = RangeSolver.ClampValue(PanelObjects(28).V(0), 0, 1)
        Seq = CInt(PanelObjects(29).V(0))

        Shape = CInt(PanelObjects(16).V(0))
        Select Case Shape
            Case 0
                ' Case 0 keeps one character of this string per factor.
                Format = Left(StringTable.ReadString(1191722), FactorCount)
            Case 1, 2, 3, 4
                Format = Microsoft.VisualBasic.Strings.Format(Shape, "") & _messages(52)
            Case Else
                Format = CStr(PanelObjects(18).V(0))
        End Select

        ChartHelpers.PollForCancel()
        Suffix = Format

        ' report options
        Slices = CInt(PanelObjects(39).V(0))
        Ruler = CInt(PanelObjects(38).V(0))
        Checkpoint = CInt(PanelObjects(37).V(0))
        Parts = CInt(PanelObjects(36).V(0))
        Rule = CInt(PanelObjects(34).V(0))
        Shelf = CInt(PanelObjects(35).V(0))

        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        AutoReportModule.ResetDocumentState(ElementKind)

        Batch = ProcDataHelpers.GetNonEmptyRowCount()
        ' The analysis stops with a message when fewer than two rows are non-empty.
        If Batch < 2 Then
            _errorMessage = _messages(53)
            GoTo L2
        End If

        Pivot = 20
        Tier = 0
        ReDim Curves(Pivot)
        ReDim Stiffness(Pivot)
        ReDim Aliases(Pivot)
        ReDim Tiers(Pivot)

        SetReportHeader()

        ' Each selected section stops the run at its first error message. When none of the three
        ' options is set, RunChecks runs by itself.
        If Rule = 1 Or Shelf = 1 Or Seq = 1 Then
            If Rule = 1 Then
                InitializeTableState()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                WriteMainSection()
            End If
            If Shelf = 1 Then
                ComputeDistribution2()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                WriteSummarySection()
            End If
            If Seq = 1 Then
                SolveCompatibility()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                ' Codes(Total) is read only after SolveCompatibility has returned with no error
                ' message.
                Suffix = Codes(Total)
                RunChecks()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
            End If
        Else
            RunChecks()
            If Len(_errorMessage) > 0 Then
                GoTo L2
            End If
        End If

        AutoReportModule.ReadSectionList(0, Station, SectionLists, _messages)
        _panel.BuildProcSettingsReport(1, ElementKind)

L0:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

L1:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L0

L2:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

    Private Sub RunChecks()
        BuildDesign()
        If Len(_errorMessage) > 0 Then
            Exit Sub
        End If

        BuildSegmentTable()
        ' Tier counts how many times the segment table has been built.
        Tier = Tier + 1

        ProcessNotes()
        If Len(_errorMessage) > 0 Then
            Exit Sub
        End If

        If Checkpoint = 1 Then
            WriteCountReport()
        End If
        If Parts = 1 Then
            WriteValueReport()
        End If
        If Ruler = 1 Then
            WriteChartSection()
            If Len(_errorMessage) > 0 Then
                Exit Sub
            End If
        End If
        If Slices = 1 Then
            WritePlotSection()
        End If
    End Sub

    Private Sub BuildSegmentTable()
        Row = FactorCount + 1
        Sequence = 1
        ReDim Keys(Bolt)
        ReDim Bands(Bolt)
        Signature = ""
        ChartHelpers.PollForCancel()

        ' one entry for each combination of factors
        For _rowIndex = 1 To Weld
            Cursor = 1
            For Height = 1 To FactorCount
                ' Bit (Height - 1) of _rowIndex picks factor Height, so each _rowIndex from 1 to
                ' Weld names one combination of factors. Its count is the product of (levels - 1)
                ' over the chosen factors, and its label joins the letters A, B, C and so on.
                ' Example: with FactorLevels 3 and 4, index 1 gives A = 2, index 2 gives B = 3, and
                ' index 3 gives AB = 6.
                If (_rowIndex And 2 ^ (Height - 1)) > 0 Then
                    Cursor = Cursor * (FactorLevels(Height) - 1)
                    Signature &= Chr(64 + Height)
                End If
            Next
            ' Sequence starts at 1 and adds each combination's count, so the example above ends at
            ' 1 + 2 + 3 + 6 = 12. That total is stored in Bands(Bolt).
            Sequence = Sequence + Cursor
            Bands(_rowIndex) = Cursor
            Keys(_rowIndex) = Signature
            Signature = ""
        Next

        ' Slots 0 and Bolt are filled after the loop. Slot 0 always holds count 1, and both slots
        ' take their labels from the message table.
        Bands(Bolt) = Sequence
        Bands(0) = 1
        Keys(0) = _messages(54)
        Keys(Bolt) = _messages(55)

        For _rowIndex = 1 To Weld
            Text = Keys(_rowIndex)
            Stage = Len(Text)
        Next
    End Sub

End Class
End Namespace
