' Part of the dendrogram form. It fills the tab button captions and panel header labels from the
' string table. It switches the visible panel when a tab button is pressed, rebuilds the ordering
' lists for graphs and legends, and renders the dendrogram on a background worker. Controls are
' matched to captions and panels by the integer that SeriesModule.ParseIntegerField reads from
' each control's name. RunAnalysis uses _dendroIndex4 as a busy flag and _dendroIndex5 as a
' pending-rerun flag, and the worker's completion handler clears the first and honours the second.
Imports System.ComponentModel
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class DendroFrm
        Inherits System.Windows.Forms.Form

        Private Sub pInitialize()

        End Sub

        Private Sub pSetUpTopLabels()
            Dim i As Integer

            Dim cntl As Control

            Dim tab As TabPage
            Dim TabLabel As Control

            ' ReDim to _tabCount gives slots 0 to 18, and slot 0 is never filled. A control name
            ' must therefore parse to a number from 1 to 18 to get text; a number above 18 is out
            ' of range.
            _tabCount = 18
            ReDim _fontNames(_tabCount)

            _fontNames(1) = StringTable.ReadString(16507) 'Summary Statistic
            _fontNames(2) = StringTable.ReadString(163507)
            _fontNames(3) = StringTable.ReadString(6839)
            _fontNames(4) = ""
            _fontNames(5) = StringTable.ReadString(24508)
            _fontNames(6) = ""
            _fontNames(7) = StringTable.ReadString(64153)
            _fontNames(8) = ""
            _fontNames(9) = StringTable.ReadString(26614)
            _fontNames(10) = StringTable.ReadString(40772) 'Select
            _fontNames(11) = "" 'will be plots
            _fontNames(12) = StringTable.ReadString(64214)
            _fontNames(13) = StringTable.ReadString(71307) 'Options
            _fontNames(14) = StringTable.ReadString(163423) ' Matrix
            _fontNames(15) = StringTable.ReadString(64243)
            _fontNames(16) = ""
            _fontNames(17) = ""
            _fontNames(18) = ""
            ' Header texts share most string ids with the button captions, but slots 7, 10, 12 and
            ' 15 read different ids.
            ReDim _labelTexts(_tabCount)
            _labelTexts(1) = StringTable.ReadString(16507) 'Summary Statistic
            _labelTexts(2) = StringTable.ReadString(163507)
            _labelTexts(3) = StringTable.ReadString(6839)
            _labelTexts(4) = ""
            _labelTexts(5) = StringTable.ReadString(24508)
            _labelTexts(6) = ""
            _labelTexts(7) = StringTable.ReadString(64310)
            _labelTexts(8) = ""
            _labelTexts(9) = StringTable.ReadString(26614)
            _labelTexts(10) = StringTable.ReadString(155580)
            _labelTexts(11) = "" 'will be plots
            _labelTexts(12) = StringTable.ReadString(64516)
            _labelTexts(13) = StringTable.ReadString(71307) 'Options
            _labelTexts(14) = StringTable.ReadString(163423) ' Matrix
            _labelTexts(15) = StringTable.ReadString(64581)
            _labelTexts(16) = ""
            _labelTexts(17) = ""
            _labelTexts(18) = ""

            ' Only Buttons in ContentPanel are captioned; for example, a button whose name parses
            ' to 10 gets _fontNames(10).
            For Each cntl In ContentPanel.Controls
                If TypeOf cntl Is Button Then
                    i = SeriesModule.ParseIntegerField(cntl.Name)
                    cntl.Text = _fontNames(i)
                End If
            Next

            ' Only PanelLabelTop controls that sit directly on a tab page are labelled; nested
            ' controls are not visited.
            For Each tab In MainTabs.TabPages
                For Each TabLabel In tab.Controls
                    If TypeOf TabLabel Is RenlevoControls.PanelLabelTop Then
                        i = SeriesModule.ParseIntegerField(TabLabel.Name)
                        CType(TabLabel, RenlevoControls.PanelLabelTop).LabelText = _labelTexts(i)
                    End If
                Next TabLabel
            Next tab

        End Sub

        ''' <summary>
        ''' Runs on the worker thread. The argument array is the one built in RunAnalysis, so index
        ''' 0 is the DendroStructure and index 1 is the DendroInStructure. The renderer gets clones
        ''' of both, the worker and DendroData.
        ''' </summary>
        Private Sub SummaryVariance_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PGBackgroundWorker.DoWork
            'This routine begins off the thread that calls the background worker.
            Dim CImportant As PlotStructures.DendroStructure
            Dim MainIn As PlotStructures.DendroInStructure

            CImportant = CType(e.Argument(0), PlotStructures.DendroStructure).Clone
            MainIn = CType(e.Argument(1), PlotStructures.DendroInStructure).Clone

            DendrogramRenderer.RenderDendrogram(MainIn, CImportant, PGBackgroundWorker, DendroData)

        End Sub

        ''' <summary>
        ''' Runs on the UI thread after DoWork ends. A completed, uncancelled render bumps
        ''' _dendroStep, and it shows the metafile only when the form is initialized and not
        ''' minimized.
        ''' </summary>
        Private Sub SummaryVariance_AfterWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PGBackgroundWorker.RunWorkerCompleted
            'This is the final routine after the analysis work has completed
            If e.Cancelled = False Then
                If _isInitialized = True Then
                    If Not Me.WindowState = FormWindowState.Minimized Then
                        ChartHelpers.LoadImageFile(DendroInput.SPL.MetaFileName, RENLEVOPictMain)
                    End If
                End If
                _dendroStep = _dendroStep + 1
            End If
            ' The busy flag must be cleared before the rerun check. Otherwise RunAnalysis would
            ' see the render still running, only set _dendroIndex5 again, and the queued rerun
            ' would be lost.
            _dendroIndex4 = 0
            If _dendroIndex5 = 1 Then RunAnalysis()
            If _isDendroReady = True Then
                ' The metafile is deleted only when _isDendroReady is set and
                ' PathHelper.IsEmptyName returns nonzero for its name.
                If PathHelper.IsEmptyName(DendroInput.SPL.MetaFileName) <> 0 Then PathHelper.KillFile(DendroInput.SPL.MetaFileName)
            End If
        End Sub

        ''' <summary>
        ''' Index 0 sets Flag to 0 and shows GPO1 instead of GPO2. Any other index, including -1
        ''' when nothing is selected, sets Flag to 1 and shows GPO2 instead. Flag is ByRef, so the
        ''' caller's variable receives the result.
        ''' </summary>
        Private Sub pComboboxUpdateRules(ByRef CBox As ComboBox, ByRef GPO1 As ComboBox, ByRef GPO2 As ComboBox, ByRef Flag As Integer)
            'The comboboxes have rules updating index of GPO1 and GPO2

            Select Case CBox.SelectedIndex
                Case 0
                    Flag = 0
                    GPO1.Visible = True 'make first combobox line
                    GPO2.Visible = False 'make second combobox lines disappear
                Case Else
                    Flag = 1
                    GPO1.Visible = False 'make first combobox lines disappear
                    GPO2.Visible = True 'make second combobox lines visible
            End Select

        End Sub

        ''' <summary>
        ''' The Integers 0 and 1 convert to False and True for Enabled. Index 0 gives Flag 0 and a
        ''' disabled GPO1; any other index, including -1, gives Flag 1 and an enabled GPO1.
        ''' </summary>
        Private Sub pComboBoxDichUpdateRules(ByRef cBox As ComboBox, ByRef GPO1 As ComboBox, ByRef Flag As Integer)
            'The combobox has rules updating necessary comobox for all necessary boxes
            Select Case cBox.SelectedIndex
                Case 0  'make first combobox line to be a value and disable look for1
                    Flag = 0
                    GPO1.Enabled = 0
                Case Else 'make first combobox valueless, enable look for
                    Flag = 1
                    GPO1.Enabled = 1
            End Select
        End Sub

        ''' <summary>
        ''' Only Index 1 changes state; every index still ends with RefreshGridButtons.
        ''' </summary>
        Private Sub pMainTabsUpdateRules(ByVal Index As Integer)

            Select Case Index
                Case 0
                Case 1
                    ' Both axes take the same scale, which is the combo position plus one. For
                    ' example, SelectedIndex 1 gives scale 2, which enables PanelSlot03 and
                    ' disables OK and Cancel.
                    _dendro.Axis(0).Scale = GetComboSlot01.SelectedIndex + 1
                    _dendro.Axis(1).Scale = GetComboSlot01.SelectedIndex + 1
                    Select Case _dendro.Axis(1).Scale
                        Case 1
                            PanelSlot03.Enabled = False
                            CancelButton.Enabled = True
                            OkButton.Enabled = True
                        Case 2
                            PanelSlot03.Enabled = True
                            CancelButton.Enabled = False
                            OkButton.Enabled = False
                        ' Scales other than 1 and 2 leave the panel and buttons as they were.
                        Case Else
                    End Select
                Case 2
                Case 3

                Case Else

            End Select

            RefreshGridButtons()

        End Sub

        Private Sub pUpdateGraphsTab(ByVal lIndex As Integer)
            'the current symbol is lindex =which one selected (starts at 0 for the first one)
            Dim i As Integer
            GetListSlot02.Items.Clear()

            i = _dendro.NumOrder
            ' The array holds NumOrder + 1 entries, yet captions are written up to index 15.
            ' NumOrder must therefore be at least 15, and each Order(i) must be a caption index
            ' from 0 to NumOrder.
            Dim ListBoxContents(_dendro.NumOrder) As String
            ListBoxContents(0) = StringTable.ReadString(16507)
            ListBoxContents(1) = StringTable.ReadString(8223)
            ListBoxContents(2) = StringTable.ReadString(89958)
            ListBoxContents(3) = StringTable.ReadString(90011)
            ListBoxContents(4) = StringTable.ReadString(90068)
            ListBoxContents(5) = StringTable.ReadString(90099)
            ListBoxContents(6) = StringTable.ReadString(90134)
            ListBoxContents(7) = StringTable.ReadString(90167)
            ListBoxContents(8) = StringTable.ReadString(90202)
            ListBoxContents(9) = StringTable.ReadString(90241)
            ListBoxContents(10) = StringTable.ReadString(163423)
            ListBoxContents(11) = StringTable.ReadString(120573)
            ListBoxContents(12) = StringTable.ReadString(26792)
            ListBoxContents(13) = StringTable.ReadString(26815)
            ListBoxContents(14) = StringTable.ReadString(38132)
            ListBoxContents(15) = StringTable.ReadString(24508)

            ' The list shows captions in _dendro.Order sequence; for example, Order(0) = 3 puts
            ' caption 3 at the top.
            For i = 0 To _dendro.NumOrder
                GetListSlot02.Items.Add(ListBoxContents(_dendro.Order(i)))
            Next i

            ' lIndex is zero-based and must be -1 or less than the item count.
            GetListSlot02.SelectedIndex = lIndex
        End Sub

        Private Sub pUpdateLegendsTab(lIndex As Integer)
            'the current symbol is lindex =which one selected (starts at 0 for the first one)
            Dim i As Integer
            GetListSlot01.Items.Clear()

            ' Three captions are written, so NumEntryOrder must be at least 2, and EntryOrder
            ' values select among them.
            Dim ListBoxContents(_dendro.Legend.NumEntryOrder) As String
            ListBoxContents(0) = StringTable.ReadString(153911) 'symbol legend
            ListBoxContents(1) = StringTable.ReadString(26792) 'x axis
            ListBoxContents(2) = StringTable.ReadString(26815) 'y 1 axis

            For i = 0 To _dendro.Legend.NumEntryOrder
                GetListSlot01.Items.Add(ListBoxContents(_dendro.Legend.EntryOrder(i)))
            Next i

            GetListSlot01.SelectedIndex = lIndex
        End Sub

        Private Sub pCheckDefaultCaptions()

        End Sub
        Private Sub pUpdateMainLines()

        End Sub

        Private Sub pEverythingExceptLabelsTab()
            GetPanelThree.Enabled = False
        End Sub


        Private Sub pExtraSymbols()

            Dim TempIndex As Integer


            ' Adding one turns "no selection" (-1) into 0, which skips the mapping. For example,
            ' SelectedIndex 2 becomes 3 and is translated through _dendroOrderC(3).
            TempIndex = CheckedListFirst.SelectedIndex + 1


            If TempIndex > 0 Then
                TempIndex = _dendroOrderC(TempIndex)
            End If
            GetPanelEleven.Enabled = False

            ' The symbol label count follows the extra-symbol reference count. ReDim Preserve
            ' keeps existing labels while the array grows or shrinks to NumRefs + 1 slots.
            _dendro.Legend.NumSLab = _dendro.ExtraSymbols.NumRefs 'and legend label
            ReDim Preserve _dendro.Legend.SymbolLabels(_dendro.ExtraSymbols.NumRefs)
            PopulateSymbolList(TempIndex)
        End Sub

        Private Sub RunAnalysis()
            ' Both _dendroIndex4 (render running) and _dendroIndex3 must be 0 to start a render;
            ' otherwise the request is remembered in _dendroIndex5 and replayed from the
            ' completion handler.
            If Not _isInitialized Then Exit Sub
            If _dendroIndex4 = 0 And _dendroIndex3 = 0 Then
                ' The busy flag is set before RunWorkerAsync and cleared only in
                ' RunWorkerCompleted. That keeps RunWorkerAsync from being called while the worker
                ' is busy, which would throw InvalidOperationException.
                _dendroIndex4 = 1
                ' PrepareDendroData runs only for GraphicsInitType 1, and resetting _dendroLevel
                ' stops it from repeating on later runs.
                If DendroInput.SPL.GraphicsInitType = 1 AndAlso _dendroLevel = 1 Then
                    PrepareDendroData()
                    _dendroLevel = 0
                End If
                _dendroIndex5 = 0
                ' The array order must match what DoWork reads: the structure first, then the
                ' input.
                PGBackgroundWorker.RunWorkerAsync(New Object() {_dendro, DendroInput})
            Else
                _dendroIndex5 = 1
            End If
        End Sub

        'Now tabs that go manipulate objects other than the list view
        Private Sub pUpdateLegendLines()
            ' if you change a line it needs to stay the same for the ones that won't change
            Dim i As Integer, j As Integer, k As Integer, NumRefLines As Integer
            Dim LineTitle As String
            Dim WasFoundId As Integer
            ' The old labels are snapshotted and the array is resized to NumLines + NumExtraLines.
            ' Main-line entries 0 to NumLines are copied back by position, so the old array must
            ' have at least NumLines + 1 entries. For example, NumLines 3 and NumExtraLines 2 give
            ' NumVLab 5, with slots 0 to 3 copied and slots 4 and 5 left for the extra lines.
            Dim TempLabel(_dendro.Legend.NumVLab) As LegendStructures.LegendGroupType
            For i = 0 To _dendro.Legend.NumVLab
                TempLabel(i) = _dendro.Legend.ValueLabels2(i).Clone
            Next i
            _dendro.Legend.NumVLab = _dendro.NumLines + _dendro.NumExtraLines
            ReDim _dendro.Legend.ValueLabels2(_dendro.Legend.NumVLab)
            For j = 0 To _dendro.NumLines 'need to equal for all of the vlabs
                _dendro.Legend.ValueLabels2(j) = TempLabel(j).Clone
            Next j

            NumRefLines = _dendro.NumLines
            ' refline addition lines added to legend
            For j = 1 To _dendro.NumExtraLines
                LineTitle = _dendro.ExtraLines(j).Label
                WasFoundId = 0
                ' The search starts past the main lines, so only old extra-line entries can match.
                ' There is no early exit, so the last entry with the same label wins.
                For k = _dendro.NumLines + 1 To TempLabel.Length - 1
                    If LineTitle = TempLabel(k).RefLineLabel Then
                        WasFoundId = k
                    End If
                Next
                NumRefLines = NumRefLines + 1
                ' A match keeps that extra line's earlier legend settings; a new title gets
                ' default text, layout, a length of 20, a width of 1 and Show 0.
                If Not WasFoundId <= 0 Then
                    _dendro.Legend.ValueLabels2(NumRefLines) = TempLabel(WasFoundId).Clone
                Else
                    With _dendro.Legend.ValueLabels2(NumRefLines)
                        .TxT.SetText(1, LineTitle)
                        .TxT.ApplyLayoutPreset(1)
                        .Title.SetText(1, StringTable.ReadString(50523))
                        .Title.ApplyLayoutPreset(1)
                        .CustomFont = 0 'no longer used
                        .CustomFont = 0
                        .CustomLabel = 0
                        .CustomLayout = 0
                        .Length = 20 'default line length 
                        .Show = 0
                        .Width = 1
                        .RefLineLabel = LineTitle
                    End With
                End If
            Next j

            ' Selection is passed as NumVLab - 1 to PopulateVerticalLabelList.
            PopulateVerticalLabelList(_dendro.Legend.NumVLab - 1)
        End Sub

        Private Sub pFontsEverywhere()

        End Sub

        Private Sub pMoveTabDown()
            Dim t As TabPage
            Dim TabCntl As Control
            Dim cntl As Control

            For Each t In MainTabs.TabPages
                ' Iterating over an ArrayList copy is required, because adding a control to
                ' FooterBorderPanel removes it from t.Controls and would change the collection
                ' being enumerated.
                For Each TabCntl In New System.Collections.ArrayList(t.Controls)
                    FooterBorderPanel.Controls.Add(TabCntl)
                Next
            Next t

            ' Each ButtonOrange in ContentPanel increments _selectedTab and is wired to
            ' TabButtonMouseDown.
            For Each cntl In ContentPanel.Controls
                If TypeOf cntl Is RenlevoControls.ButtonOrange Then
                    _selectedTab = _selectedTab + 1
                    AddHandler cntl.MouseDown, AddressOf TabButtonMouseDown
                End If
            Next cntl
            ' A simulated left click shows the ButtonOrange03 panel. TabButtonMouseDown
            ' dereferences _orangeButton, so that field must already hold a button before this
            ' call.
            TabButtonMouseDown(ButtonOrange03, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        End Sub

#Region "Tabs"

        'If a tab button is pressed, it will call the appropriate panel in the screen
        'this routine assumes that the form is locked
        Private Sub TabButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim button As RenlevoControls.ButtonOrange
            Dim i As Integer

            Dim Cntl As Control

            ' Only the left button acts. Pressing the button that is already selected returns at
            ' once.
            If e.Button = Windows.Forms.MouseButtons.Left Then 'primary button
                'button selected

                button = CType(sender, RenlevoControls.ButtonOrange)
                If button Is _orangeButton Then Exit Sub
                'if the button has been selected already then we do not need to do anything


                _orangeButton.IsSelected = False

                ' TabStop moves to the new button, so keyboard tabbing reaches only the selected
                ' tab button.
                _orangeButton.TabStop = False

                button.TabStop = True
                button.IsSelected = True
                _orangeButton = button '_orangeButton has become the most recent tab button

                i = SeriesModule.ParseIntegerField(_orangeButton.Name)

                ' The first footer control whose name parses to the same number as the button is
                ' enabled and brought to the front. For example, a button numbered 5 raises the
                ' control numbered 5. The loop stops at that first match.
                For Each Cntl In FooterBorderPanel.Controls
                    Dim TempOne As Integer
                    TempOne = SeriesModule.ParseIntegerField(Cntl.Name)
                    If i = TempOne Then
                        Cntl.Enabled = True
                        Cntl.BringToFront()
                        Exit For
                    End If
                Next
                ' A second pass disables every control whose number differs. Any further control
                ' with the same number stays enabled but is not raised.
                For Each Cntl In FooterBorderPanel.Controls
                    Dim TempOne As Integer
                    TempOne = SeriesModule.ParseIntegerField(Cntl.Name)
                    If Not (i = TempOne) Then
                        Cntl.Enabled = False
                    End If
                Next
            End If

        End Sub

#End Region

        Private Sub HandleShown(sender As Object, e As EventArgs) Handles Me.Shown
            Dim frmInfo As InformationFrm
            ' The current tab button takes focus first. The shared information form is then shown
            ' for the graphics init type, with this form passed in.
            _orangeButton.Focus()
            frmInfo = AppHost.Forms.GetInstance()

            frmInfo.ShowInformation(CType(DendroInput.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)
        End Sub

    End Class
End Namespace
