' Applies edits made in the form's checked lists and text boxes to the _scatterPlot model, then
' calls StartRenderWorker to redraw. The model covers legend labels, lines, extra reference
' symbols and comment layers. Both handlers choose their branch by comparing the sender's Name
' with each known control's Name. List rows are zero-based while model collections start at 1, so
' each row index is shifted by one, sometimes through the lookup arrays _groupIndexes,
' _vLabIndexes, _sLabIndexes or Legend.GroupOrder. Text box edits act on whichever item is
' selected in the related checked list, so the list selection decides which model item changes.
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

#Region " Declarations "
#End Region

#Region " Check List Edits "
    ''' <summary>
    ''' Runs on ItemCheck, which WinForms raises before the box's checked state changes, so
    ''' e.NewValue rather than the list holds the new state. A checked or indeterminate value sets
    ''' the item's Show or Active flag to 1, and unchecked sets it to 0. The item's edit panel is
    ''' enabled or disabled to match.
    ''' </summary>
    Private Sub OnItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim TLabel As Integer
        Dim VLabel As Integer
        Dim SLabel As Integer
        Dim LType As Integer
        Dim Layer As Integer
        Dim wString As String
        Dim chk As CheckedListBox

        chk = sender

        wString = chk.Name


        ' Controls are matched by Name, so two lists with the same name would both land in the
        ' first matching branch.
        Select Case wString
            Case CheckedList4.Name
                With _scatterPlot.Legend
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            ' Group labels are reached through GroupOrder, so row 0 edits
                            ' GroupLabels(GroupOrder(1)) and not GroupLabels(1).
                            .GroupLabels(.GroupOrder(e.Index + 1)).Show = 0
                            GetPanel17().Enabled = False
                        Case Else
                            .GroupLabels(.GroupOrder(e.Index + 1)).Show = 1
                            GetPanel17().Enabled = True
                    End Select
                End With
                StartRenderWorker()

            Case CheckedList1.Name
                ' _groupIndexes maps the list row to a text label number; for example, e.Index 2
                ' reads _groupIndexes(3). A result outside 1 to NumTLab leaves without changing
                ' anything and without re-rendering.
                TLabel = _groupIndexes(e.Index + 1)
                If TLabel > _scatterPlot.Legend.NumTLab Then Exit Sub
                If TLabel < 1 Then Exit Sub
                With _scatterPlot.Legend
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .TextLabels(TLabel).Show = 0
                            GetPanel16().Enabled = False
                            Panel7.Enabled = False
                        Case Else
                            .TextLabels(TLabel).Show = 1
                            ' Label 2 always re-enables its edit panels, while any other label
                            ' does so only when CombineGroups is 0. For example, with
                            ' CombineGroups = 1, checking label 3 shows it but leaves both panels
                            ' disabled.
                            If TLabel = 2 Then
                                GetPanel16().Enabled = True
                                Panel7.Enabled = True
                            Else
                                GetPanel16().Enabled = _scatterPlot.CombineGroups = 0
                                Panel7.Enabled = _scatterPlot.CombineGroups = 0
                            End If
                    End Select
                End With
                StartRenderWorker()

            Case CheckedList3.Name
                VLabel = _vLabIndexes(e.Index + 1)
                ' Value labels use the same range guard as text labels, here bounded by NumVLab.
                If VLabel > _scatterPlot.Legend.NumVLab Then Exit Sub
                If VLabel < 1 Then Exit Sub
                With _scatterPlot.Legend
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .ValueLabels2(VLabel).Show = 0
                            GetPanelNcSlot3().Enabled = False
                        Case Else
                            .ValueLabels2(VLabel).Show = 1
                            GetPanelNcSlot3().Enabled = True
                    End Select
                End With
                StartRenderWorker()

            Case CheckedList2.Name
                SLabel = _sLabIndexes(e.Index + 1)
                ' The same 1 to NumSLab guard, written as one condition; an out-of-range row skips
                ' both the change and the re-render.
                If SLabel <= _scatterPlot.Legend.NumSLab And SLabel > 0 Then
                    With _scatterPlot.Legend
                        Select Case e.NewValue
                            Case CheckState.Unchecked
                                .SymbolLabels(SLabel).Show = 0
                                GetPanelNcSlot11().Enabled = False
                            Case Else
                                .SymbolLabels(SLabel).Show = 1
                                GetPanelNcSlot11().Enabled = True
                        End Select
                    End With
                    StartRenderWorker()
                End If

            Case CheckedList5.Name
                LType = e.Index + 1
                ' Line numbers follow list order from 1, so row 0 toggles Line(1).
                With _scatterPlot.Line(LType)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            Panel3().Enabled = False
                        Case Else
                            .Active = 1
                            Panel3().Enabled = True
                    End Select
                End With
                ' The legend label list is rebuilt after a line is switched on or off, with
                ' NumLines - 1 as its argument.
                PopulateLegendLabelList(_scatterPlot.NumLines - 1)
                StartRenderWorker()

            Case CheckedList6.Name
                LType = e.Index + 1
                With _scatterPlot.ExtraSymbols.Ref(LType)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            Panel6().Enabled = False
                        Case Else
                            .Active = 1
                            Panel6().Enabled = True
                    End Select
                End With
                ' Switching a reference symbol on or off changes the legend, so the legend symbols
                ' are refreshed before the redraw.
                UpdateLegendSymbols()
                StartRenderWorker()

            Case CheckedList7.Name
                Layer = e.Index + 1
                ' Comment layers are numbered by list row plus one.
                With _scatterPlot.Labs.Comments(Layer)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            Panel5().Enabled = False
                        Case Else
                            .Active = 1
                            Panel5().Enabled = True
                    End Select
                End With
                StartRenderWorker()

        End Select
    End Sub
#End Region

#Region " Text Box Edits "
    ''' <summary>
    ''' Returns early while the form is still loading and when the box's Modified flag is false.
    ''' Clearing the flag means the same edit is not applied again until the user types once more.
    ''' </summary>
    Private Sub OnTextBoxModified(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isLoaded Then Exit Sub
        If Not CType(sender, TextBox).Modified Then Exit Sub
        Dim oTxt As TextBox
        oTxt = CType(sender, TextBox)
        oTxt.Modified = False


        Dim nn As Integer
        Dim n As Integer
        Dim m As Integer
        Dim l As Integer
        Dim k As Integer
        Select Case CType(sender, TextBox).Name
            Case TextBox4().Name
                ' The four line coordinates go to the line selected in CheckedList5.
                _scatterPlot.Line(CheckedList5.SelectedIndex + 1).X1 = TextBox4().Text
            Case TextBox2().Name
                _scatterPlot.Line(CheckedList5.SelectedIndex + 1).X2 = TextBox2().Text
            Case TextBox3().Name
                _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Y1 = TextBox3().Text
            Case TextBox1().Name
                _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Y2 = TextBox1().Text
            Case TextBox5().Name
                _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).Text = TextBox5().Text
                ' Also replaces the list item's caption so CheckedList7 shows the new comment
                ' text.
                CheckedList7.Items(CheckedList7.SelectedIndex) = TextBox5().Text
            Case TextBox7().Name
                ' LocationV and LocationH are indexed by the comment's own LayType, so only the
                ' position for its current layout type is written.
                _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LocationV(_scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LayType) = TextBox7().Text
            Case TextBox6().Name
                _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LocationH(_scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LayType) = TextBox6().Text
            Case TextBox9().Name
                nn = CheckedList6.SelectedIndex + 1
                _scatterPlot.ExtraSymbols.Ref(nn).LocationX = TextBox9().Text
            Case TextBox8().Name
                n = CheckedList6.SelectedIndex + 1
                _scatterPlot.ExtraSymbols.Ref(n).LocationY = TextBox8().Text
            Case TextBox10().Name
                ' Uses GroupOrder in the same way as OnItemCheck, so a list row maps to the same
                ' group label in both handlers.
                m = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(m).TxT.Text = TextBox10().Text
            Case TextBoxControl102.Name
                ' Text, value and symbol labels go through the same lookup arrays used when they
                ' are checked.
                _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).CombiningText = TextBoxControl102.Text
            Case TextBoxNcSlot1.Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).TxT.Text = TextBoxNcSlot1.Text
            Case TextBoxNcSlot2.Name
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).TxT.Text = TextBoxNcSlot2.Text
            Case TextBox1.Name
                l = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(l).Title.Text = TextBox1.Text
            Case TextBox2.Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).Title.Text = TextBox2.Text
            Case TextBox3.Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).Title.Text = TextBox3.Text
            Case TextBox01.Name
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).Title.Text = TextBox01.Text
            ' Any other sender writes no text and instead rebuilds the group list for the selected
            ' group.
            Case Else
                k = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                PopulateGroupList(k)
        End Select
        ' Each branch that reaches this point ends with one re-render.
        StartRenderWorker()
    End Sub

#End Region


End Class
End Namespace
