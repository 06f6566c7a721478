' Fills the form's checked lists from the `_dendro` object's lines, value labels, comments, group
' labels, reference groups and extra symbols, sets each item's check state from the matching
' Active or Show flag, and then selects an item. It also enables two grid buttons from the axis
' tick, grid and reference settings. The vertical-label and symbol routines build 1-based maps
' (`_vLabIndexes`, `_dendroOrderC`) from list position to `_dendro` index, because they skip
' inactive entries. When the form closes, it hides, closes the symbols form while keeping
' PlotHeight, writes window and splitter settings, and may cancel the background worker or remove
' the metafile.
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    Private Sub RefreshGridButtons()
        'This routine serves to set up the form slightly differently.

        _dendroCount2 = 0
        _dendroCount4 = 0
        _dendroCount3 = 0
        _dendroCount5 = 0

        If _dendro.Axis(2).TickMinor.Active Then _dendroCount4 = 1
        If _dendro.Axis(3).TickMinor.Active Then _dendroCount4 = 1
        If _dendro.Axis(2).GridMinor.Active Then _dendroCount4 = 1
        If _dendro.Axis(3).GridMinor.Active Then _dendroCount4 = 1
        If _dendro.Axis(0).TickMinor.Active Then _dendroCount5 = 1
        If _dendro.Axis(1).TickMinor.Active Then _dendroCount5 = 1
        If _dendro.Axis(0).GridMinor.Active Then _dendroCount5 = 1
        If _dendro.Axis(1).GridMinor.Active Then _dendroCount5 = 1

        If _dendro.Axis(2).TickMajor.Active Then _dendroCount2 = 1
        If _dendro.Axis(2).GridMajor.Active Then _dendroCount2 = 1
        If _dendro.Axis(2).Ref.Active Then _dendroCount2 = 1
        If _dendro.Axis(3).TickMajor.Active Then _dendroCount2 = 1
        If _dendro.Axis(3).GridMajor.Active Then _dendroCount2 = 1
        If _dendro.Axis(3).Ref.Active Then _dendroCount2 = 1

        If _dendro.Axis(0).TickMajor.Active Then _dendroCount3 = 1
        If _dendro.Axis(0).GridMajor.Active Then _dendroCount3 = 1
        If _dendro.Axis(0).Ref.Active Then _dendroCount3 = 1
        If _dendro.Axis(1).TickMajor.Active Then _dendroCount3 = 1
        If _dendro.Axis(1).GridMajor.Active Then _dendroCount3 = 1
        If _dendro.Axis(1).Ref.Active = 1 Then _dendroCount3 = 1

        ' Scale 2 overrides the active checks, and Case 1 changes nothing. For example, an active
        ' Axis(0).TickMajor sets `_dendroCount3` to 1, but Axis(1).Scale = 2 clears it, so
        ' ButtonSlot01 ends up disabled.
        Select Case _dendro.Axis(1).Scale
            Case 1
            Case 2
                _dendroCount3 = 0
                _dendroCount5 = 0
        End Select
        Select Case _dendro.Axis(2).Scale
            Case 1
            Case 2
                _dendroCount2 = 0
                _dendroCount4 = 0
        End Select


        ' ButtonSlot01 follows the axis 0/1 major flag, and ButtonSlot04 follows the axis 0/1
        ' minor flag.
        If _dendroCount3 = 0 Then
            ButtonSlot01.Enabled = False
        Else
            ButtonSlot01.Enabled = True
        End If

        If _dendroCount5 = 0 Then
            ButtonSlot04.Enabled = False
        Else
            ButtonSlot04.Enabled = True
        End If

    End Sub
    Private Sub PopulateLineList(ByVal LineNum As Integer)
        Dim XT As Integer
        Dim J As Integer
        Dim Flag As Boolean

        CheckedListFourth.Items.Clear()

        ' Lines are 1-based, so list item J-1 shows line J.
        For J = 1 To _dendro.NumLines
            If _dendro.Line(J).Active = False Then
                Flag = False
            Else
                Flag = True
            End If
            XT = CheckedListFourth.Items.Add(Reporting.StringTable.ReadString(62018) & J.ToString, Flag)
        Next J

        ' `_isDendroSaved` is True only while SelectedIndex is assigned. LineNum is a zero-based
        ' list position, and a value past the last item makes the ListBox throw.
        _isDendroSaved = True

        CheckedListFourth.SelectedIndex = LineNum
        _isDendroSaved = False
    End Sub
    Private Sub PopulateVerticalLabelList(ByVal LabelNum As Integer)
        Dim J As Integer
        Dim I As Integer
        Dim Flag As Boolean

        CheckedListSecond.Items.Clear()

        ReDim Preserve _vLabIndexes(_dendro.Legend.NumVLab)
        I = 0

        For J = 1 To _dendro.NumLines
            If _dendro.Line(J).Active = 1 Then
                I = I + 1
                _vLabIndexes(I) = J
                If _dendro.Legend.ValueLabels2(J).Show = False Then
                    Flag = False
                Else
                    Flag = True
                End If
                CheckedListSecond.Items.Add(Reporting.StringTable.ReadString(62018) & J.ToString, Flag)
            End If
        Next J

        For J = _dendro.NumLines + 1 To _dendro.Legend.NumVLab
            I = I + 1
            _vLabIndexes(I) = J
            If _dendro.Legend.ValueLabels2(J).Show = False Then
                Flag = False
            Else
                Flag = True
            End If
            CheckedListSecond.Items.Add(_dendro.Legend.ValueLabels2(J).RefLineLabel, Flag)
        Next J
        ' The first item is selected only if something was added, which avoids setting an index on
        ' an empty list.
        If I > 0 Then CheckedListSecond.SelectedIndex = 0
    End Sub
    Private Sub PopulateCommentList(ByVal J As Integer)
        Dim Flag As Boolean
        Dim I As Integer

        CheckedListSixth.Items.Clear()
        For I = 1 To _dendro.Labs.NumComments
            If _dendro.Labs.Comments(I).Active Then
                Flag = True
            Else
                Flag = False
            End If
            CheckedListSixth.Items.Add(_dendro.Labs.Comments(I).Text, Flag)
        Next I
        ' The incoming J and the last zero-based list position are passed to CountCombinations,
        ' and its result becomes the selected index.
        J = Reporting.SpecialFunctions.CountCombinations(J, _dendro.Labs.NumComments - 1)

        CheckedListSixth.SelectedIndex = J
    End Sub
    Private Sub PopulateGroupList(ByVal GroupNum As Integer)
        Dim Flag As Boolean
        Dim I As Integer, Y As String
        Dim GLNum As Integer
        Dim GroupText As String

        CheckedListThird.Items.Clear()
        GroupText = Reporting.StringTable.ReadString(153863)

        ' Items follow GroupOrder, so both the text number and the Show flag come from the ordered
        ' group number rather than from I. With GroupOrder = {3, 1, 2}, group 3 is listed first.
        For I = 1 To _dendro.Legend.NumGLab
            Y = GroupText & _dendro.Legend.GroupOrder(I).ToString
            Flag = True
            If _dendro.Legend.GroupLabels(_dendro.Legend.GroupOrder(I)).Show = False Then Flag = False
            GLNum = CheckedListThird.Items.Add(Y, Flag)
        Next I

        ' No selection is made when there are no group labels.
        If _dendro.Legend.NumGLab > 0 Then
            CheckedListThird.SelectedIndex = GroupNum
        End If

    End Sub
    Private Sub PopulateRefList(ByVal J As Integer)
        Dim Flag As Boolean
        Dim SymbNum As Integer
        Dim I As Integer

        CheckedListFifth.Items.Clear()
        For I = 1 To _dendro.ExtraSymbols.NumGroups
            Flag = _dendro.ExtraSymbols.Ref(I).Active
            SymbNum = CheckedListFifth.Items.Add(Reporting.StringTable.ReadString(62054) & I.ToString, Flag)
        Next I
        ' J arrives 1-based, and its zero-based form passes through SpecialFunctions.Add before it
        ' is used as the selected index.
        SymbNum = Reporting.SpecialFunctions.Add(J - 1, 0)
        CheckedListFifth.SelectedIndex = SymbNum
    End Sub
    Private Sub PopulateSymbolList(ByVal GroupNum As Integer)
        Dim SymbNum As Integer
        Dim I As Integer
        Dim J As Integer
        Dim B As Boolean
        Dim SymbNumber As Integer

        CheckedListFirst.Items.Clear()

        ' Slot SymbNum of `_dendroOrderC` holds the Ref index shown at list position SymbNum-1,
        ' and only active refs are mapped.
        ReDim Preserve _dendroOrderC(_dendro.ExtraSymbols.NumRefs)

        SymbNum = 0

        For I = 1 To _dendro.ExtraSymbols.NumRefs
            If _dendro.ExtraSymbols.Ref(I).Active Then
                SymbNum = SymbNum + 1
                _dendroOrderC(SymbNum) = I
                If _dendro.Legend.SymbolLabels(I).Show = False Then
                    B = False
                Else
                    B = True
                End If
                SymbNumber = CheckedListFirst.Items.Add(Reporting.StringTable.ReadString(62054) & I.ToString, B)
            End If
        Next I

        If SymbNum > 0 Then
            ' `_isDendroLoaded` stays True only while the selection is being set.
            _isDendroLoaded = True
            J = 0
            ' The list position is found by searching the map for GroupNum. With refs 1 to 4 and
            ' ref 2 inactive, the map holds 1, 3, 4, so GroupNum = 3 selects index 1.
            For I = 1 To SymbNum
                If _dendroOrderC(I) = GroupNum Then
                    CheckedListFirst.SelectedIndex = I - 1
                    J = 1
                    Exit For
                End If
            Next I
            ' If GroupNum is not among the active refs, the first item is selected, and any
            ' exception from that assignment is ignored.
            If J = 0 Then
                Try
                    CheckedListFirst.SelectedIndex = 0
                Catch ex As Exception

                End Try
            End If
            _isDendroLoaded = False
        End If

    End Sub
    Private Sub OnExitClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' The form is hidden and pending messages are processed before the other form is closed.
        Me.Hide()
        Application.DoEvents()

        Dim XZ As Integer
        ' PlotHeight is read before DendroSymbsFrm closes and written back afterwards, so wrinf
        ' receives the height held when closing began.
        XZ = Reporting.GlobalSettings.PlotHeight
        Reporting.AppHost.Forms.DendroSymbsFrm.Close()

        Reporting.GlobalSettings.PlotHeight = XZ

        Reporting.ImageFactory.WDim(Me, YBar_SplitContainer.SplitterDistance)

        Reporting.ImageFactory.wrinf(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450), Reporting.GlobalSettings.PlotHeight, True)
        _isDendroReady = True
        ' `_dendroIndex4` decides the cleanup. When it is 1, the worker is cancelled. When it is
        ' 0, the metafile is removed, but only if IsEmptyName returns nonzero.
        If _dendroIndex4 = 1 Then PGBackgroundWorker.CancelAsync()
        If Reporting.PathHelper.IsEmptyName(DendroInput.SPL.MetaFileName) <> 0 AndAlso _dendroIndex4 = 0 Then
            Reporting.PathHelper.Remove2(DendroInput.SPL.MetaFileName)
        End If
    End Sub
    Private Sub OnLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' On every resize, the collapse state from `_dendroIndex1` and the fixed-panel setting are
        ' applied again.
        Reporting.ChartHelpers.SetSplitPanelCollapse(_dendroIndex1, MainSplitter)
        Reporting.ChartHelpers.UpdateSplitFixedPanel(YBar_SplitContainer)
    End Sub


    Private Sub SetNumericValueFromMenu(ByVal sender As Object, e As System.EventArgs) Handles tmS6_1.Click, tmS6_2.Click, tmS6_3.Click, tmS6_4.Click, tmS6_5.Click, tmS6_6.Click, tmS6_7.Click, tmS6_8.Click, tmS6_9.Click, tmS6_10.Click, tmS6_11.Click
        Dim S1 As String
        Dim Z As ToolStripMenuItem
        Dim ZZ As ContextMenuStrip
        Dim NUD As NumericUpDown

        ' The clicked item's owner is treated as the ContextMenuStrip, and its SourceControl as
        ' the NumericUpDown that opened the menu. The item text must parse as an integer, because
        ' CInt throws otherwise, and it must lie within that control's Minimum to Maximum, because
        ' Value throws outside that range.
        Z = sender
        ZZ = Z.Owner
        NUD = ZZ.SourceControl

        S1 = Z.Text
        NUD.Value = CInt(S1)
    End Sub
    Private Sub SetNumericValueFromMenuAlt(ByVal sender As Object, e As System.EventArgs) Handles tsM2_1.Click, tsM2_2.Click, tsM2_3.Click, tsM2_4.Click, tsM2_5.Click, tsM2_6.Click, tsM2_7.Click, tsM2_8.Click, tsM2_9.Click, tsM2_10.Click, tsM2_11.Click
        Dim S1 As String
        Dim Z As ToolStripMenuItem
        Dim ZZ As ContextMenuStrip
        Dim NUD As NumericUpDown

        ' This handler does the same as SetNumericValueFromMenu for the tsM2 menu items, writing
        ' the clicked item's number into the NumericUpDown that opened the menu.
        Z = sender
        ZZ = Z.Owner
        NUD = ZZ.SourceControl

        S1 = Z.Text
        NUD.Value = CInt(S1)
    End Sub
    Private Sub CheckInitialized()
    End Sub
End Class
End Namespace
