' These handlers fill the form's editing controls from the pie chart model whenever an item is
' picked in one of its lists: legend labels, connecting lines, active lines, comments or extra
' symbols. Each turns the list's zero-based SelectedIndex into a one-based index into a
' `_pieChart` collection. The legend label, connecting line and active line handlers also write
' the item's checked state back as a 0/1 flag and enable the matching panel only for checked
' items. The comment and symbol handlers only read the model's Active flag, and only the comment
' handler starts a background render afterwards.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Nevron.Chart.WinForm.Controls
Imports Nevron.Chart.WinForm
Imports Nevron.Chart


Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits Form

    ''' <summary>
    ''' One list holds labels of three kinds. The one-based position j is passed to
    ''' ResolveLegendLabel together with Lab and i, which are read after the call to choose the
    ''' label group and the index within it.
    ''' </summary>
    Private Sub OnLabelSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Lab As Enums._CustomLabelType, i As Integer

        ' A negative SelectedIndex means no row is selected; returning here keeps GetItemChecked
        ' from being called with -1.
        If CheckedList18.SelectedIndex < 0 Then Return
        Dim Ck As Boolean = CheckedList18.GetItemChecked(CheckedList18.SelectedIndex)
        Dim j As Integer = CheckedList18.SelectedIndex + 1
        ResolveLegendLabel(j, Lab, i)
        ' The three branches differ only in the group they read: LegendLabelsOut,
        ' LegendLabelsValues or LegendLabelsPercents. A change to one branch has to be repeated in
        ' the other two. A Lab value outside these three cases loads nothing.
        Select Case Lab
            Case Enums._CustomLabelType.Label
                With _pieChart.LegendLabelsOut.GLab(i)

                    ' The model's Show flag is written before any control is loaded, as 0 or 1.
                    ' PanelSlot55 follows it, so the detail fields can be edited only while the
                    ' label is checked.
                    If Ck = False Then
                        _pieChart.LegendLabelsOut.GLab(i).Show = 0
                        PanelSlot55.Enabled = False
                    Else
                        _pieChart.LegendLabelsOut.GLab(i).Show = 1
                        PanelSlot55.Enabled = True
                    End If

                    ' The model stores these options as integers. Zero clears the check box and
                    ' any other value sets it.
                    If .CustomFont = 0 Then
                        CheckBox16.Checked = False
                    Else
                        CheckBox16.Checked = True
                    End If

                    'Custom Label
                    If .CustomLabel = 0 Then
                        CheckBox12.Checked = False
                    Else
                        CheckBox12.Checked = True
                    End If

                    'Custom Label Layout
                    If .CustomLayout = 0 Then
                        CheckBox143.Checked = False
                    Else
                        CheckBox143.Checked = True
                    End If


                    TextBox10.Text = .TxT.Text
                    ' Only element 0 of the ExtraRadius, Rotation, ShiftH and ShiftV arrays is
                    ' shown. Each value is converted to Decimal for the spin box.
                    SpinBox322.Value = CDec(.TxT.ExtraRadius(0))
                    SpinBox222.Value = CDec(.TxT.Rotation(0))
                    SpinBox26.Value = CDec(.TxT.ShiftH(0))
                    SpinBox30.Value = CDec(.TxT.ShiftV(0))
                    ' A CustomRotationType of 0 selects RadioButton54 and 1 selects RadioButton52.
                    ' Any other value leaves the radio buttons as the previously selected label
                    ' set them.
                    Select Case .TxT.CustomRotationType
                        Case 0
                            RadioButton54.Checked = True
                        Case 1
                            RadioButton52.Checked = True
                    End Select


                End With
            ' Same loading as the Label branch, but reading and writing the values group.
            Case Enums._CustomLabelType.Value
                With _pieChart.LegendLabelsValues.GLab(i)

                    If Ck = False Then
                        _pieChart.LegendLabelsValues.GLab(i).Show = 0
                        PanelSlot55.Enabled = False
                    Else
                        _pieChart.LegendLabelsValues.GLab(i).Show = 1
                        PanelSlot55.Enabled = True
                    End If

                    If .CustomFont = 0 Then
                        CheckBox16.Checked = False
                    Else
                        CheckBox16.Checked = True
                    End If

                    'Custom Label
                    If .CustomLabel = 0 Then
                        CheckBox12.Checked = False
                    Else
                        CheckBox12.Checked = True
                    End If

                    'Custom Label Layout
                    If .CustomLayout = 0 Then
                        CheckBox143.Checked = False
                    Else
                        CheckBox143.Checked = True
                    End If

                    TextBox10.Text = .TxT.Text
                    SpinBox322.Value = CDec(.TxT.ExtraRadius(0))
                    SpinBox222.Value = CDec(.TxT.Rotation(0))
                    SpinBox26.Value = CDec(.TxT.ShiftH(0))
                    SpinBox30.Value = CDec(.TxT.ShiftV(0))
                    Select Case .TxT.CustomRotationType
                        Case 0
                            RadioButton54.Checked = True
                        Case 1
                            RadioButton52.Checked = True
                    End Select

                End With
            ' Same loading as the Label branch, but reading and writing the percents group.
            Case Enums._CustomLabelType.Percent
                With _pieChart.LegendLabelsPercents.GLab(i)

                    If Ck = False Then
                        _pieChart.LegendLabelsPercents.GLab(i).Show = 0
                        PanelSlot55.Enabled = False
                    Else
                        _pieChart.LegendLabelsPercents.GLab(i).Show = 1
                        PanelSlot55.Enabled = True
                    End If

                    If .CustomFont = 0 Then
                        CheckBox16.Checked = False
                    Else
                        CheckBox16.Checked = True
                    End If

                    'Custom Label
                    If .CustomLabel = 0 Then
                        CheckBox12.Checked = False
                    Else
                        CheckBox12.Checked = True
                    End If

                    'Custom Label Layout
                    If .CustomLayout = 0 Then
                        CheckBox143.Checked = False
                    Else
                        CheckBox143.Checked = True
                    End If

                    TextBox10.Text = .TxT.Text
                    SpinBox322.Value = CDec(.TxT.ExtraRadius(0))
                    SpinBox222.Value = CDec(.TxT.Rotation(0))
                    SpinBox26.Value = CDec(.TxT.ShiftH(0))
                    SpinBox30.Value = CDec(.TxT.ShiftV(0))
                    Select Case .TxT.CustomRotationType
                        Case 0
                            RadioButton54.Checked = True
                        Case 1
                            RadioButton52.Checked = True
                    End Select
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The connecting-line list maps row n to GLine(n + 1). The checked state is written to Show,
    ''' and Panel78 is enabled to match.
    ''' </summary>
    Private Sub ConnectingLineItemCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckedList96.SelectedIndex < 0 Then Return
        Dim Ck As Boolean = CheckedList96.GetItemChecked(CheckedList96.SelectedIndex)
        Dim i As Integer = CheckedList96.SelectedIndex + 1

        With _pieChart.ConnectingLines.GLine(i)

            If Ck = False Then
                _pieChart.ConnectingLines.GLine(i).Show = 0
                Panel78.Enabled = False
            Else
                _pieChart.ConnectingLines.GLine(i).Show = 1
                Panel78.Enabled = True
            End If

            If .CustomFormat = 0 Then
                CheckBox92.Checked = False
            Else
                CheckBox92.Checked = True
            End If

            If .CustomStart = 0 Then
                CheckBox94.Checked = False
            Else
                CheckBox94.Checked = True
            End If
            If .CustomEnd = 0 Then
                CheckGLineCustomEnd.Checked = False
            Else
                CheckGLineCustomEnd.Checked = True
            End If

            ' StartReference and EndReference are used directly as drop-down indices, so they must
            ' lie within each drop-down's item range.
            DropDownGLineCustomStart.SelectedIndex = .StartReference
            DropDownGLineCustomEnd.SelectedIndex = .EndReference

            ' The line's format is drawn as a preview on the format button, so the button shows
            ' the selected line's style.
            Reporting.PlotRenderer3.DrawLinePreview(0, BtnGLineCustomConnectingLineFormat, .LineFormat)
            SpinBox86.Value = CDec(.ShiftStartX)
            SpinBox82.Value = CDec(.ShiftStartY)
            SpinCustomLineShiftEndX.Value = CDec(.ShiftEndX)
            SpinCustomLineShiftEndY.Value = CDec(.ShiftEndY)

        End With

    End Sub

    ''' <summary>
    ''' Here i stays zero-based and is offset at each access instead. For example, row 0 edits
    ''' Line(1), and its Active flag becomes 0 or 1 from the check box.
    ''' </summary>
    Private Sub ActiveLineItemCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = CheckedListBox16.SelectedIndex
        If i < 0 Then Return
        Dim Ck As Boolean = CheckedListBox16.GetItemChecked(i)
        With _pieChart.Line(i + 1)

            If Ck = False Then
                _pieChart.Line(i + 1).Active = 0
                PanelEighth.Enabled = False
            Else
                _pieChart.Line(i + 1).Active = 1
                PanelEighth.Enabled = True
            End If

            TextBoxFourth.Text = .X12
            TextBoxSecond.Text = .X22
            TextBoxThird.Text = .Y12
            TextBoxFirst.Text = .Y22

            ' The line preview is drawn on SplitButtonMain using the selected line's own Line
            ' format.
            Reporting.PlotRenderer3.DrawLinePreview(0, SplitButtonMain, .Line)

        End With
    End Sub

    ''' <summary>
    ''' The comment's Active flag is never changed here. It only decides whether PanelTwo is
    ''' enabled.
    ''' </summary>
    Private Sub CommentSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckedListBox20.SelectedIndex > -1 Then
            Dim j As Integer = CheckedListBox20.SelectedIndex + 1
            With _pieChart.Labs.Comments(j)

                'is this item turned on ?
                If .Active = 0 Then
                    PanelTwo.Enabled = False
                Else
                    PanelTwo.Enabled = True
                End If
                TextBoxOne.Text = .Text
                ' Location, rotation and shift are all indexed by the comment's LayType. The
                ' fields therefore show the values stored for its current layout type; for
                ' example, with LayType 2 they show LocationV(2), Rotation(2) and so on.
                TextBoxThree.Text = .LocationV(.LayType)
                TextBoxTwo.Text = .LocationH(.LayType)
                SpinBoxOne.Value = CDec(.Rotation(.LayType))
                SpinBoxTwo.Value = CDec(.ShiftV(.LayType))
                SpinBoxThree.Value = CDec(.ShiftH(.LayType))

                ' The render starts only after every field has been loaded from the selected
                ' comment.
                StartBackgroundRender()
            End With
        End If
    End Sub

    Private Sub SymbolSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With nothing selected SelectedIndex is -1, so nothing is loaded.
        If CheckedListBox18.SelectedIndex < 0 Then Return
        Dim i As Integer = CheckedListBox18.SelectedIndex + 1
        ' Ref(i) supplies the location, and Group(i) below supplies the drawn symbol, so both use
        ' the same one-based index.
        With _pieChart.ExtraSymbols.Ref(i)
            ' As with comments, Active is only read to enable PanelThree and is not changed here.
            If .Active = 0 Then
                PanelThree.Enabled = False
            Else
                PanelThree.Enabled = True
            End If
            TextBoxFive.Text = .LocationX
            TextBoxFour.Text = .LocationY
            ' The symbol of the selected entry's group is drawn into SplitButtonSecond's image, so
            ' the button previews the selected symbol.
            Reporting.PlotFormFactory.DrawSymbolImage(3, _pieChart.ExtraSymbols.Group(i), SplitButtonSecond.Image)
        End With
    End Sub
End Class
End Namespace
