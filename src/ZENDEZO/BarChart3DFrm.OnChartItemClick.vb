' Handles clicks on the chart form's formatting buttons by matching the clicked button's Name
' against each control in turn and opening the matching AxisHelper dialog for one part of Chart:
' titles, axis labels, tick marks, number formats, grids, bar lines, symbols and fills. Before
' each dialog opens, _ghostAction gets a code for that button. In the text and tick-mark groups
' the button itself is passed to the dialog and then written back to its field or setter. The
' legend reorder buttons swap entries in Chart.Legend.GroupOrder and refill the list, and the
' remaining buttons hand off to settings loaders. Unless _eventsWired is False, each click ends
' with RenderChart(False).
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits Form

#Region "ButtonClick"
    Private Sub OnChartItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' DontRecurse is never changed after this line, so the closing check always passes. Every
        ' click that gets past the _eventsWired guard re-renders the chart, even a click that
        ' matches no case.
        Dim DontRecurse As Boolean = True
        ' While _eventsWired is False the handler returns before any dialog, list change or
        ' RenderChart call, so clicks raised then change nothing.
        If _eventsWired = False Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim n As Integer
        Dim r As Button


        ' CType throws InvalidCastException if sender is not a Button. Case expressions are
        ' evaluated top to bottom until one matches, so the first control whose Name equals the
        ' sender's wins, and the Get accessor calls in later cases run only when no earlier case
        ' matched.
        Select Case CType(sender, Button).Name

#Region "Tab 2"

#Region "Labs Start"

            Case CancelButton.Name
                ' _ghostAction is set before each dialog opens, so the value for that button is
                ' current while the dialog runs.
                _ghostAction = 101
                ' Rank0 with 0 is used for all four title boxes; the string-table text comes first
                ' and the Chart.Labs title being edited, Title1 or Title2 at index 3 or 2, is the
                ' last but one argument.
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47473), Chart.Labs.Title1(3), FormType)

            Case CloseButton.Name
                _ghostAction = 102
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47510), Chart.Labs.Title2(3), FormType)

            Case PrintButton.Name
                _ghostAction = 103
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47547), Chart.Labs.Title1(2), FormType)

            Case ApplyButton.Name
                _ghostAction = 104
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47590), Chart.Labs.Title2(2), FormType)


            ' The axis label layout cases pair target and second argument by axis: axes 0 and 1
            ' use Rank2 with 2, axes 2 and 3 use Rank1 with 0, and axis 4 uses Rank3 with 0.
            Case Button03.Name
                _ghostAction = 109
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank2, 2, StringTable.ReadString(76580), Chart.Axis(0).Label, FormType)

            Case Button01.Name
                _ghostAction = 110
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank2, 2, StringTable.ReadString(76651), Chart.Axis(1).Label, FormType)

            Case Button07.Name
                _ghostAction = 111
                ' The texts for axes 2, 3 and 4 are joined from three pieces: a string-table
                ' prefix, a name from LabelTexts (index 7 for axes 2 and 3, index 8 for axis 4)
                ' and a string-table suffix. For example, Button07 joins ReadString(76720),
                ' LabelTexts(7) and ReadString(49740).
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank1, 0, StringTable.ReadString(76720) & LabelTexts(7) & StringTable.ReadString(49740), Chart.Axis(3).Label, FormType)

            Case Button05.Name
                _ghostAction = 112
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank1, 0, StringTable.ReadString(76731) & LabelTexts(7) & StringTable.ReadString(49740), Chart.Axis(2).Label, FormType)

            Case Button13.Name
                _ghostAction = 119
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank3, 0, StringTable.ReadString(76731) & LabelTexts(8) & StringTable.ReadString(49740), Chart.Axis(4).Label, FormType)

            Case HelpButton.Name
                _ghostAction = 113
                ' The Ref label cases follow the same split by axis: axes 0 and 1 use Rank5 with
                ' 13, axes 3 and 2 use Rank4 with 3, and axis 4 uses Rank6 with 3.
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank5, 13, StringTable.ReadString(76744), Chart.Axis(0).Ref.Label, FormType)

            Case PrintButton.Name
                _ghostAction = 114
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank5, 13, StringTable.ReadString(76835), Chart.Axis(1).Ref.Label, FormType)

            Case Button3.Name
                _ghostAction = 115
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank4, 3, StringTable.ReadString(76720) & LabelTexts(7) & StringTable.ReadString(76924), Chart.Axis(3).Ref.Label, FormType)

            Case Button5.Name
                _ghostAction = 116
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank4, 3, StringTable.ReadString(76731) & LabelTexts(7) & StringTable.ReadString(76924), Chart.Axis(2).Ref.Label, FormType)

            Case Slot41.Name
                _ghostAction = 120
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank6, 3, StringTable.ReadString(76731) & LabelTexts(8) & StringTable.ReadString(76924), Chart.Axis(4).Ref.Label, FormType)

            ' Both legend labels use Rank7 with 3; the Label and Label2 cases differ only in their
            ' text and target.
            Case Button4.Name
                _ghostAction = 117
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank7, 3, StringTable.ReadString(48201), Chart.Legend.Label, FormType)

            Case Button6.Name
                _ghostAction = 118
                AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank7, 3, StringTable.ReadString(48244), Chart.Legend.Label2, FormType)

            ' Every text format case follows one pattern. The button is fetched into r, handed
            ' with the text object to EditTextFormat, then stored back into its field or setter
            ' cast to ButtonNC. That CType throws InvalidCastException if r does not hold a
            ' ButtonNC.
            Case GetButtonNC5().Name
                ' No code is reused across cases. Text format cases use 1 to 61, the layout cases
                ' above use 101 to 120, the tick mark, number format and grid cases use 201 to
                ' 225, and the bar cases use 557 to 561.
                _ghostAction = 1
                r = GetButtonNC5()
                AxisHelper.EditTextFormat(r, Chart.Labs.Title1(3), StringTable.ReadString(48287), FormType)
                ButtonNC5 = CType(r, ButtonNC)

            Case GetButtonNC7().Name
                _ghostAction = 2
                r = GetButtonNC7()
                AxisHelper.EditTextFormat(r, Chart.Labs.Title2(3), StringTable.ReadString(48354), FormType)
                ButtonNC7 = CType(r, ButtonNC)

            Case OkButton.Name
                _ghostAction = 3
                r = OkButton
                AxisHelper.EditTextFormat(r, Chart.Labs.Title1(2), StringTable.ReadString(48421), FormType)
                OkButton = CType(r, ButtonNC)

            Case GetButtonNC6().Name
                _ghostAction = 4
                r = GetButtonNC6()
                AxisHelper.EditTextFormat(r, Chart.Labs.Title2(2), StringTable.ReadString(48494), FormType)
                ButtonNC6 = CType(r, ButtonNC)

            Case GetButton52().Name
                _ghostAction = 9
                r = GetButton52()
                AxisHelper.EditTextFormat(r, Chart.Legend.Label, StringTable.ReadString(48847), FormType)
                Button5 = CType(r, ButtonNC)

            Case GetButton7().Name
                _ghostAction = 34
                r = GetButton7()
                AxisHelper.EditTextFormat(r, Chart.Legend.Label2, StringTable.ReadString(48910), FormType)
                Button7 = CType(r, ButtonNC)

            Case GetPreviewButton().Name
                _ghostAction = 10
                r = GetPreviewButton()
                AxisHelper.EditTextFormat(r, Chart.Axis(0).Ref.Label, StringTable.ReadString(76971), FormType)
                PreviewButton = CType(r, ButtonNC)

            Case GetButton32().Name
                _ghostAction = 61
                r = GetButton32()
                AxisHelper.EditTextFormat(r, Chart.DataLabel, StringTable.ReadString(52164), FormType)
                Button3 = CType(r, ButtonNC)

            Case GetCloseButton().Name
                _ghostAction = 11
                r = GetCloseButton()
                AxisHelper.EditTextFormat(r, Chart.Axis(1).Ref.Label, StringTable.ReadString(77082), FormType)
                CloseButton = CType(r, ButtonNC)

            Case GetButton42().Name
                _ghostAction = 12
                r = GetButton42()
                AxisHelper.EditTextFormat(r, Chart.Axis(3).Ref.Label, StringTable.ReadString(76720) & LabelTexts(7) & StringTable.ReadString(77191), FormType)
                Button42 = CType(r, ButtonNC)

            Case GetButton62().Name
                _ghostAction = 13
                r = GetButton62()
                AxisHelper.EditTextFormat(r, Chart.Axis(2).Ref.Label, StringTable.ReadString(76731) & LabelTexts(7) & StringTable.ReadString(77191), FormType)
                Button6 = CType(r, ButtonNC)

            Case GetSlot42().Name
                _ghostAction = 60
                r = GetSlot42()
                AxisHelper.EditTextFormat(r, Chart.Axis(4).Ref.Label, StringTable.ReadString(76731) & LabelTexts(8) & StringTable.ReadString(77191), FormType)
                Slot42 = CType(r, ButtonNC)

            Case GetButton04().Name
                _ghostAction = 14
                r = GetButton04()
                AxisHelper.EditTextFormat(r, Chart.Axis(0).Label, StringTable.ReadString(77258), FormType)
                Button04 = CType(r, ButtonNC)

            Case GetButton02().Name
                _ghostAction = 15
                r = GetButton02()
                AxisHelper.EditTextFormat(r, Chart.Axis(1).Label, StringTable.ReadString(77359), FormType)
                Button02 = CType(r, ButtonNC)

            Case GetButton08().Name
                _ghostAction = 16
                r = GetButton08()
                AxisHelper.EditTextFormat(r, Chart.Axis(3).Label, StringTable.ReadString(76720) & LabelTexts(7) & StringTable.ReadString(49767), FormType)
                Button08 = CType(r, ButtonNC)

            Case GetButton06().Name
                _ghostAction = 17
                r = GetButton06()
                AxisHelper.EditTextFormat(r, Chart.Axis(2).Label, StringTable.ReadString(76731) & LabelTexts(7) & StringTable.ReadString(49767), FormType)
                Button06 = CType(r, ButtonNC)

            Case GetButton2().Name
                _ghostAction = 18
                r = GetButton2()
                AxisHelper.EditTextFormat(r, Chart.Axis(4).Label, StringTable.ReadString(76731) & LabelTexts(8) & StringTable.ReadString(49767), FormType)
                Button23 = CType(r, ButtonNC)

            Case GetBtnGLabelFont().Name
                _ghostAction = 19
                r = GetBtnGLabelFont()
                AxisHelper.EditTextFormat(r, Chart.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormType)
                BtnGLabelFont = CType(r, ButtonNC)

            Case GetBtnGLabelFontI().Name
                _ghostAction = 21
                ' GroupOrder is read at the list position plus one, so list row k edits the group
                ' stored in slot k + 1. For example, SelectedIndex 2 reads GroupOrder(3); if that
                ' holds 5, GroupLabels(5) is edited and 5 is placed in the text passed with it. A
                ' SelectedIndex of -1 reads slot 0.
                i = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
                r = GetBtnGLabelFontI()
                AxisHelper.EditTextFormat(r, Chart.Legend.GroupLabels(i).TxT, StringTable.ReadString(49713) & i.ToString() & StringTable.ReadString(49767), FormType)
                SetBtnGLabelFontI(CType(r, ButtonNC))

            Case GetFontButton().Name
                _ghostAction = 201
                r = GetFontButton()
                ' Tick mark cases pass an axis Line together with either TickMajor or TickMinor.
                ' The first argument is 0 in every case. The next to last argument is 0 for axes 0
                ' and 1 and 1 for axes 3, 2 and 4.
                AxisHelper.EditTickmarks(0, r, Chart.Axis(0).Line, Chart.Axis(0).TickMajor, StringTable.ReadString(77458), 0, FormType)
                SetFontButton(CType(r, ButtonNC))

            Case GetCancelButton().Name
                _ghostAction = 202
                r = GetCancelButton()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(0).Line, Chart.Axis(0).TickMinor, StringTable.ReadString(77537), 0, FormType)
                SetCancelButton(CType(r, ButtonNC))

            Case GetColorButton().Name
                _ghostAction = 203
                r = GetColorButton()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(1).Line, Chart.Axis(1).TickMajor, StringTable.ReadString(77616), 0, FormType)
                SetColorButton(CType(r, ButtonNC))

            Case GetOkButton().Name
                _ghostAction = 204
                r = GetOkButton()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(1).Line, Chart.Axis(1).TickMinor, StringTable.ReadString(77695), 0, FormType)
                SetOkButton(CType(r, ButtonNC))

            Case GetButton1().Name
                _ghostAction = 205
                r = GetButton1()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(3).Line, Chart.Axis(3).TickMajor, StringTable.ReadString(77774) & LabelTexts(7) & StringTable.ReadString(77789), 1, FormType)
                SetButton1(CType(r, ButtonNC))

            Case GetButton22().Name
                _ghostAction = 207
                r = GetButton22()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(2).Line, Chart.Axis(2).TickMajor, StringTable.ReadString(77810) & LabelTexts(7) & StringTable.ReadString(77789), 1, FormType)
                SetButton22(CType(r, ButtonNC))

            Case GetSlot39().Name
                _ghostAction = 225
                r = GetSlot39()
                AxisHelper.EditTickmarks(0, r, Chart.Axis(4).Line, Chart.Axis(4).TickMajor, StringTable.ReadString(76731) & LabelTexts(8) & StringTable.ReadString(77825), 1, FormType)
                SetSlot39(CType(r, ButtonNC))

            ' The number format dialogs edit Ref.Format of axis 0 or axis 1 only. No button is
            ' passed, so nothing is written back.
            Case GetResetButton().Name
                _ghostAction = 209
                AxisHelper.EditNumberFormat(StringTable.ReadString(77858), Chart.Axis(0).Ref.Format, FormType)

            Case GetExportButton().Name
                _ghostAction = 210
                AxisHelper.EditNumberFormat(StringTable.ReadString(77927), Chart.Axis(1).Ref.Format, FormType)

            ' Either button opens the same grid dialog for axes 0 and 1, passing the form's
            ' _axis01MajorEnabled and _axis01MinorEnabled flags and False as the last argument.
            Case GetBrowseButton().Name, GetApplyButton().Name
                _ghostAction = 218
                AxisHelper.EditAxisGrids(Chart.Axis(0), Chart.Axis(1), _axis01MajorEnabled, _axis01MinorEnabled, StringTable.ReadString(77994), FormType, False)

#End Region

#Region "Bars"

            ' The three line dialogs each pass a line, its LineAddEnds setting and True, plus a
            ' second text and a source. The connecting and border lines take their source from
            ' FillGroups; the bar line takes it from SymGroups.
            Case GetBtnConnectBetweenGroupsLines().Name
                _ghostAction = 561
                AxisHelper.ShowLineFormDialog(StringTable.ReadString(78079), Chart.BarS.ConnectBetweenMeans.Line, Chart.BarS.ConnectBetweenMeans.LineAddEnds, True, StringTable.ReadString(78124), Enums._SourceType.Fills, Chart.BarS.FillGroups, FormType)

            Case ButtonThird.Name
                _ghostAction = 557
                AxisHelper.ShowLineFormDialog(StringTable.ReadString(78149), Chart.BarS.Border.Line, Chart.BarS.Border.LineAddEnds, True, StringTable.ReadString(78172), Enums._SourceType.Fills, Chart.BarS.FillGroups, FormType)

            Case ButtonFirst.Name
                _ghostAction = 558
                AxisHelper.ShowLineFormDialog(StringTable.ReadString(78191), Chart.BarS.Line.Line, Chart.BarS.Line.LineAddEnds, True, StringTable.ReadString(9382), Enums._SourceType.Symbols, Chart.BarS.SymGroups, FormType)

            Case ButtonFourth.Name
                _ghostAction = 559
                ' The symbol and fill dialogs take a whole group collection rather than a single
                ' line.
                AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(52278), Chart.BarS.SymGroups, FormType)

            Case ButtonSecond.Name
                _ghostAction = 560
                AxisHelper.ShowFillDialog(StringTable.ReadString(78172), Chart.BarS.FillGroups, FormType)

#End Region

#End Region

#Region "Data"

            ' Moves the selected legend entry up one slot. None of the data cases sets
            ' _ghostAction, so it keeps whatever value the last dialog case stored.
            Case Button23.Name
                ' j is the one-based slot of the selected row. A j of 0 means nothing is selected
                ' and 1 is the top row; both leave the order unchanged because there is no slot
                ' above.
                j = GetListBoxGroupLegend().SelectedIndex + 1
                Select Case j
                    Case 0, 1
                    Case Else
                        _isDirty = False
                        ' Example: SelectedIndex 2 gives j = 3, so slots 3 and 2 swap and
                        ' FillLegendItems gets 1, the zero-based row where the moved entry now
                        ' sits.
                        SpecialFunctions.SwapVar(Chart.Legend.GroupOrder(j), Chart.Legend.GroupOrder(j - 1))
                        FillLegendItems(j - 2)
                        ' _isDirty is held False only during the refill and ends True whatever it
                        ' was before the click.
                        _isDirty = True
                End Select

            ' Moves the selected legend entry down one slot, with Chart.NumSyms as the last slot.
            Case Button12.Name
                m = Chart.NumSyms
                n = GetListBoxGroupLegend().SelectedIndex + 1
                ' An n of 0 (no selection) or equal to NumSyms (the bottom row) is left alone.
                ' Any other n swaps slots n and n + 1.
                Select Case n
                    Case 0, m
                    Case Else
                        _isDirty = False
                        ' Example: with NumSyms 4 and SelectedIndex 1, n = 2, so slots 2 and 3
                        ' swap. FillLegendItems then gets 2, the zero-based row of the entry's new
                        ' slot 3.
                        SpecialFunctions.SwapVar(Chart.Legend.GroupOrder(n), Chart.Legend.GroupOrder(n + 1))
                        FillLegendItems(n)
                        _isDirty = True
                End Select

            Case SecondaryButton.Name
                ' PerformClick raises ClickButton's Click event, so its handlers run before this
                ' handler reaches its own RenderChart call.
                Call ClickButton.PerformClick()

            Case ButtonControl02.Name
                ' Each of the three settings buttons calls one loader with False and relies on the
                ' closing RenderChart to draw the result.
                LoadLayoutValues(False)

            Case PrimaryButton.Name
                ApplyDefaultSettings(False)

            Case ButtonControl01.Name
                ApplyAlternateSettings(False)

#End Region

        End Select

        ' This runs after every case, so each dialog's edits and each legend reorder are drawn as
        ' soon as the click is handled.
        If DontRecurse = True Then
            RenderChart(False)
        End If

    End Sub


#End Region


End Class
End Namespace
