' Builds the description of one dialog from a numeric dialog id: a title, an item count and an
' array of item strings made by the shared layout state. ConfigureDialogStep dispatches on the id.
' It builds ids 75 and 78 inline and hands 74, 76 and 79 to BuildPlotControls. BuildPlotControls
' turns a wider set of ids into a button type, an option label and three flags, then fills one
' common two-section layout. In every section, Push is called on the layout before the builders,
' and each command builder receives the items array after the slots before it are filled.
Option Explicit On

Imports ZENDEZO.Enums
Namespace Reporting

Module PlotButtonLayout
''' <summary>
''' All four outputs are ByRef, so the caller sees the new title, count, array and layout state. An
''' id that matches no case, and id 72 whose case is empty, leave every argument as it was passed
''' in.
''' </summary>
Public Sub ConfigureDialogStep(ByRef dialogId As Integer,
                                                                ByRef title As String,
                                                                ByRef itemCount As Integer,
                                                                ByRef items As String(),
ByRef layout As PanelLoader.LayoutState)
Select Case dialogId
                Case 72

                Case 74
                    Call BuildPlotControls(dialogId, title, itemCount, items, layout)
                       Case 75
                        title = StringTable.ReadString(145225)
                        itemCount = 9
                        ' ReDim with 0 To itemCount gives itemCount + 1 slots, here indices 0
                        ' through 9, so items(9) below is in range. Slots that are never assigned
                        ' stay Nothing. ReDim without Preserve replaces any array the caller
                        ' passed in.
                        ReDim items(0 To itemCount)
                        ' The layout is ByRef all the way down, so the state changed by Push and
                        ' by the builders is returned to the caller.
                        Call layout.Push(85, 200)
                        items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225),
0, 0, 0)
                        items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794), StringTable.ReadString(574452), 1286, 0, 0, 0, "", 0, 0, 0)
                        items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771), StringTable.ReadString(574452), 1287, 0, 0, 0, "", 0, 0, 0)
                        items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618679), StringTable.ReadString(574452), 1288, 0, 0, 0, "", 0, 0, 0)
                        items(9) = layout.BuildHeadingPanel(StringTable.ReadString(139365), 0, 0, 0)
                        ' The contour command is built last, so the array it is given already has
                        ' slots 1, 2, 3, 8 and 9 filled.
                        items(6) = layout.BuildContourCommand(_ContourSubType.Plot, 7, items, 0)
                    Case 76
                        Call BuildPlotControls(dialogId, title, itemCount, items, layout)
                    Case 78 ''Histogram Options   
                        title = StringTable.ReadString(145225)
                        ' With 12 the array runs from 0 to 12, which covers items(12), the highest
                        ' slot this case writes.
                        itemCount = 12
                        ReDim items(0 To itemCount)
                        Call layout.Push(125, 110)
                        items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                        ' This slot uses the multi-line variable box rather than the
                        ' single-variable box, with its own extra numeric arguments.
                        items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1166, 3, 420, 0, 0, "", 0, 0)
                        items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574783), 797, 200, 0, 0, "", 0, 0, 0)
                        items(3) = layout.BuildCheckBox(StringTable.ReadString(618774), 0, 796, 0, "", 0, 0)
                        items(12) = layout.BuildHeadingPanel(StringTable.ReadString(206126), 0, 0, 0)
                        ' The histogram command sits at slot 10 and receives the array with slots
                        ' 1, 2, 3, 8 and 12 already filled.
                        items(10) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 7, items, 0)
                    Case 79
                        Call BuildPlotControls(dialogId, title, itemCount, items, layout)
End Select
                
End Sub

''' <summary>
''' dialogId is ByVal because only the other outputs are written back. Besides the ids that
''' ConfigureDialogStep forwards, this handles 82, 88, 110 to 117, 176, 391 and 392.
''' </summary>
Friend Sub BuildPlotControls(ByVal dialogId As Integer,
ByRef title As String, ByRef itemCount As Integer,
ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
            ' These defaults hold for any id that matches no case below. In that case buttonType
            ' keeps the default value of its enum.
            Dim isDouble As Boolean = False
            Dim hasBoxGroups As Boolean = False
            Dim optionName As String = ""
            Dim buttonType As _ButtonType

            Dim isRange As Boolean = False

            ' Most ids come in single and double pairs that share optionName, and the double
            ' member sets isDouble. For example, 76 gives the single dot plot button and 112 the
            ' double one.
            Select Case dialogId
                Case 74 'Single Boxplot
                    buttonType = _ButtonType.ButtonBoxPlot1_61
                    optionName = StringTable.ReadString(39289)
                    hasBoxGroups = True
                Case 110 'Double Boxplot
                    buttonType = _ButtonType.ButtonBoxPlot2_62
                    optionName = StringTable.ReadString(39289)
                    isDouble = True
                    hasBoxGroups = True
                Case 76 'Single dot plot
                    buttonType = _ButtonType.ButtonDotPlot1_65
                    optionName = StringTable.ReadString(39431)
                Case 112
                    buttonType = _ButtonType.ButtonDotPlot2_66
                    optionName = StringTable.ReadString(39431)
                    isDouble = True
                Case 79
                    buttonType = _ButtonType.ButtonPercentilePlot1_69
                    optionName = StringTable.ReadString(96113)
                Case 113
                    buttonType = _ButtonType.ButtonPercentilePlot2_70
                    optionName = StringTable.ReadString(96113)
                    isDouble = True
                Case 82
                    buttonType = _ButtonType.ButtonDensityPlot1_63
                    optionName = StringTable.ReadString(96175)
                Case 114
                    buttonType = _ButtonType.ButtonDensityPlot2_64
                    optionName = StringTable.ReadString(96175)
                    isDouble = True
                Case 88
                    buttonType = _ButtonType.ButtonErrorBarPlot1_67
                    optionName = StringTable.ReadString(96144)
                Case 111
                    buttonType = _ButtonType.ButtonErrorBarPlot2_68
                    optionName = StringTable.ReadString(96144)
                    isDouble = True
                ' 391 and 392 reuse the error bar buttons of 88 and 111 but set isRange, which
                ' selects the other first section below.
                Case 391
                    buttonType = _ButtonType.ButtonErrorBarPlot1_67
                    optionName = StringTable.ReadString(96144)
                    isRange = True
                Case 392
                    buttonType = _ButtonType.ButtonErrorBarPlot2_68
                    optionName = StringTable.ReadString(96144)
                    isDouble = True
                    isRange = True
                Case 176
                    buttonType = _ButtonType.ButtonHistogram1_81
                    optionName = StringTable.ReadString(39448)
                Case 115
                    buttonType = _ButtonType.ButtonHistogram2_82
                    optionName = StringTable.ReadString(39448)
                    isDouble = True
                Case 116
                    buttonType = _ButtonType.ButtonComboPlot1_95
                    optionName = StringTable.ReadString(565796)
                    hasBoxGroups = True
                Case 117
                    buttonType = _ButtonType.ButtonComboPlot2_96
                    isDouble = True
                    optionName = StringTable.ReadString(565796)
                    hasBoxGroups = True
            End Select

            ' With 33 the array spans 0 to 33, so items(33), the highest slot used, fits.
            title = StringTable.ReadString(618853)
            itemCount = 33
            ReDim items(0 To itemCount)
            ' The range branch calls Push with a third argument of True. It fills slots 1, 2 and
            ' 25 to 29, plus slot 3 when isDouble, and never slots 4 or 6.
            If isRange Then
                Call layout.Push(180, 200, True)
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618886), StringTable.ReadString(574452), 2324, 0, 0, 0, "", 0, 0, 0)
                items(25) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618915), 1, 1537, 2325, 330, 0, 0, StringTable.ReadString(618950), 0, 0, 0)
                items(26) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619005), StringTable.ReadString(574783), 2326, 0, 0, 0, "", 0, 0, 0)
                items(27) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619058), StringTable.ReadString(574783), 2328, 0, 0, 0, "", 0, 0, 0)
                items(28) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619127), StringTable.ReadString(574783), 2327, 0, 0, 0, "", 0, 0, 0)
                items(29) = layout.BuildSpacer(10)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619196), StringTable.ReadString(574783), 1161, 0, 0, 0, "", 0, 0, 0)
                If isDouble Then
                    items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619253), StringTable.ReadString(574783), 1285, 0, 0, 0, "", 0, 0, 0)
                End If
            Else
                ' In the other branch, slots 1, 2 and 4 are always filled, slot 3 only when
                ' isDouble, and slot 6 only when hasBoxGroups. For example, id 74 fills 1, 2, 4
                ' and 6 and leaves 3 as Nothing, while 117 fills all five.
                Call layout.Push(180, 200)
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1164, 3, 390, 0, 0, "", 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619196), StringTable.ReadString(574783), 1161, 0, 0, 0, "", 0, 0, 0)
                If isDouble Then
                    items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619253), StringTable.ReadString(574783), 1285, 0, 0, 0, "", 0, 0, 0)
                End If
                items(4) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)

                If hasBoxGroups Then
                    items(6) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
                End If
            End If
            ' The heading joins the chosen optionName with a fixed string, so its text follows the
            ' plot type picked above. An unmatched id gets only the fixed string.
            items(33) = layout.BuildHeadingPanel(optionName & StringTable.ReadString(55239), 0, 0, 0)
            ' The plot command is built once for both branches, after the whole first section, and
            ' carries the button type chosen by the id.
            items(21) = layout.BuildPlotCommand(buttonType, 22, items, 0, 0, 0, 1, 1, 0, 0, 0)
            ' This second Push opens the second section with its own sizes, and everything after
            ' it is shared by all ids.
            Call layout.Push(120, 200)
            items(31) = layout.BuildHeadingPanel(StringTable.ReadString(619308), 0, 0, 0)
            ' Slot indices 17, 18 and 19 are passed together with the array and layout, so that
            ' helper writes into the same items array.
            Call ProcDataHelpers.FillHeaderLabels(17, 18, 19, items, layout)
            ' Slots 7 to 11 are five single-variable text boxes that share the same type, suffix
            ' label and number 139. They differ only in their first label.
            items(7) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619379), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
            items(8) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619414), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
            items(9) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619449), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
            items(10) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619484), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
            items(11) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619519), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
        End Sub
    End Module
End Namespace
