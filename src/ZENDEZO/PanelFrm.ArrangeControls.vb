' Arranges the controls of a compact panel form by rows. For each tab flagged as changed,
' ArrangeControls collects the field objects on that tab and sorts them by top, then by left. It
' asks the PanelLoader layout state for each field's row top through GetButtonSpacing, then hands
' that top to PositionControl. PositionControl turns a button type into the concrete controls
' sharing that index and sets their Top. One layout state value serves every spacing call on a
' tab, and its IsWide flag is set from whether the next field shares the row, so each call sees
' the flag left by the previous field. ClearTextSelections separately clears highlighted text in
' visible text and combo boxes.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Changes only vertical positions. Every tab the loop reaches has its IsChecked flag cleared
    ''' at the end, even if the tab was hidden or not laid out.
    ''' </summary>
    Friend Sub ArrangeControls()

        ' Layouts that are not compact are left entirely untouched, including their IsChecked
        ' flags.
        If Not Layout2.IsCompact Then Exit Sub


        Const firstTab As Integer = 1

        Dim order() As Integer
        Dim state As PanelLoader.LayoutState
        Dim lefts() As Double
        Dim count As Integer
        Dim tabUpdated As Boolean
        Dim tops() As Double
        Dim rowStarted As Boolean
        Dim tab As Integer
        Dim btnType As Enums._ButtonType
        Dim kind As PanelLoader.FieldKind
        Dim newTop, fieldIdx, objIdx, pos, nextIdx, nextPos As Integer

        ' Tabs are numbered from 1, and the loop stops early if NumTabs runs past the bounds of
        ' the Steps array.
        For tab = firstTab To NumTabs
            If tab > Layout2.Steps.GetUpperBound(0) Then Exit For
            If Layout2.Steps(tab).IsVisible Then
                If Layout2.Steps(tab).IsChecked Then
                    tabUpdated = True

                    ' Seeds the layout state with this tab's span, extent and Column3 values
                    ' before any spacing is requested.
                    state.Push(Layout2.Steps(tab).Span,
                        Layout2.Steps(tab).Extent,
                        Layout2.Steps(tab).Column3)


                    '================================
                    'Sort objects on panel by screen location
                    '================================
                    ReDim tops(NumFields), lefts(NumFields)
                    ' Counts the fields on this tab that take part in the layout; the sorted order
                    ' is trimmed to this many entries.
                    count = 0
                    rowStarted = True

                    ' Page is zero-based, so Page 0 belongs to tab 1. A SolveForList field sets
                    ' RunningOffset from its own spacing; if several are on the tab, the last in
                    ' index order wins. Fields not below that offset are excluded next.
                    For fieldIdx = 1 To NumFields
                        With PanelObjects(fieldIdx)
                            If .Page + 1 = tab AndAlso .Type = Enums._ButtonType.SolveForList_100 Then
                                state.RunningOffset = state.GetButtonSpacing(Enums._ButtonType.SolveForList_100,
                                    0, 0, .Height, True)
                            End If
                        End With
                    Next fieldIdx

                    For objIdx = 1 To NumFields
                        With PanelObjects(objIdx)
                            ' Fields that are not laid out get distinct keys of 100000 plus their
                            ' index, so they sort after real positions while those stay below
                            ' 100000. For example, field 7 on another tab gets 100007 for both
                            ' keys.
                            tops(objIdx) = 100000 + objIdx
                            lefts(objIdx) = 100000 + objIdx
                            If .Page + 1 = tab Then
                                ' Only fields whose Top is strictly greater than RunningOffset are
                                ' counted and given real sort keys.
                                If .Top > state.RunningOffset Then
                                    count = count + 1
                                    tops(objIdx) = .Top
                                    ' The left key includes LeftEdge2 when it is non-zero, so a
                                    ' field with LeftEdge 10 and LeftEdge2 120 sorts at 130.
                                    If .LeftEdge2 = 0 Then
                                        lefts(objIdx) = .LeftEdge
                                    Else
                                        lefts(objIdx) = .LeftEdge + .LeftEdge2
                                    End If
                                End If
                            End If
                        End With
                    Next objIdx

                    ' Fills order with field indices ranked by top, with ties broken by left. The
                    ' loop below reads order from 1 to count.
                    ArraySorter.RankByTwoDoubleKeys(NumFields, tops, lefts, order)


                    ' Keeps only the first count ranked entries, dropping the default-keyed fields
                    ' at the tail.
                    ReDim Preserve order(count)

                    For pos = 1 To count
                        With PanelObjects(order(pos))
                            ' A field whose Enabled is -1 gets neither a spacing call nor a move.
                            If PanelObjects(order(pos)).Enabled = -1 Then
                                Continue For
                            End If

                            btnType = .Type

                            ' A heading whose caption contains the string-table text is spaced as
                            ' a sub-heading. PositionControl still receives the field's original
                            ' Type.
                            If btnType = Enums._ButtonType.HeadingPanel_36 Then
                                If InStr(.LblCaption, StringTable.ReadString(290729)) Then
                                    btnType = Enums._ButtonType.SubHeadingPanel_26
                                End If
                            End If

                            ' A vertical spacer forces IsWide on and passes its Tag as the spacing
                            ' amount instead of a height. CInt throws if the Tag cannot convert.
                            If btnType = Enums._ButtonType.VertSpacer_28 Then
                                state.IsWide = True
                                newTop = state.GetButtonSpacing(btnType, 0, CInt(.Tag), 0, False)
                            Else
                                newTop = state.GetButtonSpacing(btnType, 0, 0, .Height, True)
                            End If

                            ' A SolveForList field still consumes spacing above but is not moved.
                            ' AutoScrollPosition.Y is zero or negative when the panel is scrolled,
                            ' so a logical top of 300 with 120 scrolled becomes 180 on screen.
                            If PanelObjects(order(pos)).Type <> Enums._ButtonType.SolveForList_100 Then
                                newTop = newTop + LayoutPanel1(tab).AutoScrollPosition.Y
                                PositionControl(PanelObjects(order(pos)).Type, order(pos), newTop,
                                PanelObjects(order(pos)).LblCaption)
                            End If


                            ' Sets IsWide for the next spacing call by comparing this field with
                            ' the next enabled field in the sorted order.
                            If pos < count Then
                                kind = state.StateFromButtonType(btnType)
                                For nextPos = pos + 1 To count
                                    If PanelObjects(order(nextPos)).Enabled = -1 Then Continue For
                                    nextIdx = order(nextPos) : Exit For
                                Next nextPos
                                ' Two fields share a row when their tops differ by less than 5.
                                ' Tops 120 and 123 match; 120 and 126 do not, because 120 > 121
                                ' fails.
                                If tops(order(pos)) < tops(nextIdx) + 5 And
                        tops(order(pos)) > tops(nextIdx) - 5 Then
                                    ' On a shared row, a numeric or spacer neighbour leaves IsWide
                                    ' unchanged, while any other neighbour clears it. Continue For
                                    ' resumes the pos loop, which skips the assignment below.
                                    Select Case state.StateFromButtonType(PanelObjects(nextIdx).Type)
                                        Case PanelLoader.FieldKind.Numeric, PanelLoader.FieldKind.VertSpacer
                                            Continue For
                                        Case Else
                                            state.IsWide = False
                                            Continue For
                                    End Select
                                End If
                                ' Reached only when the next field starts a different row.
                                state.IsWide = True
                            End If
                        End With

                    Next pos
                End If
            End If
            'Reset update page value
            Layout2.Steps(tab).IsChecked = False
        Next
    End Sub


    ''' <summary>
    ''' Sets only the Top of the controls stored at index, using offsets chosen by button type. Left
    ''' and size are never changed.
    ''' </summary>
    Private Sub PositionControl(buttonType As Enums._ButtonType, index As Integer, rowTop As Integer, caption As String)
        Dim labelTop, fieldTop, buttonTop, offset As Integer


        'Set offset
        Const inset As Integer = 3
        ' With rowTop 50, the row becomes 60: label 60, field 57 and button 56, before any
        ' scaling.
        offset = 10
        rowTop = rowTop + offset

        _isPositioning = True


        labelTop = rowTop
        fieldTop = rowTop - inset
        buttonTop = rowTop - inset - 1


        ' Scaling runs after the offsets are applied, so the offsets are scaled along with the row
        ' top.
        If UseDpiScaling Then
            labelTop = ImageFactory.[Get](labelTop)
            fieldTop = ImageFactory.[Get](fieldTop)
            buttonTop = ImageFactory.[Get](buttonTop)
        End If


        Select Case buttonType
            Case Enums._ButtonType.TextBoxVarsMultiLine_0, Enums._ButtonType.TextBoxVarsMultiLine_30,
             Enums._ButtonType.TextBoxSingleVar_5, Enums._ButtonType.TextBoxSingleVar_31,
             Enums._ButtonType.TextBoxSingleVar_13, Enums._ButtonType.TextBoxVarsMultiLineOutput_99,
             Enums._ButtonType.TextBoxSingleVarOutput_49
                Textbox1(index).Top = fieldTop
                Button1(index).Top = buttonTop
                If buttonType = Enums._ButtonType.TextBoxSingleVar_13 Then Button2(index).Top = labelTop
            Case Enums._ButtonType.CheckedListBox_102
                Dim listTop As Integer
                listTop = rowTop - 3
                If UseDpiScaling Then listTop = ImageFactory.[Get](listTop)
                CheckedListbox1(index).Top = listTop
                ' Button1 and Button2 stack at the list's top edge, and Button3 and Button4 at its
                ' bottom edge. Ignoring scaling, with list bottom 200 and buttons 20 high, Button3
                ' sits at 159 and Button4 at 181. These small gaps go through ImageFactory.Get
                ' even without UseDpiScaling.
                Button1(index).Top = CheckedListbox1(index).Top - ImageFactory.[Get](1)
                Button2(index).Top = Button1(index).Bottom + ImageFactory.[Get](2)
                Button3(index).Top = CheckedListbox1(index).Bottom - 2 * Button3(index).Height - ImageFactory.[Get](1)
                Button4(index).Top = Button3(index).Bottom + ImageFactory.[Get](2)

            Case Enums._ButtonType.TextBox_3, Enums._ButtonType.Spin_7, Enums._ButtonType.TextBoxScroll_33
                Textbox1(index).Top = fieldTop


            Case Enums._ButtonType.DateTimeBox_98
                DateTime1(index).Top = fieldTop


            Case Enums._ButtonType.Spreadsheet_101
                SpreadsheetPanel(index).Top = fieldTop

                ' Places the spreadsheet's button 3 scaled units below the panel's bottom edge.
                Button1(index).Top = SpreadsheetPanel(index).Bottom + ImageFactory.[Get](3)


            Case Enums._ButtonType.TextBox_15
                Textbox1(index).Top = labelTop
                Button2(index).Top = labelTop

            Case Enums._ButtonType.List_1, Enums._ButtonType.List_40, Enums._ButtonType.List_42,
       Enums._ButtonType.SolveForList_100
                Combobox1(index).Top = fieldTop

            Case Enums._ButtonType.Combo_4, Enums._ButtonType.Combo_41, Enums._ButtonType.Combo_45
                Dim txt As String

                ' The text is stashed and cleared before the move, then restored, so the combo
                ' ends with the same text it had.
                txt = Combobox1(index).Text
                Combobox1(index).Text = ""
                Combobox1(index).Top = fieldTop
                Combobox1(index).Text = txt

            Case Enums._ButtonType.ComboVarSel_43, Enums._ButtonType.ComboVarSel_44
                Dim txt As String

                txt = Combobox1(index).Text
                Combobox1(index).Text = ""
                Combobox1(index).Top = fieldTop
                Combobox1(index).Text = txt

                Button1(index).Top = buttonTop

            Case Enums._ButtonType.CheckBox_2, Enums._ButtonType.CheckBoxButton_29
                Checkbox1(index).Top = labelTop

            Case Enums._ButtonType.Label_6, Enums._ButtonType.LabelTitle_27
                Label1(index).Top = labelTop


            Case Enums._ButtonType.OldTextBoxPlotStyles_8, Enums._ButtonType.OldTextBoxPlotStyles_9,
            Enums._ButtonType.OldTextBoxPlotStyles_10, Enums._ButtonType.OldTextBoxPlotStyles_11,
            Enums._ButtonType.OldTextBoxPlotStyles_12

                Textbox1(index).Top = labelTop
                Button1(index).Top = labelTop

            Case Enums._ButtonType.CheckBoxPicButton_14, Enums._ButtonType.CheckBoxPicButton_21
                Dim adjTop As Integer
                ' The picture and its button sit 20 units below the row, under the checkbox that
                ' stays on the label line.
                adjTop = rowTop + 20
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                Checkbox1(index).Top = labelTop
                Picturebox1(index).Top = adjTop
                Button1(index).Top = adjTop


            Case Enums._ButtonType.PicBoxSymbols_16, Enums._ButtonType.PicBoxAxis_18,
             Enums._ButtonType.PicBoxTickGrid_19, Enums._ButtonType.PicBoxSingleColor_20,
                    Enums._ButtonType.PicBoxLines_23, Enums._ButtonType.PicBoxButton_Blend_39
                Dim adjTop As Integer
                adjTop = rowTop + 20
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                Picturebox1(index).Top = adjTop
                Button1(index).Top = adjTop


            Case Enums._ButtonType.ButtonTickRef_17
                Button2(index).Top = labelTop

            ' This type and OldShape_37 move nothing here; only the shared label below is
            ' repositioned.
            Case Enums._ButtonType.OldButtonSaveStyle_22
            Case Enums._ButtonType.ButtonScatterPlot_46, Enums._ButtonType.ButtonHistogram_47,
                        Enums._ButtonType.ButtonSpreadSheet_48, Enums._ButtonType.ButtonTools_24,
           Enums._ButtonType.ButtonScatterPlot3D_52, Enums._ButtonType.ButtonSurfacePlot3D_53,
                        Enums._ButtonType.ButtonScatterPlotError_54, Enums._ButtonType.Button3DBarChart1_56,
           Enums._ButtonType.Button3DBarChart2_57, Enums._ButtonType.ButtonScatterPlotGS_50,
           Enums._ButtonType.ButtonDemingRegPlot_58, Enums._ButtonType.ButtonBlandAltman_59,
           Enums._ButtonType.ButtonProbPlot_60, Enums._ButtonType.ButtonBoxPlot1_61,
           Enums._ButtonType.ButtonBoxPlot2_62, Enums._ButtonType.ButtonDensityPlot1_63,
           Enums._ButtonType.ButtonDensityPlot2_64, Enums._ButtonType.ButtonDotPlot1_65,
           Enums._ButtonType.ButtonDotPlot2_66, Enums._ButtonType.ButtonErrorBarPlot1_67,
           Enums._ButtonType.ButtonErrorBarPlot2_68, Enums._ButtonType.ButtonPercentilePlot1_69,
           Enums._ButtonType.ButtonPercentilePlot2_70, Enums._ButtonType.ButtonBarChart1_71,
           Enums._ButtonType.ButtonBarChart2_72, Enums._ButtonType.ButtonParetoChart_73,
           Enums._ButtonType.ButtonGrpSeq_74, Enums._ButtonType.ButtonDblDendro_75,
           Enums._ButtonType.ButtonPieChart_77, Enums._ButtonType.ButtonContourPlot_78,
           Enums._ButtonType.ButtonLinePlot_79, Enums._ButtonType.ButtonRosePlot_80,
           Enums._ButtonType.ButtonHistogram1_81, Enums._ButtonType.ButtonHistogram2_82,
           Enums._ButtonType.ButtonDendrogram_83, Enums._ButtonType.ButtonForestPlot_84,
           Enums._ButtonType.ButtonQCPlot_85, Enums._ButtonType.ButtonMosaicPlot_86,
           Enums._ButtonType.ButtonCFPlot_94, Enums._ButtonType.ButtonComboPlot1_95,
           Enums._ButtonType.ButtonComboPlot2_96,
           Enums._ButtonType.ButtonErrorBarMeansPlot1_103,
           Enums._ButtonType.ButtonErrorBarMeansPlot2_104, Enums._ButtonType.ButtonErrorBarDiffsPlot1_105,
           Enums._ButtonType.ButtonErrorBarDiffsPlot2_106, Enums._ButtonType.ButtonErrorBarDiffsPlot2G1_107,
           Enums._ButtonType.ButtonViolinPlot1_108, Enums._ButtonType.ButtonViolinPlot2_109
                Button1(index).Top = labelTop

            Case Enums._ButtonType.ButtonAction_97
                Dim adjTop As Integer
                adjTop = rowTop - 4
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                Button1(index).Top = adjTop

            Case Enums._ButtonType.RadioButton_25
                Dim adjTop As Integer
                adjTop = rowTop - 2
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                RadioButton1(index).Top = adjTop

            Case Enums._ButtonType.TextBoxDataBaseName_32
                Dim adjTop As Integer
                adjTop = rowTop - 1
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                Textbox1(index).Top = labelTop
                Button1(index).Top = adjTop

            Case Enums._ButtonType.PicBoxSingleColorNoButton_34, Enums._ButtonType.PicBoxLines_35
                Dim adjTop As Integer
                adjTop = rowTop + 20
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                Picturebox1(index).Top = adjTop

            Case Enums._ButtonType.HeadingPanel_36
                ' The caption test picks between the two heading controls. A matching caption is
                ' raised 8 units, and any other caption sits on the label line.
                If InStr(caption, StringTable.ReadString(290736)) Then
                    Dim adjTop As Integer
                    adjTop = rowTop - 8
                    If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                    HeadingPanel1(index).Top = adjTop
                Else
                    HeadingPanel2(index).Top = labelTop
                End If

            Case Enums._ButtonType.Line_51
                Dim adjTop As Integer
                adjTop = rowTop - 8
                If UseDpiScaling Then adjTop = ImageFactory.[Get](adjTop)
                HeadingPanel1(index).Top = adjTop

            Case Enums._ButtonType.OldShape_37


            Case Enums._ButtonType.CheckBoxPicBoxButton_38
                Dim adjTop, lowTop As Integer
                ' Three stacked rows: checkbox on the label line, picture 18 units below the row,
                ' and button 52 units below it.
                adjTop = rowTop + 18
                lowTop = rowTop + 52
                If UseDpiScaling Then
                    adjTop = ImageFactory.[Get](adjTop)
                    lowTop = ImageFactory.[Get](lowTop)
                End If
                Checkbox1(index).Top = labelTop
                Picturebox1(index).Top = adjTop
                Button1(index).Top = lowTop

        End Select

        ' Moves the shared label for every type except the label types, where Label1 was already
        ' placed as the control itself.
        If buttonType <> Enums._ButtonType.Label_6 And buttonType <> Enums._ButtonType.LabelTitle_27 _
            AndAlso Label1(index) IsNot Nothing Then Label1(index).Top = labelTop

        _isPositioning = False

    End Sub

    ''' <summary>
    ''' Removes any highlighted text from the visible text and combo boxes for fields 1 to NumFields
    ''' without changing their contents.
    ''' </summary>
    Private Sub ClearTextSelections()
        Dim i As Integer

        For i = 1 To NumFields
            ' The Try sits inside the loop, so an exception on one index is discarded and the
            ' remaining indices are still processed.
            Try

                If Textbox1(i) IsNot Nothing Then
                    If Textbox1(i).Visible Then
                        If Textbox1(i).SelectionLength > 0 Then
                            Textbox1(i).SelectionLength = 0
                        End If
                    End If
                End If
                If Combobox1(i) IsNot Nothing Then
                    If Combobox1(i).Visible Then
                        ' Combobox1 entries are cast to ComboBox to reach SelectionLength.
                        If CType(Combobox1(i), System.Windows.Forms.ComboBox).SelectionLength > 0 Then
                            CType(Combobox1(i), System.Windows.Forms.ComboBox).SelectionLength = 0
                        End If
                    End If
                End If


            Catch ex As Exception

            End Try

        Next i


    End Sub

End Class
End Namespace
