' Handles button clicks on the Pareto chart form, dispatching on the clicked button's Name against
' the chart model held in _barChart. Most cases store a numeric code in _ghostAction and then open
' one of the AxisHelper or PlotFormFactory dialogs on a text, line, tick, format or fill object of
' the model. Other cases change the model's arrays directly: they add or remove reference lines,
' comments and extra symbols, and reorder legend groups and entry or plot order. Each of these
' then refreshes the matching list box. At the end a background redraw starts unless a case has
' cleared the local Skip flag.
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports TXTextControl.DocumentServer
Imports TXTextControl.DocumentServer.Fields
Imports TXTextControl.DocumentServer.HTML.CSS
Imports TXTextControl.DocumentServer.Layout
Imports TXTextControl.DocumentServer.Shapes
Imports TXTextControl
Imports FarPoint.Win.Spread.Model.CellBorderModel
Imports GrapeCity.Spreadsheet.Data
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports Nevron
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Click handler shared by the option buttons. Selected list items are read as SelectedIndex +
    ''' 1, so list index k maps to model slot k + 1, and slot 0 is edited only through its own
    ''' buttons. With no selection, SelectedIndex is -1 and the mapped slot becomes 0.
    ''' </summary>
    Private Sub HandleOptionClick(sender As Object, e As EventArgs)
        ' Skip starts True so that every path ends in a redraw. Only the legend group move cases
        ' set it to False, at the ends of the list. It is also passed to ShiftSelectedItems.
        Dim Skip As Boolean = True
        ' Ignores clicks until _eventsWired is set, so control setup can run without opening
        ' dialogs or starting redraws.
        If Not _eventsWired Then Exit Sub

        ' The sender is converted implicitly to Button, so this handler expects to be attached
        ' only to Button controls.
        Dim Bt As Button = sender


        Dim Source As String = Bt.Name
        ' Cases compare control names as strings, and the first Case whose Name matches wins.
        Select Case Source
            ' The eight title cases pass slot-dependent first arguments. Slots 2 and 3 of
            ' Title1/Title2 use (2,0) and (3,0), and slots 0 and 1 use (0,1) and (1,1).
            Case Button42.Name : _ghostAction = 101 : AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), _barChart.Labs.Title1(2), CInt(FormKind))
            Case Button6.Name : _ghostAction = 102 : AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), _barChart.Labs.Title2(2), CInt(FormKind))
            Case Button5.Name : _ghostAction = 103 : AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), _barChart.Labs.Title1(3), CInt(FormKind))
            Case Button32.Name : _ghostAction = 104 : AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), _barChart.Labs.Title2(3), CInt(FormKind))
            Case Button27.Name : _ghostAction = 105 : AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), _barChart.Labs.Title1(0), CInt(FormKind))
            Case Button25.Name : _ghostAction = 106 : AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), _barChart.Labs.Title2(0), CInt(FormKind))
            Case Button232.Name : _ghostAction = 107 : AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), _barChart.Labs.Title1(1), CInt(FormKind))
            Case Button21.Name : _ghostAction = 108 : AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), _barChart.Labs.Title2(1), CInt(FormKind))
            Case Button2.Name : _ghostAction = 109
                Dim N As Integer
                ' The second argument depends on PlotData.Orientation. Axes 0 and 1 get 12 when
                ' Orientation is 0 and 10 otherwise, while axes 2 and 3 get the reverse.
                If _barChart.PlotData.Orientation = 0 Then N = 12 Else N = 10
                AxisHelper.EditTextLine(0, N, StringTable.ReadString(86689), _barChart.Axis(0).Label, CInt(FormKind))
            Case Button122.Name : _ghostAction = 110
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 12 Else N = 10
                AxisHelper.EditTextLine(1, N, StringTable.ReadString(86768), _barChart.Axis(1).Label, CInt(FormKind))
            Case Button1.Name : _ghostAction = 111
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 10 Else N = 12
                AxisHelper.EditTextLine(2, N, StringTable.ReadString(86847), _barChart.Axis(2).Label, CInt(FormKind))
            Case Button10.Name : _ghostAction = 112
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 10 Else N = 12
                AxisHelper.EditTextLine(3, N, StringTable.ReadString(86922), _barChart.Axis(3).Label, CInt(FormKind))
            Case Button72.Name : _ghostAction = 113
                ' Reference labels of axes 0 and 1 always use 13, whatever the orientation.
                Dim N As Integer = 13
                AxisHelper.EditTextLine(0, N, StringTable.ReadString(86997), _barChart.Axis(0).Ref.Label, CInt(FormKind))
            Case Button14.Name : _ghostAction = 114
                Dim N As Integer = 13
                AxisHelper.EditTextLine(1, N, StringTable.ReadString(87096), _barChart.Axis(1).Ref.Label, CInt(FormKind))
            Case Button16.Name
                Dim N As Integer
                ' For axes 2 and 3 the reference label value is 13 when Orientation is 0 and 3
                ' otherwise. _ghostAction is set after N here, which leaves the outcome the same
                ' as the other cases.
                If _barChart.PlotData.Orientation = 0 Then N = 13 Else N = 3
                _ghostAction = 115
                AxisHelper.EditTextLine(2, N, StringTable.ReadString(87195), _barChart.Axis(2).Ref.Label, CInt(FormKind))
            Case Button8.Name : _ghostAction = 116
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 13 Else N = 3
                AxisHelper.EditTextLine(3, N, StringTable.ReadString(87288), _barChart.Axis(3).Ref.Label, CInt(FormKind))
            Case Button9.Name : _ghostAction = 117
                ' Both legend captions use the fixed argument pair (2,3), as do the group, value
                ' and symbol label line edits further down.
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), _barChart.Legend.Label, CInt(FormKind))
            Case ParetoButton01.Name : _ghostAction = 118
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), _barChart.Legend.Label2, CInt(FormKind))
            ' EditTextFormat cases pass the clicked button itself as the first argument, followed
            ' by the text object to edit and a caption from StringTable.
            Case RefreshButton.Name : _ghostAction = 1
                AxisHelper.EditTextFormat(RefreshButton, _barChart.Labs.Title1(2), StringTable.ReadString(48287), CInt(FormKind))
            Case Button02.Name : _ghostAction = 2
                AxisHelper.EditTextFormat(Button02, _barChart.Labs.Title2(2), StringTable.ReadString(48354), CInt(FormKind))
            Case Button032.Name : _ghostAction = 3
                AxisHelper.EditTextFormat(Button032, _barChart.Labs.Title1(3), StringTable.ReadString(48421), CInt(FormKind))
            Case Button01.Name : _ghostAction = 4
                AxisHelper.EditTextFormat(Button01, _barChart.Labs.Title2(3), StringTable.ReadString(48494), CInt(FormKind))
            Case ButtonNc.Name : _ghostAction = 5
                AxisHelper.EditTextFormat(ButtonNc, _barChart.Labs.Title1(0), StringTable.ReadString(48567), CInt(FormKind))
            Case Button26.Name : _ghostAction = 6
                AxisHelper.EditTextFormat(Button26, _barChart.Labs.Title2(0), StringTable.ReadString(48636), CInt(FormKind))
            Case Button24.Name : _ghostAction = 7
                AxisHelper.EditTextFormat(Button24, _barChart.Labs.Title1(1), StringTable.ReadString(48705), CInt(FormKind))
            Case Button22.Name : _ghostAction = 8
                AxisHelper.EditTextFormat(Button22, _barChart.Labs.Title2(1), StringTable.ReadString(48776), CInt(FormKind))
            Case PrintButton.Name : _ghostAction = 9
                AxisHelper.EditTextFormat(PrintButton, _barChart.Legend.Label, StringTable.ReadString(48847), CInt(FormKind))
            Case ParetoButton02.Name : _ghostAction = 34
                AxisHelper.EditTextFormat(ParetoButton02, _barChart.Legend.Label2, StringTable.ReadString(48910), CInt(FormKind))
            Case Button09.Name : _ghostAction = 10
                AxisHelper.EditTextFormat(Button09, _barChart.Axis(0).Ref.Label, StringTable.ReadString(48973), CInt(FormKind))
            Case ButtonNC4.Name : _ghostAction = 51
                ' The percentage data label gets both a format edit (ButtonNC4) and a line edit
                ' (ButtonNC3), as the plain data label does with ButtonNC2/ButtonNC1. The line
                ' edits use the same orientation rule as axis 0.
                AxisHelper.EditTextFormat(ButtonNC4, _barChart.DataLabelPct, StringTable.ReadString(298149), CInt(FormKind))
            Case ButtonNC3.Name : _ghostAction = 52
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 12 Else N = 10
                AxisHelper.EditTextLine(0, N, StringTable.ReadString(298220), _barChart.DataLabelPct, CInt(FormKind))
            Case ButtonNC2.Name : _ghostAction = 61
                AxisHelper.EditTextFormat(ButtonNC2, _barChart.DataLabel, StringTable.ReadString(52164), CInt(FormKind))
            Case ButtonNC1.Name : _ghostAction = 62
                Dim N As Integer
                If _barChart.PlotData.Orientation = 0 Then N = 12 Else N = 10
                AxisHelper.EditTextLine(0, N, StringTable.ReadString(52229), _barChart.DataLabel, CInt(FormKind))
            Case Button15.Name : _ghostAction = 11
                AxisHelper.EditTextFormat(Button15, _barChart.Axis(1).Ref.Label, StringTable.ReadString(49048), CInt(FormKind))
            Case Button17.Name : _ghostAction = 12
                AxisHelper.EditTextFormat(Button17, _barChart.Axis(2).Ref.Label, StringTable.ReadString(49125), CInt(FormKind))
            Case Button102.Name : _ghostAction = 13
                AxisHelper.EditTextFormat(Button102, _barChart.Axis(3).Ref.Label, StringTable.ReadString(49198), CInt(FormKind))
            Case Button042.Name : _ghostAction = 14
                AxisHelper.EditTextFormat(Button042, _barChart.Axis(0).Label, StringTable.ReadString(87381), CInt(FormKind))
            Case Button13.Name : _ghostAction = 15
                AxisHelper.EditTextFormat(Button13, _barChart.Axis(1).Label, StringTable.ReadString(87488), CInt(FormKind))
            Case Button05.Name : _ghostAction = 16
                AxisHelper.EditTextFormat(Button05, _barChart.Axis(2).Label, StringTable.ReadString(87595), CInt(FormKind))
            Case Button11.Name : _ghostAction = 17
                AxisHelper.EditTextFormat(Button11, _barChart.Axis(3).Label, StringTable.ReadString(87698), CInt(FormKind))
            Case Button62.Name : _ghostAction = 18
                ' Group label slot 0 has its own buttons. The per-group buttons below edit the
                ' slot chosen in ParetoCheckedList03.
                AxisHelper.EditTextFormat(Button62, _barChart.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), CInt(FormKind))
            Case Button013.Name : _ghostAction = 19
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), _barChart.Legend.GroupLabels(0).TxT, CInt(FormKind))
            Case Button7.Name : _ghostAction = 20
                ' The list position goes through Legend.GroupOrder, so the edited label follows
                ' the displayed order. For example, the first list item reads GroupOrder(1), and
                ' if that holds 3 then GroupLabels(3) is edited. The number is also put into the
                ' dialog caption between two table strings.
                Dim Num As Integer = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & Num.ToString() & StringTable.ReadString(49740), _barChart.Legend.GroupLabels(Num).TxT, CInt(FormKind))
            Case Button12.Name : _ghostAction = 21
                Dim Num As Integer = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
                AxisHelper.EditTextFormat(Button12, _barChart.Legend.GroupLabels(Num).TxT, StringTable.ReadString(49713) & Num.ToString() & StringTable.ReadString(49767), CInt(FormKind))
            Case Button033.Name : _ghostAction = 26
                AxisHelper.EditTextFormat(Button033, _barChart.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), CInt(FormKind))
            Case Button07.Name : _ghostAction = 27
                ' Value label selections are mapped through _intArray4, in the same way GroupOrder
                ' maps group selections.
                Dim Num As Integer = _intArray4(ParetoCheckedList02.SelectedIndex + 1)
                AxisHelper.EditTextFormat(Button07, _barChart.Legend.ValueLabels2(Num).TxT, StringTable.ReadString(50023) & Num.ToString() & StringTable.ReadString(49767), CInt(FormKind))
            Case Button022.Name : _ghostAction = 28
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), _barChart.Legend.ValueLabels2(0).TxT, CInt(FormKind))
            Case Button063.Name : _ghostAction = 29
                Dim Num As Integer = _intArray4(ParetoCheckedList02.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & Num.ToString() & StringTable.ReadString(49740), _barChart.Legend.ValueLabels2(Num).TxT, CInt(FormKind))
            Case Button053.Name : _ghostAction = 30
                AxisHelper.EditTextFormat(Button053, _barChart.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), CInt(FormKind))
            Case Button093.Name : _ghostAction = 31
                ' Symbol label selections are mapped through _intArray3.
                Dim Numb As Integer = _intArray3(ParetoCheckedList01.SelectedIndex + 1)
                AxisHelper.EditTextFormat(Button093, _barChart.Legend.SymbolLabels(Numb).TxT, StringTable.ReadString(50216) & Numb.ToString() & StringTable.ReadString(49767), CInt(FormKind))
            Case Button04.Name : _ghostAction = 32
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), _barChart.Legend.SymbolLabels(0).TxT, CInt(FormKind))
            Case Button082.Name : _ghostAction = 33
                Dim Numb As Integer = _intArray3(ParetoCheckedList01.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & Numb.ToString() & StringTable.ReadString(49740), _barChart.Legend.SymbolLabels(Numb).TxT, CInt(FormKind))
            Case ParetoButton04.Name : _ghostAction = 35
                ' Title edits act on the same mapped entry as the text edits, but on its Title
                ' member.
                Dim Num As Integer = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
                AxisHelper.EditTextFormat(ParetoButton04, _barChart.Legend.GroupLabels(Num).Title, StringTable.ReadString(50322), CInt(FormKind))
            Case ParetoButton03.Name : _ghostAction = 36
                Dim Num As Integer = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & Num.ToString() & StringTable.ReadString(50403), _barChart.Legend.GroupLabels(Num).Title, CInt(FormKind))
            Case ParetoButton06.Name : _ghostAction = 39
                Dim Numb As Integer = _intArray4(ParetoCheckedList02.SelectedIndex + 1)
                AxisHelper.EditTextFormat(ParetoButton06, _barChart.Legend.ValueLabels2(Numb).Title, StringTable.ReadString(50526), CInt(FormKind))
            Case ParetoButton05.Name : _ghostAction = 40
                Dim Numb As Integer = _intArray4(ParetoCheckedList02.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & Numb.ToString() & StringTable.ReadString(50403), _barChart.Legend.ValueLabels2(Numb).Title, CInt(FormKind))
            Case ParetoButton08.Name : _ghostAction = 41
                Dim Numb As Integer = _intArray3(ParetoCheckedList01.SelectedIndex + 1)
                AxisHelper.EditTextFormat(ParetoButton08, _barChart.Legend.SymbolLabels(Numb).Title, StringTable.ReadString(50526), CInt(FormKind))
            Case ParetoButton07.Name : _ghostAction = 42
                Dim Numb As Integer = _intArray3(ParetoCheckedList01.SelectedIndex + 1)
                AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & Numb.ToString() & StringTable.ReadString(50403), _barChart.Legend.SymbolLabels(Numb).Title, CInt(FormKind))
            Case Button072.Name : _ghostAction = 201
                ' O is a fresh local set to 0 for each tickmark call. The next-to-last argument is
                ' 0 for axes 0 and 1 and 1 for axes 2 and 3.
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button072, _barChart.Axis(0).Line, _barChart.Axis(0).TickMajor, StringTable.ReadString(87801), 0, CInt(FormKind))
            Case Button08.Name : _ghostAction = 202
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button08, _barChart.Axis(0).Line, _barChart.Axis(0).TickMinor, StringTable.ReadString(87872), 0, CInt(FormKind))
            Case Button19.Name : _ghostAction = 203
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button19, _barChart.Axis(1).Line, _barChart.Axis(1).TickMajor, StringTable.ReadString(87943), 0, CInt(FormKind))
            Case Button18.Name : _ghostAction = 204
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button18, _barChart.Axis(1).Line, _barChart.Axis(1).TickMinor, StringTable.ReadString(88014), 0, CInt(FormKind))
            Case Button062.Name : _ghostAction = 205
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button062, _barChart.Axis(2).Line, _barChart.Axis(2).TickMajor, StringTable.ReadString(88085), 1, CInt(FormKind))
            Case Button20.Name : _ghostAction = 207
                Dim O As Integer = 0
                AxisHelper.EditTickmarks(O, Button20, _barChart.Axis(3).Line, _barChart.Axis(3).TickMajor, StringTable.ReadString(88140), 1, CInt(FormKind))
            Case ButtonNC6.Name : _ghostAction = 209
                ' Number format edits apply to the reference formats of axes 0 and 1 and to the
                ' two data label formats.
                AxisHelper.EditNumberFormat(StringTable.ReadString(88195), _barChart.Axis(0).Ref.Format, CInt(FormKind))
            Case ButtonNC5.Name : _ghostAction = 210
                AxisHelper.EditNumberFormat(StringTable.ReadString(88240), _barChart.Axis(1).Ref.Format, CInt(FormKind))
            Case ButtonNC8.Name : _ghostAction = 211
                AxisHelper.EditNumberFormat(StringTable.ReadString(88285), _barChart.DataLabelFormat, CInt(FormKind))
            Case ButtonNC7.Name : _ghostAction = 212
                AxisHelper.EditNumberFormat(StringTable.ReadString(298275), _barChart.DataLabelFormatPct, CInt(FormKind))
            ' Two buttons share this case. Axes 0 and 1 are edited together with the form's
            ' major/minor flags for that axis pair.
            Case Button012.Name, Button043.Name : _ghostAction = 218
                AxisHelper.EditAxisGrids(_barChart.Axis(0), _barChart.Axis(1), _hasMajorElementsAxes01, _hasMinorElementsAxes01, StringTable.ReadString(88320), CInt(FormKind), False)

            Case Button03.Name : _ghostAction = 219
                ' Button03 and Button023 open the same dialog on _barChart.Meta and differ only in
                ' the action code they record.
                PlotFormFactory.ShowAxisExtendDialog(_barChart.Meta, StringTable.ReadString(51528), CInt(FormKind))
            Case Button023.Name : _ghostAction = 220
                PlotFormFactory.ShowAxisExtendDialog(_barChart.Meta, StringTable.ReadString(51528), CInt(FormKind))
            Case Button4.Name : _ghostAction = 321
                ' Edits the comment selected in ParetoCheckedList06, using the same SelectedIndex
                ' + 1 slot mapping.
                AxisHelper.EditTextFormat(Button4, _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1), StringTable.ReadString(51897), CInt(FormKind))
            Case CancelButton.Name : _ghostAction = 557
                ' Despite its name, CancelButton here opens the line dialog for the bar border.
                AxisHelper.ShowLineFormDialog(StringTable.ReadString(78149), _barChart.BarS.Border.Line, _barChart.BarS.Border.LineAddEnds, CInt(FormKind))
            Case ResetButton2.Name : _ghostAction = 559
                ' The symbol dialog gets both the symbol groups and the fill groups, with the
                ' source type set to fills.
                AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(298304), _barChart.BarS.SymGroups, True, StringTable.ReadString(78172), Enums._SourceType.Fills, _barChart.BarS.FillGroups, CInt(FormKind), False)
            Case ConfirmButton2.Name : _ghostAction = 560
                AxisHelper.ShowFillDialog3(StringTable.ReadString(78172), _barChart.BarS.FillGroups, CInt(FormKind))
            Case Button23.Name
                ' Adds a reference line at index NumLines + 1 after the increment. It copies the
                ' previous line's style and spans the full reference ranges: X from axis 2's
                ' minimum to maximum, Y from axis 0's minimum to maximum.
                _barChart.NumLines += 1
                ReDim Preserve _barChart.Line(_barChart.NumLines)
                _barChart.Line(_barChart.NumLines).Active = 1
                _barChart.Line(_barChart.NumLines).X12 = _barChart.Axis(2).Ref.Minimum
                _barChart.Line(_barChart.NumLines).X22 = _barChart.Axis(2).Ref.Maximum
                _barChart.Line(_barChart.NumLines).Y12 = _barChart.Axis(0).Ref.Minimum
                _barChart.Line(_barChart.NumLines).Y22 = _barChart.Axis(0).Ref.Maximum
                _barChart.Line(_barChart.NumLines).Line = _barChart.Line(_barChart.NumLines - 1).Line.Clone
                ' The value labels are copied first because the ReDim below has no Preserve and
                ' would discard them.
                Dim OldVLab(_barChart.Legend.NumVLab) As LegendStructures.LegendGroupType
                For I As Integer = 0 To _barChart.Legend.NumVLab
                    OldVLab(I) = _barChart.Legend.ValueLabels2(I).Clone
                Next
                ' Value labels are laid out as line entries 0..NumLines followed by the extra-line
                ' entries, so the count is NumLines + NumExtraLines.
                _barChart.Legend.NumVLab = _barChart.NumLines + _barChart.NumExtraLines
                ReDim _barChart.Legend.ValueLabels2(_barChart.Legend.NumVLab)
                ' Entries below the new line index are restored, and the new index gets a fresh
                ' legend group from ConfigureLegendGroup with kind 3.
                For I As Integer = 0 To _barChart.NumLines
                    If I < _barChart.NumLines Then
                        _barChart.Legend.ValueLabels2(I) = OldVLab(I).Clone
                    Else
                        PlotRenderer3.ConfigureLegendGroup(3, _barChart.NumLines, _barChart.Legend.ValueLabels2(I))
                    End If
                Next
                ' Extra-line labels move up one slot to make room. For example, if NumLines is now
                ' 3 and NumExtraLines is 2, the old entries 3 and 4 become 4 and 5 and slot 3 is
                ' the new line. This assumes the old NumVLab already equalled the old NumLines +
                ' NumExtraLines.
                For I As Integer = 1 To _barChart.NumExtraLines
                    _barChart.Legend.ValueLabels2(I + _barChart.NumLines) = OldVLab(I + _barChart.NumLines - 1).Clone
                Next
                ' Passes NumLines - 1, which under the SelectedIndex + 1 mapping is the list index
                ' of the newly added line.
                FillLineList(_barChart.NumLines - 1)
                FillLegendList(_barChart.NumLines - 1)
            Case Button073.Name
                ' Removal needs a real selection (P >= 1) and more than one line. Line and
                ' ValueLabels2 lose the same index so that they stay aligned.
                Dim P As Integer = ParetoCheckedList04.SelectedIndex + 1
                If _barChart.NumLines > 1 And P >= 1 Then
                    PlotFormFactory.RemoveArrayItem(_barChart.NumLines, P, _barChart.Line)
                    PlotFormFactory.RemoveArrayItem(_barChart.Legend.NumVLab, P, _barChart.Legend.ValueLabels2)
                    FillLineList(_barChart.NumLines - 1)
                    FillLegendList(_barChart.NumLines - 1)
                End If
            Case Button3.Name
                ' Adds a comment by cloning the last one. Its shift, rotation and location are
                ' then reset for its current LayType only, and its text becomes a table string
                ' followed by the new count, for example "...3" when the count goes from 2 to 3.
                _barChart.Labs.NumComments += 1
                ReDim Preserve _barChart.Labs.Comments(_barChart.Labs.NumComments)
                _barChart.Labs.Comments(_barChart.Labs.NumComments) = _barChart.Labs.Comments(_barChart.Labs.NumComments - 1).Clone
                With _barChart.Labs.Comments(_barChart.Labs.NumComments)
                    .Active = 1
                    .ShiftV(.LayType) = 0
                    .ShiftH(.LayType) = 0
                    .Rotation(.LayType) = 0
                    .LocationV(.LayType) = ""
                    .LocationH(.LayType) = ""
                    .Text = StringTable.ReadString(54920) & _barChart.Labs.NumComments.ToString()
                End With
                FillCommentList(_barChart.Labs.NumComments - 1)
            Case Button092.Name
                ' Removes the selected comment only when more than one exists, then passes PT - 1,
                ' the list index the removed comment occupied.
                Dim PT As Integer = ParetoCheckedList06.SelectedIndex + 1
                If _barChart.Labs.NumComments > 1 And PT >= 1 Then
                    PlotFormFactory.RemoveArrayItem(_barChart.Labs.NumComments, PT, _barChart.Labs.Comments)
                    FillCommentList(PT - 1)
                End If
            Case Button52.Name
                ' P is read before the counts change and is used to reselect the symbol group
                ' list. Group, Value and Ref all grow by one.
                Dim P As Integer = ParetoCheckedList05.SelectedIndex + 1
                _barChart.ExtraSymbols.NumGroups += 1
                _barChart.ExtraSymbols.NumRefs += 1
                ReDim Preserve _barChart.ExtraSymbols.Group(_barChart.ExtraSymbols.NumGroups)
                ReDim Preserve _barChart.ExtraSymbols.Value(_barChart.ExtraSymbols.NumGroups)
                ReDim Preserve _barChart.ExtraSymbols.Ref(_barChart.ExtraSymbols.NumRefs)
                ' The new group clones the previous group. The new Ref is active with empty
                ' locations, and NumSLab is set to NumRefs so that the symbol label array and its
                ' count match.
                _barChart.ExtraSymbols.Group(_barChart.ExtraSymbols.NumGroups) = _barChart.ExtraSymbols.Group(_barChart.ExtraSymbols.NumGroups - 1).Clone
                _barChart.ExtraSymbols.Ref(_barChart.ExtraSymbols.NumRefs).Active = 1
                _barChart.ExtraSymbols.Ref(_barChart.ExtraSymbols.NumRefs).LocationX = ""
                _barChart.ExtraSymbols.Ref(_barChart.ExtraSymbols.NumRefs).LocationY = ""
                _barChart.Legend.NumSLab = _barChart.ExtraSymbols.NumRefs
                ReDim Preserve _barChart.Legend.SymbolLabels(_barChart.ExtraSymbols.NumRefs)
                ' The new symbol label is set up by ConfigureLegendGroup with kind 4.
                PlotRenderer3.ConfigureLegendGroup(4, _barChart.ExtraSymbols.NumRefs, _barChart.Legend.SymbolLabels(_barChart.ExtraSymbols.NumRefs))
                FillSymbolGroupList(P)
                FillExtraSymbolList(_barChart.ExtraSymbols.NumRefs)
            Case Button083.Name
                Dim P As Integer = ParetoCheckedList05.SelectedIndex + 1
                ' G holds the group count read before any removal and is used for the Value array.
                ' GG is the reselection index clamped to G - 1; for example, with G = 3 and P = 3,
                ' GG becomes 2.
                Dim G As Integer = _barChart.ExtraSymbols.NumGroups
                Dim GG As Integer = P
                If GG > G - 1 Then GG = G - 1
                If G > 1 And P >= 1 Then
                    ' NumSLab is synced to NumRefs before removal, so the symbol labels are
                    ' removed with the same count as the refs.
                    _barChart.Legend.NumSLab = _barChart.ExtraSymbols.NumRefs
                    PlotFormFactory.RemoveArrayItem(_barChart.ExtraSymbols.NumGroups, P, _barChart.ExtraSymbols.Group)
                    PlotFormFactory.RemoveArrayItem(_barChart.ExtraSymbols.NumRefs, P, _barChart.ExtraSymbols.Ref)
                    PlotFormFactory.RemoveArrayItem(G, P, _barChart.ExtraSymbols.Value)
                    PlotFormFactory.RemoveArrayItem(_barChart.Legend.NumSLab, P, _barChart.Legend.SymbolLabels)
                    FillSymbolGroupList(GG)
                    FillExtraSymbolList(GG)
                End If
            Case ButtonNC10.Name
                ' Moves the selected legend group one place up by swapping GroupOrder entries. P 0
                ' (no selection) or 1 (already first) does nothing and suppresses the redraw.
                Dim P As Integer = ParetoCheckedList03.SelectedIndex + 1
                Select Case P
                    Case 0, 1
                        Skip = False
                    Case Else
                        SpecialFunctions.Swap(_barChart.Legend.GroupOrder(P), _barChart.Legend.GroupOrder(P - 1))
                        ' For example, P = 3 swaps GroupOrder(3) with GroupOrder(2) and reselects
                        ' list index 1, which shows position 2, where the group now sits.
                        FillGroupList(P - 2)
                End Select
            Case ButtonNC9.Name
                ' Moves the selected group one place down. NumSyms is the last valid position, so
                ' P equal to it, or no selection, does nothing and skips the redraw.
                Dim Last As Integer = _barChart.NumSyms
                Dim P As Integer = ParetoCheckedList03.SelectedIndex + 1
                Select Case P
                    Case 0, Last
                        Skip = False
                    Case Else
                        SpecialFunctions.Swap(_barChart.Legend.GroupOrder(P), _barChart.Legend.GroupOrder(P + 1))
                        ' For example, P = 2 swaps positions 2 and 3 and reselects list index 2,
                        ' which shows position 3.
                        FillGroupList(P)
                End Select
            Case Button06.Name
                ' Entry-order shifts pass a mode of 0 or 1 to ShiftSelectedItems together with
                ' ListBox01. Plot-order shifts below use modes 0 to 3 with ListBox02.
                PlotRenderer3.ShiftSelectedItems(0, _barChart.Legend.NumEntryOrder, _barChart.Legend.EntryOrder, ListBox01, Skip)
            Case Button052.Name
                PlotRenderer3.ShiftSelectedItems(1, _barChart.Legend.NumEntryOrder, _barChart.Legend.EntryOrder, ListBox01, Skip)
            Case ButtonNC14.Name
                PlotRenderer3.ShiftSelectedItems(0, _barChart.NumOrder, _barChart.Order, ListBox02, Skip)
            Case ButtonNC13.Name
                PlotRenderer3.ShiftSelectedItems(1, _barChart.NumOrder, _barChart.Order, ListBox02, Skip)
            Case ButtonNC12.Name
                PlotRenderer3.ShiftSelectedItems(2, _barChart.NumOrder, _barChart.Order, ListBox02, Skip)
            Case ButtonNC11.Name
                PlotRenderer3.ShiftSelectedItems(3, _barChart.NumOrder, _barChart.Order, ListBox02, Skip)
            Case RunButton.Name
                ' Only sets _groupCountChanged to 1, and the redraw below then follows.
                _groupCountChanged = 1
        End Select
        ' Runs after every case that leaves Skip True, including a name that matches no case.
        If Skip = True Then StartBackgroundRedraw()
    End Sub

End Class
End Namespace
