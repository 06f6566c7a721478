' Handles the grid form's zoom controls and its timed auto-recover load, plus a few helper
' routines. Zoom percent, 40 to 400, is kept in step with a trackbar whose scale is 10 units per
' percent up to 100% (value 1000) and 3 units per percent above it (value 1900 at 400%). The
' trackbar, the combo box, the minus button and SyncZoomFromView all convert through this mapping,
' and all but SyncZoomFromView pass the percent to ApplyZoomPercent, which sets the spreadsheet
' zoom and rescales the splitters. Holding the minus button runs a DoEvents loop that repeats
' steps until the MouseUp handler clears _timingActiveFlag. Auto-recover links a timer tick, a
' BackgroundWorker and two GlobalSettings flags so that only one run starts at a time.
Imports System.Math
Imports System.Text

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits Form


#Region " Global variables, initialization, loading, closing"


#End Region

#Region " OlGrid Zoom Control "

    ''' <summary>
    ''' Ends the auto-repeat started by ZoomMinusPressed; this MouseUp is dispatched from within
    ''' that handler's Application.DoEvents calls, so clearing the flag lets its loop exit on the
    ''' next pass.
    ''' </summary>
    Private Sub ZoomMinusReleased(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButtonSecondary.MouseUp
        GetActionButtonSecondary().BackgroundImage = ImageFactory.GetBitmap(ImageResources.Zoom_Minus_Gold, 1.0, True)

        _loadStopwatch.Stop()
        _timingActiveFlag = False

    End Sub

    ''' <summary>
    ''' Makes one immediate step down on MouseDown, snapped to a multiple of 10%, then stays in a
    ''' DoEvents loop calling RepeatZoomStep until ZoomMinusReleased clears _timingActiveFlag.
    ''' </summary>
    Private Sub ZoomMinusPressed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButtonSecondary.MouseDown
        _timingActiveFlag = True
        GetActionButtonSecondary().BackgroundImage = ImageFactory.GetBitmap(ImageResources.Zoom_Minus_Red, 1.0, True)

        If GetZoomTrackBar().Value >= 1030 Then 'index of 103%
            GetZoomTrackBar().Value = GetZoomTrackBar().Value - 30
        ElseIf GetZoomTrackBar().Value >= 1000 Then
            ' Between 100% and 103% the result is 1000 - (100 - 10*(v-1000)/3); for example 1015
            ' (105%) gives 1000 - 50 = 950 (95%), and 1000 gives 900 (90%).
            GetZoomTrackBar().Value = CInt(GetZoomTrackBar().Value - (GetZoomTrackBar().Value - 1000) - (100 - 10 * (GetZoomTrackBar().Value - 1000) / 3))
        ElseIf GetZoomTrackBar().Value >= 500 Then
            GetZoomTrackBar().Value = GetZoomTrackBar().Value - 100
        Else
            ' Below 500 (50%) a step of 100 would fall under the 400 minimum, so the value goes
            ' straight to 400 (40%).
            GetZoomTrackBar().Value = 400
        End If
        Dim CurrentZoom As Integer
        If GetZoomTrackBar().Value <= 1000 Then
            CurrentZoom = CInt(GetZoomTrackBar().Value / 10)
        Else
            CurrentZoom = CInt(100 + (GetZoomTrackBar().Value - 1000) / 3)
        End If
        ' Rounds the new percent up to a multiple of 10 and rewrites the trackbar from it, so 95%
        ' becomes 100% and a press at 105% lands on 100%.
        CurrentZoom = CInt(10 * Ceiling(CurrentZoom / 10))
        If CurrentZoom <= 100 Then
            GetZoomTrackBar().Value = CurrentZoom * 10
        Else
            GetZoomTrackBar().Value = (1000 + (CurrentZoom - 100) * 3)
        End If
        GetComboBoxMain().Text = CStr(CurrentZoom) & StringTable.ReadString(29421)
        ApplyZoomPercent(CurrentZoom)

        Application.DoEvents()

        ' Restarts the stopwatch so RepeatZoomStep measures hold time from this press;
        ' _loadEndTicks holds the time of the last repeated step and _loadStartTicks the gap since
        ' it.
        _loadStartTicks = 0
        _loadEndTicks = 0
        _loadStopwatch.Reset()
        _loadStopwatch.Start()
        Do While _timingActiveFlag
            Application.DoEvents()
            RepeatZoomStep()

        Loop

    End Sub

    ''' <summary>
    ''' Auto-repeat for the held minus button: once the hold reaches 600 ms, it steps the trackbar
    ''' down by 10 units whenever more than 20 ms have passed since the last step, and keeps
    ''' stepping in its own loop while that holds and the value is above 400.
    ''' </summary>
    Private Sub RepeatZoomStep()
        Dim RefreshGridFlag As Boolean = False
        Dim CurrentZoom As Integer

        If _timingActiveFlag Then
            If GetZoomTrackBar().Value < 1900 Then
                If _loadStopwatch.ElapsedMilliseconds >= 600 Then
                    _loadStartTicks = _loadStopwatch.ElapsedMilliseconds - _loadEndTicks
                    If _loadStartTicks > 20 Then
                        _loadEndTicks = _loadStopwatch.ElapsedMilliseconds
                        RefreshGridFlag = True
                    End If
                End If
            End If
        End If

        Do While RefreshGridFlag
            If GetZoomTrackBar().Value >= 410 Then
                ' A 10-unit step is 1% at or below 100% but about 3.3% above it; for example 1450
                ' (250%) goes to 1440, which CInt turns into 247%.
                GetZoomTrackBar().Value = GetZoomTrackBar().Value - 10
            Else
                GetZoomTrackBar().Value = 400
            End If

            If GetZoomTrackBar().Value <= 1000 Then
                CurrentZoom = CInt(GetZoomTrackBar().Value / 10)
            Else
                CurrentZoom = CInt(100 + (GetZoomTrackBar().Value - 1000) / 3)
            End If
            GetComboBoxMain().Text = CStr(CurrentZoom) & StringTable.ReadString(29421)
            ApplyZoomPercent(CurrentZoom)
            Application.DoEvents()

            RefreshGridFlag = False

            If _timingActiveFlag Then
                If GetZoomTrackBar().Value > 400 Then
                    If _loadStopwatch.ElapsedMilliseconds >= 600 Then
                        _loadStartTicks = _loadStopwatch.ElapsedMilliseconds - _loadEndTicks
                        If _loadStartTicks > 20 Then
                            _loadEndTicks = _loadStopwatch.ElapsedMilliseconds
                            RefreshGridFlag = True
                        End If
                    End If
                End If
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Converts the scrolled value to a percent; 1450 gives 100 + 450/3 = 250%, and 735 gives
    ''' CInt(73.5) = 74, since CInt rounds halves to even.
    ''' </summary>
    Private Sub RefreshZoomText(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles zoomTrackBar.Scroll
        Dim CurrentZoom As Integer
        If GetZoomTrackBar().Value <= 1000 Then
            CurrentZoom = CInt(GetZoomTrackBar().Value / 10)
        Else
            CurrentZoom = CInt(100 + (GetZoomTrackBar().Value - 1000) / 3)
        End If

        GetComboBoxMain().Text = CStr(CurrentZoom) & StringTable.ReadString(29421)

        ApplyZoomPercent(CurrentZoom)

    End Sub

    Private Sub OnZoomKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles zoomPercentComboBox.KeyPress
        ' Only the Enter key (carriage return) commits the typed zoom.
        If eventArgs.KeyChar = Chr(13) Then
            ApplyZoomText()
        End If
    End Sub

    Private Sub OnZoomComboLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles zoomPercentComboBox.Leave
        If GetComboBoxMain().Focused Then ' make sure we are getting the focus lost, not the external app that got a window click
            ApplyZoomText()
        End If
    End Sub

    Private Sub OnZoomApplyClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles zoomPercentComboBox.SelectionChangeCommitted
        ApplyZoomText()
    End Sub

    ''' <summary>
    ''' Parses the combo text: drops a trailing suffix when the last character equals the suffix
    ''' string, uses 100 for non-numeric text, clamps to 40–400, rewrites the text, applies it and
    ''' moves the trackbar. For example "250" sets the trackbar to 1000 + 150*3 = 1450, and "5"
    ''' becomes 40 with the trackbar at 400.
    ''' </summary>
    Private Sub ApplyZoomText()
        Dim TempInt As Integer
        Dim TempString As String

        TempString = GetComboBoxMain().Text.Trim
        If Strings.Right(TempString, 1) = StringTable.ReadString(29421) Then
            TempString = Strings.Left(TempString, TempString.Length - 1)
            TempString = TempString.Trim
        End If
        If IsNumeric(TempString) Then
            TempInt = CInt(TempString)
        Else
            TempInt = 100
        End If
        If TempInt > 400 Then
            TempInt = 400
        End If
        If TempInt < 40 Then
            TempInt = 40
        End If
        GetComboBoxMain().Text = CStr(TempInt) & StringTable.ReadString(29421)
        ApplyZoomPercent(TempInt)

        If TempInt <= 100 Then
            GetZoomTrackBar().Value = TempInt * 10
        Else
            GetZoomTrackBar().Value = 1000 + ((TempInt - 100) * 3)
        End If

    End Sub

    Private Sub ApplyZoomPercent(ByVal ZoomFactor As Single)

        PreviewSpread.ZoomFactor = ZoomFactor / 100.0F
        Spread.ZoomFactor = ZoomFactor / 100.0F
        GetSpreadSheet().ZoomFactor = ZoomFactor / 100.0F

        ScaleFactor = ZoomFactor / 100.0F
        ConfigureGoToColumnButton(ScaleFactor)

        Dim ZoomFactorNonLinear As Single
        ZoomFactorNonLinear = ScaleFactor
        ' The non-linear factor enlarges panel sizes at low zoom and shrinks them slightly above
        ' 200%; 50% gives 0.5*1.2 = 0.6, 80% gives 0.88, and 250% gives 2.4.
        If ZoomFactor < 70 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * 1.2
        ElseIf ZoomFactor < 100 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * 1.1
        ElseIf ZoomFactor > 200 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * 0.96
        End If

        LeftPanelMinSize = CInt(BasePanel1MinSize * ZoomFactorNonLinear)
        ScaledSplitterDistance = CInt(BaseSplitterDistance * ZoomFactorNonLinear)

        GetSplitContainer().SplitterIncrement = CInt(PreviewSheet.Rows.Default.Height * ZoomFactorNonLinear)
        MinSplitterPosition = LeftPanelMinSize + 1
        GetSplitContainer().Panel1MinSize = LeftPanelMinSize

        ' put the row 1 splitter in the right place
        If SplitMode = AppEnums.DataStore.Disabled Then
            GetSplitContainer().SplitterDistance = ScaledSplitterDistance
        Else
            Dim I As Integer = MinSplitterPosition
            Do While I <= GetSplitContainer().SplitterDistance
                I = I + GetSplitContainer().SplitterIncrement
            Loop
            If I - GetSplitContainer().SplitterDistance > GetSplitContainer().SplitterIncrement / 2 Then
                GetSplitContainer().SplitterDistance = Max((I - GetSplitContainer().SplitterIncrement), 0)
            Else
                GetSplitContainer().SplitterDistance = I
            End If
        End If

        ClampSplitterDistance()
        ' This second adjustment multiplies the already adjusted factor, so below 100% the scaling
        ' is compounded before RightPanelMinSize and ComputedRowHeight are derived.
        If ZoomFactor < 70 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * (1.2 + 0.1 / SpecialFunctions.MeasureWidth(GetSheetView().RowCount, 1))
        ElseIf ZoomFactor < 100 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * (1.1 + 0.05 / SpecialFunctions.MeasureWidth(GetSheetView().RowCount, 1))
        ElseIf ZoomFactor > 200 Then
            ZoomFactorNonLinear = ZoomFactorNonLinear * 0.96
        End If
        RightPanelMinSize = SpecialFunctions.MeasureWidth(CInt(BasePanel2MinSize * ZoomFactorNonLinear), BasePanel2MinSize)
        ComputedRowHeight = SpecialFunctions.MeasureWidth(CInt(BaseBottomMargin * ZoomFactorNonLinear), BasePanel2MinSize)

        ' Keeps the lower panel's height between RightPanelMinSize and ComputedRowHeight, never
        ' pushing the distance below Panel1MinSize. Any exception from the SplitContainer settings
        ' is discarded, which leaves whatever was set before it in place.
        If DescStatShowingFlag Then
            Try
                GetMainSplitter().Panel2MinSize = RightPanelMinSize
                GetMainSplitter().SplitterIncrement = CInt(GetSheetView().Rows.Default.Height * ZoomFactorNonLinear)
                If GetMainSplitter().SplitterDistance < (GetMainSplitter().Height - ComputedRowHeight) Then
                    GetMainSplitter().SplitterDistance = Max(GetMainSplitter().Height - ComputedRowHeight, GetMainSplitter().Panel1MinSize)
                ElseIf GetMainSplitter().SplitterDistance > (GetMainSplitter().Height - RightPanelMinSize) Then
                    GetMainSplitter().SplitterDistance = Max(GetMainSplitter().Height - RightPanelMinSize, GetMainSplitter().Panel1MinSize)
                End If

                AdjustSplitterDistance()
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Shows PreviewSpread's current zoom on the trackbar and in the text without calling
    ''' ApplyZoomPercent; a ZoomFactor of 1.5 gives 150% and trackbar 1150, and values outside
    ''' 0.4–4.0 are clamped.
    ''' </summary>
    Private Sub SyncZoomFromView()
        Dim CurrentZoom As Integer
        CurrentZoom = CInt(PreviewSpread.ZoomFactor * 100.0F)
        If CurrentZoom > 400 Then
            CurrentZoom = 400
        End If
        If CurrentZoom < 40 Then
            CurrentZoom = 40
        End If
        If CurrentZoom <= 100 Then
            GetZoomTrackBar().Value = CurrentZoom * 10
        Else
            GetZoomTrackBar().Value = 1000 + ((CurrentZoom - 100) * 3)
        End If
        GetComboBoxMain().Text = CStr(CurrentZoom) & StringTable.ReadString(29421)

    End Sub


    ''' <summary>
    ''' Runs on the BackgroundWorker thread: loads the workbook named by AutoRecoverFileName into
    ''' this form, then calls HandleRecoveryCommand(1) only if no cancellation was requested.
    ''' Cancellation is checked only after the load has finished.
    ''' </summary>
    Private Sub AutoRecoverWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles Worker1.DoWork

        ProcDataHelpers.LoadWorkbook(GlobalSettings.CurrentFileInfoType.AutoRecoverFileName, Me, False, False)

        ' Allow cancellation
        If GetWorker().CancellationPending Then
            e.Cancel = True
        Else
            ProcDataHelpers.HandleRecoveryCommand(1)
        End If

    End Sub

    ''' <summary>
    ''' Runs when the worker ends, cancelled or not; resetting ShowHeaders to False lets
    ''' StartAutoRecover start the next run.
    ''' </summary>
    Private Sub OnAutoRecoverCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Worker1.RunWorkerCompleted
        If GrdFrmLoadedFlag Then
            ProcDataHelpers.SetStatusMessage("", False, False)
        End If
        GlobalSettings.ShowHeaders = False

    End Sub

    ''' <summary>
    ''' A tick starts a run only while ShowGridLines is set; StartAutoRecover clears it, so another
    ''' run needs it set again before a later tick.
    ''' </summary>
    Private Sub OnAutoRecoverTick(sender As Object, e As System.EventArgs) Handles AutoSaveTimer.Tick

        If GlobalSettings.ShowGridLines Then
            StartAutoRecover()
        End If

    End Sub

    ''' <summary>
    ''' ShowHeaders acts as an in-progress flag: set here and cleared in OnAutoRecoverCompleted, it
    ''' stops this code calling RunWorkerAsync again during a run, which BackgroundWorker rejects
    ''' while busy.
    ''' </summary>
    Private Sub StartAutoRecover()

        If GrdFrmLoadedFlag = False Then
            Exit Sub
        End If

        If GlobalSettings.ShowHeaders = False Then

            GlobalSettings.ShowHeaders = True

            GlobalSettings.ShowGridLines = False

            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(428914) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(3), False), False, False)

            GetWorker().RunWorkerAsync()

        End If

    End Sub

    Private Sub EmptyHandler()
    End Sub

    ''' <summary>
    ''' Appends ClipText and then StartText to the builder, in that order.
    ''' </summary>
    Private Sub AppendPair(ByRef Components As StringBuilder, ByVal ClipText As String, ByVal StartText As String)

        Dim FirstAppend As StringBuilder = Components.Append(ClipText)

        Dim SecondAppend As StringBuilder = Components.Append(StartText)

    End Sub

    Private Sub OnNoOpEvent(sender As Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Collects a number from the Tag of each panel parsed for every procedure entry with a
    ''' non-empty Label into a 1-based array, reduces it to distinct values, then walks the counts 1
    ''' to 2752 against them. Any exception, such as CDbl on a non-numeric field, ends the method
    ''' silently.
    ''' </summary>
    Private Sub BuildPageSizes()

        Dim RowFieldString() As String
        Dim FieldCount As Integer
        Dim kx As Integer
        Dim i As Integer
        Dim k As Integer
        Dim RowPanelType() As Reporting2.PanelObjType
        Dim TempString As String
        Dim LayoutInfo As PanelLoader.LayoutState
        Dim TempPowerArray() As Double
        Dim ArrayCount As Integer
        Dim DistinctCount As Integer
        Dim DistinctValues() As Double


        Try
            ArrayCount = 0
            For k = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(k).Label <> "" Then
                    kx = 0
                    PanelLoader.ParsePanelLine(k, kx, RowPanelType, TempString, LayoutInfo)
                    If kx > 0 Then
                        ' Grows the array first to make room for every panel, then trims it to
                        ' ArrayCount because panels without a Tag add nothing; index 0 is never
                        ' filled.
                        ReDim Preserve TempPowerArray(ArrayCount + kx)
                        For i = 1 To kx
                            If RowPanelType(i).Tag IsNot Nothing Then
                                ArrayCount = ArrayCount + 1
                                FieldCount = SeriesModule.SplitByAnyChar(RowPanelType(i).Tag, StringTable.ReadString(244252), RowFieldString)
                                ' Takes the field at index 1 of the Tag after splitting it on the
                                ' delimiter characters.
                                TempPowerArray(ArrayCount) = CDbl(RowFieldString(1))
                            End If
                        Next
                        ReDim Preserve TempPowerArray(ArrayCount)
                    End If

                End If
            Next

            ChartHelpers.ExtractDistinctValues(ArrayCount, TempPowerArray, DistinctCount, DistinctValues)

            Dim yindex As Integer
            Dim RawCount As Integer

            yindex = 1
            RawCount = 1
            ' Advances yindex each time the count equals the current distinct value; nothing from
            ' this walk is stored.
            Do While RawCount <= 2752
                If RawCount = DistinctValues(yindex) Then
                    yindex = yindex + 1
                End If
                RawCount = RawCount + 1
            Loop

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Detailed Regression Output"

    ''' <summary>
    ''' Builds a report file path from ReportHeader and either the trimmed X (when i is 0) or the
    ''' file name of procedure entry i, then tries to open it at Page. When IsEmptyName returns
    ''' False it only shows a message box with the quoted path and launches nothing.
    ''' </summary>
    Public Sub PDFShowToPage(ByRef i As Integer, ByRef X As String, Page As Integer)
        Dim Y As String
        Dim ShellReturn As Process

        If i = 0 Then
            Y = GlobalSettings.ReportHeader & StringTable.ReadString(163827) & Trim(X) & StringTable.ReadString(200771)
        Else
            Y = GlobalSettings.ReportHeader & StringTable.ReadString(163827) & GlobalSettings.ProcedureEntries(i).strFileName & StringTable.ReadString(200771)
        End If

        If Not PathHelper.IsEmptyName(Y) Then
            MsgBox(StringTable.ReadString(418759) & ListSamples.Quote(Y, False) & StringTable.ReadString(418872), MsgBoxStyle.OkOnly, GlobalSettings.UpdateMessages(486))
        Else
            Dim tries As Integer = 0
' Makes up to three launch attempts. The first two use executables named in the string table, with
' the page and the quoted path as arguments; the third starts the path itself with no arguments.
' Each failure jumps back here with a new ProcessStartInfo, and after the third failure the method
' gives up silently.
TryAgainLabel:
            Dim InfoShell As New ProcessStartInfo
            InfoShell.Arguments = StringTable.ReadString(428957) & ListSamples.Quote(StringTable.ReadString(428964) & CStr(Page), False) & StringTable.ReadString(50523) & ListSamples.Quote(Y, False)
            If tries = 0 Then
                InfoShell.FileName = StringTable.ReadString(428975)
            ElseIf tries = 1 Then
                InfoShell.FileName = StringTable.ReadString(428998)
            Else
                InfoShell.FileName = Y
                InfoShell.Arguments = ""
            End If
            Try
                ShellReturn = Process.Start(InfoShell)
            Catch ex As Exception
                tries = tries + 1
                If tries <= 2 Then
                    GoTo TryAgainLabel
                End If
            End Try
        End If
    End Sub


#End Region

End Class
End Namespace
