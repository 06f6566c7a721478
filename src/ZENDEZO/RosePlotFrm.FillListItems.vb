Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region "Dimensions"
#End Region

    Private Sub FillCommentList(ByVal D As Integer)
        ' Display the current comments in the list
        ' so the user can change which are active.

        ' Local variables definition.
        Dim I As Integer
        Dim AtFirst As Boolean

        ' Clear the listbox.
        GetCheckedList4().Items.Clear()

        ' Cycle through the comments.
        For I = 1 To _rosePlot.Labs.NumComments

            ' A nonzero Active flag shows the comment as checked.
            AtFirst = (_rosePlot.Labs.Comments(I).Active <> 0)
            ' Display the comment.
            GetCheckedList4().Items.Add(_rosePlot.Labs.Comments(I).Text, AtFirst)

        Next I

        ' Make sure the displayed value is within the bounds.
        D = SpecialFunctions.CountCombinations(D, _rosePlot.Labs.NumComments - 1)

        GetCheckedList4().SelectedIndex = D

    End Sub

    Private Sub FillGroupList(ByVal D As Integer)
        ' Display the current group labels in the list
        ' so the user can change which are shown.

        ' Local variables definition.
        Dim I As Integer
        Dim TempStr As String
        Dim AtFirst As Boolean

        ' Clear the listbox.
        GetCheckedList1().Items.Clear()
        ' Cycle through the levels.

        For I = 1 To _rosePlot.Legend.NumGLab
            TempStr = StringTable.ReadString(62041) & _rosePlot.Legend.GroupOrder(I).ToString

            AtFirst = True
            ' GLab is indexed through GroupOrder, so each row's check state belongs to the group
            ' shown in that row, not to group I.
            If _rosePlot.Legend.GroupLabels(_rosePlot.Legend.GroupOrder(I)).Show = 0 Then AtFirst = False

            ' Display the group label.
            GetCheckedList1().Items.Add(TempStr, AtFirst)

        Next I

        GetCheckedList1().SelectedIndex = D

    End Sub

    Private Sub FillExtraGroupList(ByVal Idx As Integer)
        ' Display the current group reference levels in the list
        ' so the user can change which are active.
        'Local variables definition.
        Dim I As Integer
        ' Clear the listbox.
        GetCheckedList3().Items.Clear()
        ' Cycle through the levels.
        For I = 1 To _rosePlot.ExtraSymbols.NumGroups
            Dim AtFirst As Boolean = _rosePlot.ExtraSymbols.Ref(I).Active <> 0
            'Display the symbol.
            GetCheckedList3().Items.Add(StringTable.ReadString(62054) & I.ToString, AtFirst)
        Next I

        Idx = SpecialFunctions.Add((Idx - 1), 0) 'Make sure the displayed value is within the bounds.

        GetCheckedList3().SelectedIndex = Idx

    End Sub

    Private Sub FillSymbolList(ByVal D As Integer)
        ' To display the current symbol labels in the list
        ' so the user can change which are shown.

        '=================================================================================
        ' Local variables definition.
        Dim I As Integer
        Dim AtFirst As Boolean
        Dim J As Integer
        Dim V As Integer
        ' Clear the listbox.
        J = 0
        CheckedListBox1().Items.Clear()
        ' Resized to NumRefs so that rows 1 to J can hold a reference number; J never exceeds
        ' NumRefs, and index 0 is unused.
        ReDim Preserve _indexesB(_rosePlot.ExtraSymbols.NumRefs)
        ' Cycle through the levels.
        For I = 1 To _rosePlot.ExtraSymbols.NumRefs
            If _rosePlot.ExtraSymbols.Ref(I).Active <> 0 Then
                J = J + 1
                ' Only active references get a row, so this maps row J to reference I. With
                ' references 2 and 5 active, _indexesB(1)=2 and _indexesB(2)=5, and D=5 selects
                ' row index 1.
                _indexesB(J) = I
                If _rosePlot.Legend.SymbolLabels(I).Show = 0 Then
                    AtFirst = False
                Else
                    AtFirst = True
                End If

                'Display the symbol.
                CheckedListBox1().Items.Add(StringTable.ReadString(62054) & I.ToString, AtFirst)
            End If
        Next I

        If J > 0 Then
            ' Stays True only while the selection is set here, and is cleared once it has been
            ' set.
            _isLoaded = True
            V = 0
            For I = 1 To J
                If _indexesB(I) = D Then
                    CheckedListBox1().SelectedIndex = I - 1
                    V = 1
                    Exit For
                End If
            Next I

            ' When D is not among the listed references, the first row is selected instead.
            If V = 0 Then
                Try
                    CheckedListBox1().SelectedIndex = 0
                Catch
                End Try
            End If
            _isLoaded = False
        End If

    End Sub

    Private Sub HandleFormClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' The window is hidden and pending messages are handled before the settings are saved.
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        ' Held and written back after the options form closes, so the height saved below is the
        ' one from before that close.
        Dim I As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.GetOptionsForm().Close()
        GlobalSettings.PlotHeight = I
        ImageFactory.SaveSetup(Me, CStr(GetMainSplitContainer2().SplitterDistance))
        ImageFactory.SaveAFormPos(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        'Tell the plot setup that it is no longer here.
        _isInitialized = True
        ' The metafile is deleted only when _counterQ is 0, so it is kept when the worker is told
        ' to cancel.
        If _counterQ = 1 Then 'Cancel the plot.
            PlotWorker.CancelAsync()
        End If
        ' Remove the metafile.
        If PathHelper.IsEmptyName(Input.SPL.MetaFileName) <> 0 Then
            If _counterQ = 0 Then PathHelper.DeleteFile(Input.SPL.MetaFileName)
        End If

    End Sub

    Private Sub HandleSplitterResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim SD1 As Integer
        Dim SC As System.Windows.Forms.SplitContainer
        SD1 = _savedSplitterDistance
        ' Each container is read, adjusted and stored back through its setter.
        SC = MainSplitContainer
        ChartHelpers.SetSplitPanelCollapse(SD1, SC)
        MainSplitContainer = SC
        SC = GetMainSplitContainer2()
        ChartHelpers.UpdateSplitFixedPanel(SC)
        MainSplitContainer2 = SC
    End Sub

End Class
End Namespace
