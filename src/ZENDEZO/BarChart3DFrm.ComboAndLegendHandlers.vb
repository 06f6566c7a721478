' Handlers here copy user edits from the form's combo boxes, legend checklist and legend text
' boxes into the Chart object, then redraw it with RenderChart(False). The combo and text-box
' handlers act only while _eventsWired is set, and the checklist handler returns early while
' _offsetZ is 1, so code can change these controls without pushing values into the chart. Legend
' handlers turn a 0-based list position into a group-label index through Chart.Legend.GroupOrder,
' which is read from 1.
Option Strict Off
Option Explicit On

Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
	Inherits System.Windows.Forms.Form
	
	
	' -----------------------------------------------------------------------------
	
    Private Sub OnComboBoxChanged(ByVal S As Object, ByVal EventArgs_Renamed As System.EventArgs)
        ' While _eventsWired is false the whole change is ignored, including the redraw.
        If _eventsWired Then

            ' Find out which combobox
            Dim Sname As String
            ' The sender's Name picks the branch, so each control needs a distinct Name for the
            ' matching to work.
            Sname = CType(S, System.Windows.Forms.ComboBox).Name

            If Sname = GetComboBox02().Name Then 'X Axis Label
                Chart.Axis(0).Label.Text = GetComboBox02().Text

            ElseIf Sname = GetComboBox01().Name Then 'Y Axis Label
                Chart.Axis(1).Label.Text = GetComboBox01().Text

            ElseIf Sname = GetComboBox09().Name Then 'Z Axis Label
                Chart.Axis(3).Label.Text = GetComboBox09().Text


            ElseIf Sname = GetComboBox08().Name Then 'Bottom Axis Label
                Chart.Axis(2).Label.Text = GetComboBox08().Text


            ElseIf Sname = GetComboBox13().Name Then 'Top Axis Label
                Chart.Axis(4).Label.Text = GetComboBox13().Text

            ElseIf Sname = ChartStyleComboBox.Name Then 'Title
                Chart.Labs.Title1(3).Text = ChartStyleComboBox.Text

            ElseIf Sname = GetComboBoxNC6().Name Then 'Subtitle
                Chart.Labs.Title2(3).Text = GetComboBoxNC6().Text

            ElseIf Sname = GetComboBoxNC5().Name Then 'Footnote
                Chart.Labs.Title1(2).Text = GetComboBoxNC5().Text

            ElseIf Sname = GetComboBoxNC4().Name Then 'Footnote 2
                Chart.Labs.Title2(2).Text = GetComboBoxNC4().Text

            ElseIf Sname = GetComboBox3().Name Then 'Legend Title
                Chart.Legend.Label.Text = GetComboBox3().Text

            ElseIf Sname = GetComboBox4().Name Then 'Legend Subtitle
                Chart.Legend.Label2.Text = GetComboBox4().Text

            ElseIf Sname = GetComboBox06().Name Then 'Max
                ' The combo text is assigned directly, relying on Option Strict Off for any
                ' conversion, and axes 0 and 1 then share the same hold value.
                Chart.Axis(0).Ref.MaxHold = GetComboBox06().Text
                Chart.Axis(1).Ref.MaxHold = Chart.Axis(0).Ref.MaxHold

            ElseIf Sname = GetComboBox07().Name Then 'Min
                Chart.Axis(0).Ref.MinHold = GetComboBox07().Text
                Chart.Axis(1).Ref.MinHold = Chart.Axis(0).Ref.MinHold


            ElseIf Sname = GetComboBox132().Name OrElse Sname = GetComboBox12().Name Then
                ' Each crossing setting is built from a pair of combos, and a change to either one
                ' rebuilds the whole value: "A" and "B" give "A:B".
                Chart.Axis(2).CrossesAxis = GetComboBox132().Text + ":" + GetComboBox12().Text

            ElseIf Sname = GetComboBox11().Name OrElse Sname = GetComboBox10().Name Then
                Chart.Axis(3).CrossesAxis = GetComboBox11().Text + ":" + GetComboBox10().Text

            ElseIf Sname = GetFontComboBox().Name OrElse Sname = GetChartTypeComboBox().Name Then
                Chart.Axis(0).CrossesAxis = GetFontComboBox().Text + ":" + GetChartTypeComboBox().Text

            ElseIf Sname = GetLayoutComboBox().Name OrElse Sname = GetColorSchemeComboBox().Name Then
                Chart.Axis(1).CrossesAxis = GetLayoutComboBox().Text + ":" + GetColorSchemeComboBox().Text

            ElseIf Sname = GetSlot54().Name OrElse Sname = GetSlot51().Name Then
                Chart.Axis(4).CrossesAxis = GetSlot54().Text + ":" + GetSlot51().Text

            ElseIf Sname = ComboBoxSecond.Name Then 'Y min
                ' Setting _groupsChanged to 1 marks that the Y range was edited before the new
                ' text is handed to the parser.
                _groupsChanged = 1
                NumberParser.ParseNumberOrZero(ComboBoxSecond.Text, Chart.Ex.YMin)


            ElseIf Sname = ComboBoxThird.Name Then 'Y max
                _groupsChanged = 1
                NumberParser.ParseNumberOrZero(ComboBoxThird.Text, Chart.Ex.YMax)

            ElseIf Sname = ComboBoxFirst.Name Then 'Reference Values
                ' Surrounding spaces are trimmed before the text is stored as the reference
                ' values.
                Chart.ReferenceValueFrame.Txt = Trim(ComboBoxFirst.Text)
            End If
            ' Every branch, and a sender that matches none, ends in this redraw.
            RenderChart(False)
        End If
    End Sub
    Private Sub OnLegendItemCheck(ByVal S As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        'Static var enables these routines to be used internally
        'without Setting the Bairdef.Legend.GLab(i).Show statements to 0 or 1
        If _offsetZ = 1 Then Exit Sub

        Dim Sname As String
        Sname = CType(S, System.Windows.Forms.CheckedListBox).Name
        Dim i As Integer

        If Sname = GetListBoxGroupLegend().Name Then 'IF User checks a Legend Group item

            With Chart.Legend
                ' e.Index counts from 0 while GroupOrder counts from 1, so the first list item
                ' reads GroupOrder(1).
                i = .GroupOrder(e.Index + 1)
                'Check the item
                If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    .GroupLabels(i).Show = 0
                    ' The panel's Enabled state follows whether the chosen group label is shown.
                    GetPanelNC92().Enabled = False
                Else
                    .GroupLabels(i).Show = 1
                    GetPanelNC92().Enabled = True
                End If
            End With
            RenderChart(False)
        End If
    End Sub
    Private Sub OnLegendTextModified(ByVal S As Object, ByVal EventArgs_Renamed As System.EventArgs)


        Dim Sname As String
        Sname = CType(S, System.Windows.Forms.TextBox).Name


        If _eventsWired Then
            If CType(S, System.Windows.Forms.TextBox).Modified Then

                With CType(S, System.Windows.Forms.TextBox)
                    ' Clearing Modified means a later event without a new edit skips this block.
                    .Modified = False
                    If Sname = GetTextBoxGLabelText().Name Then 'KEY
                        Dim i As Integer
                        ' The label index comes from the group currently selected in the legend
                        ' list, not from the text box.
                        i = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
                        Chart.Legend.GroupLabels(i).TxT.Text = GetTextBoxGLabelText().Text
                    Else
                        Dim i As Integer
                        i = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
                        ' Text boxes other than the key box do not write text here; they call
                        ' FillLegendItems for the selected group instead.
                        Call FillLegendItems(i)
                    End If
                    RenderChart(False)
                End With
            End If
        End If


    End Sub

End Class
End Namespace
