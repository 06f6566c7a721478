' Sets up the chart form's localized captions, renders the pie chart in the background and
' switches between option panels. ApplyLocalizedText fills two 1-based text arrays and gives each
' button or label the entry at the number that ParseIntegerField returns for its name.
' StartBackgroundRender and Worker_RunWorkerCompleted work as a gate: _pieFieldO marks a render in
' progress, and a request that arrives meanwhile sets _pieFieldP, so the completion handler starts
' exactly one more render. When a render completes, the image is loaded from the metafile named in
' ChartInput into PictureBoxFirst. MoveButtonsToPanel moves the tab contents into
' BlueBorderPanel2, and ButtonOrange_MouseDown then enables and raises only the control whose name
' number matches the pressed button.
Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form


#Region " Fields "

#End Region

#Region " Methods "

#Region " PieChartFrm Methods "

    Private Sub ApplyLocalizedText()

        ' Both arrays run from 0 to 16, and slot 0 is never filled, so a control whose name parses
        ' to 0 gets Nothing as its text.
        _lastIndex = 16
        ReDim _buttonTexts(_lastIndex)

        ' Slot numbers pair with controls through ParseIntegerField, so the text in slot 1 goes to
        ' whichever control name parses to 1.
        _buttonTexts(1) = Reporting.StringTable.ReadString(16507)
        _buttonTexts(2) = Reporting.StringTable.ReadString(40126)
        _buttonTexts(3) = Reporting.StringTable.ReadString(6839)
        _buttonTexts(4) = Reporting.StringTable.ReadString(306902)
        _buttonTexts(5) = Reporting.StringTable.ReadString(24508)
        _buttonTexts(6) = Reporting.StringTable.ReadString(8223)
        _buttonTexts(7) = Reporting.StringTable.ReadString(64153)
        _buttonTexts(8) = Reporting.StringTable.ReadString(9495)
        _buttonTexts(9) = Reporting.StringTable.ReadString(63376)
        _buttonTexts(10) = Reporting.StringTable.ReadString(40772)
        _buttonTexts(11) = Reporting.StringTable.ReadString(64195)
        _buttonTexts(12) = Reporting.StringTable.ReadString(64214)
        _buttonTexts(13) = Reporting.StringTable.ReadString(39563)
        _buttonTexts(14) = Reporting.StringTable.ReadString(64268)
        _buttonTexts(15) = Reporting.StringTable.ReadString(64243)
        _buttonTexts(16) = Reporting.StringTable.ReadString(64268)

        ' The label texts match the button texts except at slots 6, 7, 8, 10, 11, 12 and 15.
        ReDim _labelTexts(_lastIndex)
        _labelTexts(1) = Reporting.StringTable.ReadString(16507)
        _labelTexts(2) = Reporting.StringTable.ReadString(40126)
        _labelTexts(3) = Reporting.StringTable.ReadString(6839)
        _labelTexts(4) = Reporting.StringTable.ReadString(306902)
        _labelTexts(5) = Reporting.StringTable.ReadString(24508)
        _labelTexts(6) = Reporting.StringTable.ReadString(315202)
        _labelTexts(7) = Reporting.StringTable.ReadString(64310)
        _labelTexts(8) = Reporting.StringTable.ReadString(53405)
        _labelTexts(9) = Reporting.StringTable.ReadString(63376)
        _labelTexts(10) = Reporting.StringTable.ReadString(64402)
        _labelTexts(11) = Reporting.StringTable.ReadString(64471)
        _labelTexts(12) = Reporting.StringTable.ReadString(64516)
        _labelTexts(13) = Reporting.StringTable.ReadString(39563)
        _labelTexts(14) = Reporting.StringTable.ReadString(64268)
        _labelTexts(15) = Reporting.StringTable.ReadString(64581)
        _labelTexts(16) = Reporting.StringTable.ReadString(64268)

        ' Only Button controls in PanelNc1 get captions here; a name that parses outside 0..16
        ' would throw IndexOutOfRangeException.
        For Each ctr As Control In Me.PanelNc1.Controls
            If TypeOf ctr Is Button Then
                Dim Index As Integer
                Index = Reporting.SeriesModule.ParseIntegerField(ctr.Name)
                ctr.Text = _buttonTexts(Index)
            End If
        Next

        ' The labels are found inside the tab pages, so this loop must run before
        ' MoveButtonsToPanel empties those pages, or it finds no labels.
        For Each tb As TabPage In Me.PageTabControl.TabPages
            For Each ctr As Control In tb.Controls
                If TypeOf ctr Is RenlevoControls.PanelLabelTop Then
                    Dim Index As Integer
                    Index = Reporting.SeriesModule.ParseIntegerField(ctr.Name)
                    DirectCast(ctr, RenlevoControls.PanelLabelTop).LabelText = _labelTexts(Index)
                End If
            Next
        Next

    End Sub

    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerFirst.DoWork
        ' The argument is the Object array built in StartBackgroundRender, with the chart at index
        ' 0 and the input at index 1, read here by late-bound indexing.
        Dim args As Object = e.Argument
        Dim Pie_In As Reporting.LegendStructures.PieChartInType
        Dim Pie As Reporting.LegendStructures.PieChartType
        ' The renderer gets the Clone results rather than the form's own _pieChart and ChartInput
        ' objects.
        Pie = CType(CType(args(0), Reporting.LegendStructures.PieChartType).Clone, Reporting.LegendStructures.PieChartType)
        Pie_In = CType(CType(args(1), Reporting.LegendStructures.PieChartInType).Clone, Reporting.LegendStructures.PieChartInType)
        Reporting.PieChartDrawing.RenderPieChart(Pie_In, Pie, Me.BackgroundWorkerFirst)
    End Sub

    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerFirst.RunWorkerCompleted

        ' A cancelled run skips loading the image and counting _pieFieldK, but the gate reset
        ' below still runs.
        If e.Cancelled = True Then
            'Do nothing...
        Else

            ' The image is loaded only once the form has loaded and while it isn't minimized.
            If _isLoaded Then
                If Me.WindowState <> FormWindowState.Minimized Then
                    Reporting.ChartHelpers.LoadImageFile(ChartInput.SpInParms.MetaFileName, Me.PictureBoxFirst)
                End If
            End If

            _pieFieldK += 1

        End If

        ' The gate must reopen before StartBackgroundRender is called; in the other order that
        ' call would see the gate busy and only set _pieFieldP again.
        _pieFieldO = 0
        ' _pieFieldP = 1 means a render was requested while one was running, so any number of such
        ' requests is folded into this one rerun.
        If _pieFieldP = 1 Then
            Call StartBackgroundRender()
        End If

        ' The metafile cleanup runs after cancelled and completed runs alike, but only while
        ' _isPieFlagA is set.
        If _isPieFlagA Then
            If Reporting.PathHelper.IsEmptyName(ChartInput.SpInParms.MetaFileName) Then
                Reporting.PathHelper.RemoveFile(ChartInput.SpInParms.MetaFileName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Index 0 shows the range combo and returns Opt 0 through ByRef; any other index, including -1
    ''' with nothing selected, shows the ID combo and returns Opt 1.
    ''' </summary>
    Private Sub UpdateComboVisibility(ByRef cbo As ComboBox, ByRef cboRange As ComboBox, ByRef cboID As ComboBox, ByRef Opt As Integer)

        Select Case cbo.SelectedIndex

            Case 0
                '   Show the Range when 1 side is Displayed.
                Opt = 0
                cboRange.Visible = True
                cboID.Visible = False
            Case Else
                Opt = 1
                cboRange.Visible = False
                cboID.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 disables chkLog and returns Opt 0; any other index, including -1, enables it and
    ''' returns Opt 1.
    ''' </summary>
    Private Sub UpdateComboEnabled(ByRef cbo As ComboBox, ByRef chkLog As ComboBox, ByRef Opt As Integer)

        Select Case cbo.SelectedIndex
            Case 0
                Opt = 0
                chkLog.Enabled = False
            Case Else
                Opt = 1
                chkLog.Enabled = True
        End Select
    End Sub

    Private Sub OnScaleSelectionChanged(ByVal Axis As Integer)

        ' Axis 0 sets scales 2 and 3 and Axis 1 sets scales 0 and 1, each to SelectedIndex + 1;
        ' for example, index 1 gives Scale 2, which takes the log branch, enables the panel and
        ' disables the linear controls.
        Select Case Axis
            Case 0  'Vert - Left and Right
                _pieChart.Axis(3).Scale = Me.ComboBox01.SelectedIndex + 1
                _pieChart.Axis(2).Scale = Me.ComboBox01.SelectedIndex + 1

                ' A scale other than 1 or 2, such as 0 from SelectedIndex -1, leaves every Enabled
                ' state as it was.
                Select Case _pieChart.Axis(2).Scale
                    Case 1  'Linear - Show Linear Button
                        Me.Panel01.Enabled = False
                        GetComboBox22().Enabled = True
                        GetComboBox10().Enabled = True
                        Label1.Enabled = True
                        labelNC108.Enabled = True

                    Case 2  'Log - Show Log Button
                        Me.Panel01.Enabled = True
                        GetComboBox22().Enabled = False
                        GetComboBox10().Enabled = False
                        Label1.Enabled = False
                        labelNC108.Enabled = False
                End Select

            Case 1  'Horz - Bottom and Top
                _pieChart.Axis(0).Scale = Me.ComboBox04.SelectedIndex + 1
                _pieChart.Axis(1).Scale = Me.ComboBox04.SelectedIndex + 1

                Select Case _pieChart.Axis(1).Scale
                    Case 1  'Linear - Show Linear Button
                        Me.Panel04.Enabled = False
                        GetComboBox09().Enabled = True
                        GetComboBox032().Enabled = True
                        labelNC86.Enabled = True
                        Me.Label11.Enabled = True
                    Case 2  'Log - Show Log Button
                        Me.Panel04.Enabled = True
                        GetComboBox09().Enabled = False
                        GetComboBox032().Enabled = False
                        labelNC86.Enabled = False
                        Me.Label11.Enabled = False
                End Select
        End Select

        ' Runs for every Axis value, including ones that matched neither case.
        Call UpdateAxisControls()

    End Sub

    Private Sub RefreshDataList(ByVal p2 As Integer)

        ' p2 becomes the selection after the rebuild, so it must be -1 or below the new item
        ' count.
        Me.ListBox02.Items.Clear()
        Dim N As Integer

        Dim Labels() As String
        Reporting.PieChartDrawing.FillLookupStrings(Labels)      'Can Use anywhere.

        Dim Top() As Integer
        ' N and Top are read only after SetDrawOrder, and the loop adds N + 1 items, each mapped
        ' twice: if Order(0) is 2 and Top(2) is 5, the first item is Labels(5).
        Reporting.PieChartDrawing.SetDrawOrder(N, Top)
        For I As Integer = 0 To N
            Dim J As Integer = Me.ListBox02.Items.Add(Labels(Top(_pieChart.Order(I))))
        Next I
        Me.ListBox02.SelectedIndex = p2

    End Sub

    Private Sub RefreshLegendList(ByVal p2 As Integer)

        Me.ListBox01.Items.Clear()

        ' EntryOrder values index this array, so each one must be between 0 and NumEntryOrder;
        ' only slots 0 to 3 receive text.
        Dim Labels(_pieChart.Legend.NumEntryOrder) As String
        Labels(0) = Reporting.StringTable.ReadString(26756)
        Labels(1) = Reporting.StringTable.ReadString(26769)
        Labels(2) = Reporting.StringTable.ReadString(26792)
        Labels(3) = Reporting.StringTable.ReadString(26815)
        For I As Integer = 0 To _pieChart.Legend.NumEntryOrder
            Dim J As Integer = Me.ListBox01.Items.Add(Labels(_pieChart.Legend.EntryOrder(I)))
        Next
        Me.ListBox01.SelectedIndex = p2

    End Sub

    Private Sub StartBackgroundRender()

        ' Requests made before the form has loaded are dropped and not queued.
        If _isLoaded = False Then Exit Sub
        ' A render starts only while idle and while _loadPhase is 0; otherwise the request is
        ' queued at the Else branch.
        If _pieFieldO = 0 And _loadPhase = 0 Then
            _pieFieldO = 1
            '   Dimension Variables
            If ChartInput.SpInParms.GraphicsInitType = 1 Then
                ' Pie data is rebuilt only for GraphicsInitType 1 after a range change, and
                ' clearing the flag makes later renders skip the rebuild.
                If _exYRangeChanged = 1 Then
                    Reporting.PieChartDrawing.BuildPieData(_pieChart.DataLimits, ChartInput)
                    _exYRangeChanged = 0
                End If
            End If

            ' The queued flag is cleared because this run covers any request that was waiting.
            _pieFieldP = 0
            ' The array order must match what Worker_DoWork reads: chart first, then input.
            Me.BackgroundWorkerFirst.RunWorkerAsync(New Object() {_pieChart, ChartInput})
        Else
            _pieFieldP = 1
        End If

    End Sub

    Private Sub RebuildLegendGroups()

        '   Insert the Extra Macro Labels Back into the Legend.
        Dim I As Integer
        Dim J As Integer
        Dim L As Integer
        Dim MacroLab As String
        Dim NumExtra As Integer

        NumExtra = _pieChart.Legend.NumVLab
        ' The old groups are copied out first because ReDim without Preserve discards the array's
        ' contents.
        Dim OverLay(NumExtra) As Reporting.LegendStructures.LegendGroupType
        For I = 0 To _pieChart.Legend.NumVLab
            OverLay(I) = CType(_pieChart.Legend.ValueLabels2(I).Clone, Reporting.LegendStructures.LegendGroupType)
        Next

        '   Change NumLab so that Legend reDim's appropriately.
        _pieChart.Legend.NumVLab = _pieChart.NumLines + _pieChart.NumExtraLines
        ' For example, 3 lines and 2 extra lines give slots 0 to 5, where 0 to 3 keep their old
        ' groups and 4 and 5 go to the extra lines.
        ReDim _pieChart.Legend.ValueLabels2(_pieChart.Legend.NumVLab)

        ' This copy requires the old NumVLab to be at least NumLines.
        For I = 0 To _pieChart.NumLines
            _pieChart.Legend.ValueLabels2(I) = CType(OverLay(I).Clone, Reporting.LegendStructures.LegendGroupType)
        Next I

        J = _pieChart.NumLines
        For I = 1 To _pieChart.NumExtraLines
            MacroLab = _pieChart.ExtraLines(I).Label
            L = 0
            ' Only old slots after NumLines are searched, so L = 0 means no match, and with
            ' duplicate labels the last match wins.
            For K As Integer = _pieChart.NumLines + 1 To NumExtra
                If MacroLab = OverLay(K).RefLineLabel Then L = K
            Next K

            J += 1
            If L > 0 Then
                _pieChart.Legend.ValueLabels2(J) = CType(OverLay(L).Clone, Reporting.LegendStructures.LegendGroupType)
            Else
                ' A new group gets the extra line's label as its text and a stock title, with
                ' custom flags off, Show 0, Length 20 and Width 1.
                _pieChart.Legend.ValueLabels2(J).TxT.SetText(1, MacroLab)
                _pieChart.Legend.ValueLabels2(J).TxT.ApplyLayoutPreset(1)
                _pieChart.Legend.ValueLabels2(J).Title.SetText(1, Reporting.StringTable.ReadString(50523))
                _pieChart.Legend.ValueLabels2(J).Title.ApplyLayoutPreset(1)
                _pieChart.Legend.ValueLabels2(J).CustomFont = 0
                _pieChart.Legend.ValueLabels2(J).CustomLabel = 0
                _pieChart.Legend.ValueLabels2(J).CustomLayout = 0
                _pieChart.Legend.ValueLabels2(J).Length = 20
                _pieChart.Legend.ValueLabels2(J).Show = 0
                _pieChart.Legend.ValueLabels2(J).Width = 1
                ' Saving the label in RefLineLabel lets the next rebuild match this group and keep
                ' it.
                _pieChart.Legend.ValueLabels2(J).RefLineLabel = MacroLab
            End If
        Next I

    End Sub

    Private Sub MoveButtonsToPanel()

        For Each Tb As TabPage In Me.PageTabControl.TabPages
            ' The loop works on an ArrayList copy because adding a control to another parent
            ' removes it from Tb.Controls, which would break the loop over the live collection.
            For Each ctr As Control In New System.Collections.ArrayList(Tb.Controls)
                Me.BlueBorderPanel2.Controls.Add(ctr)
            Next
        Next

        '   Determine the Number of Buttons and enable a Mouse Down Event Handler on the Button.
        For Each ctr As Control In Me.PanelNc1.Controls
            ' Each call adds to _pieSliceCount and attaches another handler, so calling this twice
            ' doubles both.
            If TypeOf ctr Is RenlevoControls.ButtonOrange Then
                Me._pieSliceCount += 1
                AddHandler ctr.MouseDown, AddressOf ButtonOrange_MouseDown
            End If
        Next

        ' A simulated left click selects OrangeButton4 at startup through the same path as a real
        ' click; _buttonOrangeAux must already hold a button, because the handler clears its
        ' selection.
        Me.ButtonOrange_MouseDown(Me.OrangeButton4, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

    End Sub

    Private Sub ButtonOrange_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only left clicks count, and clicking the button that is already selected changes
        ' nothing.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim Btn As RenlevoControls.ButtonOrange
            Btn = CType(Sender, RenlevoControls.ButtonOrange)

            ' The previous button loses IsSelected and TabStop, so only the current button is a
            ' tab stop.
            If Not Btn Is Me._buttonOrangeAux Then
                Me._buttonOrangeAux.IsSelected = False
                Me._buttonOrangeAux.TabStop = False
                Btn.TabStop = True
                Btn.IsSelected = True
                Me._buttonOrangeAux = Btn
                Dim Index As Integer = Reporting.SeriesModule.ParseIntegerField(Me._buttonOrangeAux.Name)

                ' The first loop enables and raises the first control whose name number equals
                ' Index, and the second disables every other; for example, Index 3 leaves only the
                ' control that parses to 3 active.
                For Each Control As Control In Me.BlueBorderPanel2.Controls
                    Dim ctr As Integer = Reporting.SeriesModule.ParseIntegerField(Control.Name)
                    If Index = ctr Then
                        Control.Enabled = True
                        Control.BringToFront()
                        Exit For
                    End If
                Next

                ' If several controls parse to the same number, all of them stay enabled, but only
                ' the first is brought to the front.
                For Each Control As Control In Me.BlueBorderPanel2.Controls
                    Dim ctr As Integer = Reporting.SeriesModule.ParseIntegerField(Control.Name)
                    If Index <> ctr Then
                        Control.Enabled = False
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles Shown: it focuses the selected orange button, then passes GraphicsInitType and this
    ''' form to ShowInformation.
    ''' </summary>
    Private Sub OnInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim ctl4 = Me._buttonOrangeAux.Focus()
        Call My.Forms.InformationFrm.ShowInformation(ChartInput.SpInParms.GraphicsInitType, Me)

    End Sub

#End Region

#End Region


End Class
End Namespace
