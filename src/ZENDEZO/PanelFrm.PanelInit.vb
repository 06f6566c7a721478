Imports Reporting

Namespace ZENDEZO
Partial Public Class PanelFrm
    Inherits System.Windows.Forms.Form

    Public Sub Panel_Init()
        Dim Row, Col, I, J, K As Integer
        Dim RowArrayTop(), RowArrayLeft() As Double

        ' Parsing happens only when UpdateVersionMajor is 0. Otherwise NumFields, NumTabs,
        ' PanelObjects and the tab names keep whatever values they already hold.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            'Load the values from the containing form into here.
            PanelLoader.ParsePanelLine(ProcIdNum, NumFields, PanelObjects, ITabCaption, Layout2)
            If NumFields > 0 Then
                NumTabs = SeriesModule.SplitByAnyChar(ITabCaption, StringTable.ReadString(244252), _recentFileNames)
                ' NumTabs + 1 means no separator was found, so no tab gets the extra gap below.
                _activeTabIndex = NumTabs + 1
                For Row = 1 To NumTabs
                    ' The separator entry is not a tab. It is removed by shifting later names down
                    ' one slot, and _activeTabIndex keeps the number of the last tab before it.
                    ' For example, with four entries and the separator third, NumTabs becomes 3,
                    ' _activeTabIndex becomes 2, and the old fourth name becomes tab 3.
                    If _recentFileNames(Row) = StringTable.ReadString(64268) Then
                        _activeTabIndex = Row - 1
                        NumTabs = NumTabs - 1
                        For I = Row To NumTabs
                            _recentFileNames(I) = _recentFileNames(I + 1)
                        Next I
                        Exit For
                    End If
                Next Row

                System.Windows.Forms.Application.DoEvents()
                LabelTertiary.Text = StringTable.ReadString(290743) & ProcIdNum
                LabelStatus.Text = StringTable.ReadString(290766) & GlobalSettings.ProcedureEntries(ProcIdNum).ProcedureName
            End If
        End If
        ' These arrays are used from index 1, so slot 0 stays empty.
        ReDim LayoutPanel1(NumTabs), TabButtonPanel1(NumTabs), TabButton1(NumTabs), TabSpacerSilver1(NumTabs), TabSpacerSilverInside1(NumTabs), TabSpacerWhite1(NumTabs)
        For Row = 1 To NumTabs
            LayoutPanel1(Row) = New RenlevoControls.PanelNC
            With LayoutPanel1(Row)
                .BackColor = System.Drawing.Color.Transparent
                .AutoScroll = True
                .Dock = DockStyle.Fill
                PanelMain.Controls.Add(LayoutPanel1(Row))
                AddHandler .Click, AddressOf OnPanelEnter
            End With
            TabButtonPanel1(Row) = New RenlevoControls.PanelCurvedNC
            With TabButtonPanel1(Row)
                .Visible = True
                .BackColor = GetRightCurvedPanel().BackColor
                .BackColor2 = GetRightCurvedPanel().BackColor2
                ' Each tab sits one panel height plus 2 below the previous one, and tabs after the
                ' separator get 9 more. With a height of 30, tab 3 after the separator starts 64 +
                ' 9 = 73 below the template panel.
                .Top = GetRightCurvedPanel().Top + (GetRightCurvedPanel().Height + 2) * (Row - 1) + If(Row > _activeTabIndex, 9, 0) 'Add in a little gap to separate into pieces of tabs.
                .Left = GetRightCurvedPanel().Left
                .Height = GetRightCurvedPanel().Height
                .Width = GetRightCurvedPanel().Width
                .Curvature = GetRightCurvedPanel().Curvature
                .CurveMode = GetRightCurvedPanel().CurveMode
                .BorderColor = GetRightCurvedPanel().BorderColor
                .BorderStyle = BorderStyle.None
            End With
            TabButton1(Row) = New RenlevoControls.ButtonNC
            With TabButton1(Row)
                .Text = _recentFileNames(Row)
                ' TabStop is False, so keyboard tabbing skips the tab buttons even though they
                ' have a TabIndex.
                .TabIndex = Row
                .TabStop = False
                .Dock = GetActionButton().Dock
                .Font = GetActionButton().Font
                .TextAlign = GetActionButton().TextAlign
                .AutoSize = GetActionButton().AutoSize
                .BackColor = GetActionButton().BackColor
                .FlatStyle = GetActionButton().FlatStyle
                .FlatAppearance.BorderSize = GetActionButton().FlatAppearance.BorderSize
                .FlatAppearance.BorderColor = GetActionButton().FlatAppearance.BorderColor
                .FlatAppearance.MouseDownBackColor = GetActionButton().FlatAppearance.MouseDownBackColor
                .FlatAppearance.MouseOverBackColor = GetActionButton().FlatAppearance.MouseOverBackColor
                TabButtonPanel1(Row).Controls.Add(TabButton1(Row))
                AddHandler .MouseDown, AddressOf TabButton_MouseDown
                AddHandler .MouseEnter, AddressOf OnTabButtonEnter
                AddHandler .MouseLeave, AddressOf OnTabButtonLeave
                AddHandler .LostFocus, AddressOf BoldActiveTabOnLeave
                AddHandler .GotFocus, AddressOf UnderlineActiveTabOnEnter
            End With
            LeftPanel.Controls.Add(TabButtonPanel1(Row))
            ' The silver line is drawn only under the last tab before the separator, 5 below its
            ' panel.
            If Row = _activeTabIndex Then
                With _spacerPanel
                    .Height = 1
                    .BackColor = Color.Silver
                    .Top = TabButtonPanel1(Row).Bottom + 5
                    .Width = TopPanel.Width - 15
                    .Left = TabButton1(Row).Left + 5
                End With
                LeftPanel.Controls.Add(_spacerPanel)
            End If
            TabSpacerSilverInside1(Row) = New RenlevoControls.PanelNC
            With TabSpacerSilverInside1(Row)
                .Visible = True
                .BackColor = GetBottomCurvedPanel().BackColor
                .Dock = DockStyle.Fill
                GetBottomCurvedPanel().Controls.Add(TabSpacerSilver1(Row))
            End With
            TabSpacerSilver1(Row) = New RenlevoControls.PanelNC
            With TabSpacerSilver1(Row)
                .Visible = False
                .BackColor = Color.Silver
                .Padding = New Padding(0, 1, 0, 1)
                .Height = TabButtonPanel1(Row).Height
                .Width = ImageFactory.ScaleD(25)
                .Top = TabButtonPanel1(Row).Top + PanelSide.Height + GetTopCurvedPanel().Padding.Top
                .Left = ImageFactory.ScaleD(-2)
                .Controls.Add(TabSpacerSilverInside1(Row))
                GetBottomCurvedPanel().Controls.Add(TabSpacerSilver1(Row))
            End With
            TabSpacerWhite1(Row) = New RenlevoControls.PanelNC
            With TabSpacerWhite1(Row)
                .Visible = False
                .BackColor = Color.White
                .Height = TabButtonPanel1(Row).Height - ImageFactory.ScaleY(2)
                .Width = ImageFactory.ScaleD(1)
                .Top = TabButtonPanel1(Row).Top + PanelSide.Height + ImageFactory.ScaleY(1)
                .Left = ImageFactory.ScaleD(0)
                GetMainSplitContainer().Panel1.Controls.Add(TabSpacerWhite1(Row))
                .BringToFront()
            End With
        Next Row
        ' This uses the last tab's panel, so at least one tab must exist here.
        GetTopCurvedPanel().Height = TabButtonPanel1(NumTabs).Bottom + 2 * GetTopCurvedPanel().Padding.Bottom
        DetailPanel.Height = GetTopCurvedPanel().Height - 2
        DetailPanel.Top = GetTopCurvedPanel().Top + PanelSide.Height + 1
        DetailPanel.SendToBack()

        'Now work on the Non-Tabbed objects on the form.
        ReDim Textbox1(NumFields), Checkbox1(NumFields), Combobox1(NumFields), HeadingPanel1(NumFields), HeadingPanel2(NumFields), Listbox1(NumFields), CheckedListbox1(NumFields), Picturebox1(NumFields), Label1(NumFields), Button1(NumFields), Button2(NumFields), Button3(NumFields), Button4(NumFields), RadioButton1(NumFields), PanelBlue1(NumFields), SpreadsheetPanel(NumFields), Spreadsheet(NumFields), DateTime1(NumFields)
        ReDim _columnWidths(NumFields)
        ReDim RowArrayTop(NumFields), RowArrayLeft(NumFields)
        ' Fields of type -1 or 6 are left out of the tab order. _columnWidths(n) holds the field
        ' index of the nth kept field, not a width.
        For K = 1 To NumFields
            With PanelObjects(K)
                If (.Type <> -1 And .Type <> 6) Then
                    _pendingCount += 1
                    _columnWidths(_pendingCount) = K
                    ' The sort key uses the combined left edge, so fields placed by LeftEdge2
                    ' order by where they really start.
                    RowArrayLeft(_pendingCount) = .LeftEdge + .LeftEdge2
                    RowArrayTop(_pendingCount) = .Top
                End If
            End With
        Next K
        ' This shrinks the arrays to the kept count, so the sort sees no unused slots.
        ReDim Preserve _columnWidths(_pendingCount)
        ReDim Preserve RowArrayTop(_pendingCount), RowArrayLeft(_pendingCount)
        For J = 1 To _pendingCount
            If Layout2.StateFromButtonType(PanelObjects(_columnWidths(J)).Type) = PanelLoader.FieldKind.Radio Then
                'For those who are plots or simulations that use the same editing table and list box as the CheckBox parent.  The normal code handles this for all the other's but with checklist box type's it creates exceptions since there is no "plot" in the list so None and Silent both map to the same index.
                'What this code does is reads the checkbox's top and rememeber it's row and then when it goes to build the table it ensures it puts any Simulation or Plots with these positions in the same row.
                For I = 1 To _pendingCount
                    ' Only the first entry whose field index matches the radio's
                    ' EditPlotDuringRunIndex takes the radio's top.
                    If _columnWidths(I) = PanelObjects(_columnWidths(J)).EditPlotDuringRunIndex Then
                        RowArrayTop(I) = RowArrayTop(J)
                        Exit For
                    End If
                Next I
            End If
        Next J
        ' _rowHeights receives, for each rank, a slot in the compacted arrays, so it must be
        ' sorted before tab indexes are assigned.
        ArraySorter.RankByTwoDoubleKeys(_pendingCount, RowArrayTop, RowArrayLeft, _rowHeights) 'Putting the fields in column order
        'Now Working on the Layout Panel to display the the tabs and panels
        For Row = 1 To Layout2.ItemCount
            RestoreItemOrder(Layout2.Items(Row).Indexes)
        Next Row
        For Col = 1 To _pendingCount  'Set the tab order for the fields, was originally in the loop, but creates problems for Fieldnames and TextXXX boxes.
            ' This is a double lookup from rank to slot to field. If _rowHeights(1) = 3 and
            ' _columnWidths(3) = 7, field 7 gets TabIndex 1.
            PanelObjects(_columnWidths(_rowHeights(Col))).TabIndex = Col
        Next Col
        For Row = 1 To NumFields   'To make this loop work I had to separate out the Field Label adding code from the main loop.  It couldn't add labels for the combos and such while in the loop and add labels for them as well.
            With PanelObjects(Row)
                ' Page is zero-based, while LayoutPanel1 starts at 1.
                If .Type <> -1 Then LoadPanel1(.Page + 1, .Type, Row, .LblCaption, .Top, .LeftEdge - 8, .LeftEdge2, .Height, .Width)
            End With
        Next Row
        'Make sure the Buttoms, Labels, PicutureBoxes, Checkbox's are always on the very top.
        For Row = 1 To NumFields
            If Not PanelBlue1(Row) Is Nothing Then PanelBlue1(Row).SendToBack()
            ' Type 29 is the checkbox drawn over a related button, so it must stay above it.
            If PanelObjects(Row).Type = 29 Then
                Checkbox1(Row).BringToFront()
            End If
        Next Row

        InitializeButtons()
        WireButtonEvents()
        ImageFactory.SetControlSelectionMode(Me, False)

        '8-25-2010, had trouble with the Plot and Simulation Checkbox's sometimes not being at the same row as the related Plot/Sim radio buttons.  The code above "1 To NumRows" handles this for everything else then the checklist box type items.
        For Row = 1 To NumFields
            ' This reads the final Button1 positions, so it has to run after the fields are added.
            ' With a button right of 200, a checkbox width of 15 and a scaled 3, the checkbox left
            ' becomes 182.
            If PanelObjects(Row).Type = 29 Then
                For I = 1 To NumFields
                    If PanelObjects(I).EditPlotDuringRunIndex = Row Then
                        Checkbox1(Row).Left = Button1(I).Right - Checkbox1(Row).Width - ImageFactory.ScaleD(3)
                        Checkbox1(Row).Top = Button1(I).Top + ImageFactory.ScaleY(3)
                        Exit For
                    End If
                Next I
            End If
        Next Row
        LoadDefaultProcSettings()
        StyleMapper.AttachTooltipHandlers(Me)
        Dim Tips As ToolTip = GetToolTip2()
        ToolTipHelper.PutToolTips(Tips, Me)
        SetToolTip4(Tips)
        RangeSolver.ShowWaitCursor()
    End Sub

    Private Sub AddLabel(ByVal Col As Integer, ByVal Row As Integer, ByVal LabelCaption As String, _
                            ByVal TheLabelTop As Integer, ByVal TheLabelLeft As Integer, _
                            ByVal LeftEdge2 As Integer, ByVal LabelHeight As Integer)
        Dim LabelInfo As Reporting2.CaptionHolder
        ' Nothing for an enum is 0, which is FontStyle.Regular, so labels are regular unless they
        ' are marked bold.
        Dim FontStyleSelected As FontStyle : FontStyleSelected = Nothing
        Label1(Row) = New RenlevoControls.LabelNC
        With Label1(Row)
            .Font = StatusLabel.Font
            PositionControl(Enums._ButtonType.Label_6, Row, TheLabelTop, LabelCaption)
            .Left = TheLabelLeft
            .Height = 17
            RangeSolver.ReadLabelCaption(PanelObjects(Row), LabelInfo)
            If PanelObjects(Row).LblColor <> 0 Then .ForeColor = PanelLoader.GetStatusColor(PanelObjects(Row).LblColor)
            .Text = LabelInfo.Text
            ' Bold is stored as -1, the VB True value. Any other value leaves the font regular.
            If LabelInfo.Bold = -1 Then FontStyleSelected = FontStyle.Bold
            .Font = New System.Drawing.Font(.Font, FontStyleSelected)
            .AutoSize = True
            '8-20-08 moved the .visible = true down here.  This solves the problem of items like Checkbox 2 listed under the Title on the Editing form might be visible false, and then we go to add it, we have to add it in its invisible state and then set it to the right visibility status after it's on the table.
            .Visible = True
            ' Only the value 1 disables the label. Other values leave it enabled.
            If PanelObjects(Row).Disabled = 1 Then Label1(Row).Enabled = False
            ' Col is the one-based page number and chooses which tab page holds the label.
            LayoutPanel1(Col).Controls.Add(Label1(Row))
        End With
    End Sub
End Class
End Namespace
