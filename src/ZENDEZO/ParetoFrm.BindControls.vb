' These routines copy the current settings of the _barChart model into the option controls. They
' fill the checked lists for lines, legend entries, comments, groups, symbol groups and extra
' symbols, and they enable axis buttons. The Set* helpers add their event handlers only while
' _eventsWired is False and then apply the model value, so each control must pass through them
' once before _eventsWired turns True; another unwired pass would add the same handler again.
' _intArray3 and _intArray4 record which chart index sits at each list position in the symbol and
' legend lists.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic


Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits Form

    Private Sub ResetLayout()
    End Sub
#Region "Subroutines below update a check list, combo list, etc and fires none of the events"
    ''' <summary>
    ''' Sets two flags for the axis pair 0/1 and two for the pair 2/3. A major flag becomes 1 if any
    ''' axis in its pair has an active major tick, major grid or reference line. A minor flag
    ''' becomes 1 if any axis has an active minor tick or minor grid. All four flags start at 0, so
    ''' the result depends only on the current chart, never on an earlier call.
    ''' </summary>
    Private Sub UpdateAxisOptionStates()
        _hasMajorElementsAxes23 = 0
        _hasMajorElementsAxes01 = 0
        _hasMinorElementsAxes23 = 0
        _hasMinorElementsAxes01 = 0

        If _barChart.Axis(2).TickMinor.Active <> 0 Then _hasMinorElementsAxes23 = 1
        If _barChart.Axis(3).TickMinor.Active <> 0 Then _hasMinorElementsAxes23 = 1

        If _barChart.Axis(2).GridMinor.Active <> 0 Then _hasMinorElementsAxes23 = 1
        If _barChart.Axis(3).GridMinor.Active <> 0 Then _hasMinorElementsAxes23 = 1

        If _barChart.Axis(0).TickMinor.Active <> 0 Then _hasMinorElementsAxes01 = 1
        If _barChart.Axis(1).TickMinor.Active <> 0 Then _hasMinorElementsAxes01 = 1

        If _barChart.Axis(0).GridMinor.Active <> 0 Then _hasMinorElementsAxes01 = 1
        If _barChart.Axis(1).GridMinor.Active <> 0 Then _hasMinorElementsAxes01 = 1

        If _barChart.Axis(2).TickMajor.Active <> 0 Then _hasMajorElementsAxes23 = 1
        If _barChart.Axis(2).GridMajor.Active <> 0 Then _hasMajorElementsAxes23 = 1
        If _barChart.Axis(2).Ref.Active <> 0 Then _hasMajorElementsAxes23 = 1

        If _barChart.Axis(3).TickMajor.Active <> 0 Then _hasMajorElementsAxes23 = 1
        If _barChart.Axis(3).GridMajor.Active <> 0 Then _hasMajorElementsAxes23 = 1
        If _barChart.Axis(3).Ref.Active <> 0 Then _hasMajorElementsAxes23 = 1

        If _barChart.Axis(0).TickMajor.Active <> 0 Then _hasMajorElementsAxes01 = 1
        If _barChart.Axis(0).GridMajor.Active <> 0 Then _hasMajorElementsAxes01 = 1
        If _barChart.Axis(0).Ref.Active <> 0 Then _hasMajorElementsAxes01 = 1

        If _barChart.Axis(1).TickMajor.Active <> 0 Then _hasMajorElementsAxes01 = 1
        If _barChart.Axis(1).GridMajor.Active <> 0 Then _hasMajorElementsAxes01 = 1
        If _barChart.Axis(1).Ref.Active = 1 Then
            _hasMajorElementsAxes01 = 1
        End If

        ' A Scale of 2 on axis 1 clears both 0/1 flags, even when elements were found above. Scale
        ' 1 and any other value leave the flags as they are.
        Select Case _barChart.Axis(1).Scale
            Case 1
            Case 2
                _hasMajorElementsAxes01 = 0
                _hasMinorElementsAxes01 = 0
        End Select

        Select Case _barChart.Axis(2).Scale
            Case 1
            Case 2
                _hasMajorElementsAxes23 = 0
                _hasMinorElementsAxes23 = 0
        End Select

        ' Only the 0/1 flags drive controls here. Button012 follows the major flag and Button043
        ' follows the minor flag.
        If _hasMajorElementsAxes01 = 0 Then
            Me.Button012.Enabled = False
        Else
            Me.Button012.Enabled = True
        End If

        If _hasMinorElementsAxes01 = 0 Then
            Me.Button043.Enabled = False
        Else
            Me.Button043.Enabled = True
        End If
    End Sub

    Private Sub FillLineList(ByVal SelectedIndex As Integer)
        Me.ParetoCheckedList04.Items.Clear()

        Dim i As Integer
        Dim Check As Boolean

        For i = 1 To _barChart.NumLines
            If _barChart.Line(i).Active = 0 Then
                Check = False
            Else
                Check = True
            End If
            Me.ParetoCheckedList04.Items.Add(Reporting.StringTable.ReadString(62018) + i.ToString, Check)
        Next i

        ' _isFlagSet5 is True only while the selection is set from code, not by the user.
        _isFlagSet5 = True
        Me.ParetoCheckedList04.SelectedIndex = SelectedIndex
        _isFlagSet5 = False
    End Sub

    ''' <summary>
    ''' Builds the legend list from two parts: active lines (Active exactly 1), then every value
    ''' label after NumLines, which is shown by its RefLineLabel text. Each item is checked when its
    ''' Show value is non-zero. The selection always returns to the first entry when the list has
    ''' any items.
    ''' </summary>
    Private Sub FillLegendList(ByVal SelectedIndex As Integer)
        Me.ParetoCheckedList02.Items.Clear()

        Dim Check As Boolean
        Dim i As Integer
        Dim CNum As Integer = 0

        ' The array keeps indices 0 to NumVLab, and slot 0 stays unused because CNum counts from
        ' 1. List position p maps to _intArray4(p + 1). This assumes the number of entries written
        ' never exceeds NumVLab.
        ReDim Preserve _intArray4(_barChart.Legend.NumVLab)

        For i = 1 To _barChart.NumLines
            If _barChart.Line(i).Active = 1 Then
                CNum += 1
                _intArray4(CNum) = i

                If _barChart.Legend.ValueLabels2(i).Show = 0 Then
                    Check = False
                Else
                    Check = True
                End If
                Me.ParetoCheckedList02.Items.Add(Reporting.StringTable.ReadString(62018) + i.ToString, Check)
            End If
        Next

        'Below is for Ref line labels
        For i = _barChart.NumLines + 1 To _barChart.Legend.NumVLab
            CNum += 1
            _intArray4(CNum) = i
            If _barChart.Legend.ValueLabels2(i).Show = 0 Then
                Check = False
            Else
                Check = True
            End If
            Me.ParetoCheckedList02.Items.Add(_barChart.Legend.ValueLabels2(i).RefLineLabel, Check)
        Next

        If CNum > 0 Then
            Me.ParetoCheckedList02.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Lists each comment by its own text, checked when its Active value is non-zero.
    ''' </summary>
    Private Sub FillCommentList(ByVal SelectedIndex As Integer)
        Me.ParetoCheckedList06.Items.Clear()

        Dim i As Integer
        Dim Check As Boolean

        For i = 1 To _barChart.Labs.NumComments
            If _barChart.Labs.Comments(i).Active = 0 Then
                Check = False
            Else
                Check = True
            End If
            Me.ParetoCheckedList06.Items.Add(_barChart.Labs.Comments(i).Text, Check)
        Next i
        ' The requested index is passed through CountCombinations together with the last valid
        ' list position (NumComments - 1). The result of that call is the value applied to the
        ' list.
        SelectedIndex = Reporting.SpecialFunctions.CountCombinations(SelectedIndex, _barChart.Labs.NumComments - 1)
        Me.ParetoCheckedList06.SelectedIndex = SelectedIndex
    End Sub
    ''' <summary>
    ''' Items follow the GroupOrder sequence, not the label index. For example, with GroupOrder =
    ''' {2, 1}, the first item shows number 2, and its check comes from GroupLabels(2).Show.
    ''' </summary>
    Private Sub FillGroupList(ByVal SelectedIndex As Integer)
        Me.ParetoCheckedList03.Items.Clear()

        Dim Hstr As String = Reporting.StringTable.ReadString(62041)
        Dim i As Integer
        Dim TempStr As String
        Dim Check As Boolean

        For i = 1 To _barChart.Legend.NumGLab
            TempStr = Hstr + _barChart.Legend.GroupOrder(i).ToString
            Check = True
            If _barChart.Legend.GroupLabels(_barChart.Legend.GroupOrder(i)).Show = 0 Then Check = False
            Me.ParetoCheckedList03.Items.Add(TempStr, Check)
        Next i
        ' The selection is set only when groups exist, because setting an index on an empty list
        ' raises an exception.
        If _barChart.Legend.NumGLab > 0 Then Me.ParetoCheckedList03.SelectedIndex = SelectedIndex
    End Sub
    ''' <summary>
    ''' Lists symbol groups 1 to NumGroups. Each check comes from ExtraSymbols.Ref(i).Active, so
    ''' group i uses the same index as reference i.
    ''' </summary>
    Private Sub FillSymbolGroupList(ByVal SelectedIndex As Integer)
        Me.ParetoCheckedList05.Items.Clear()

        Dim i As Integer
        Dim s As Boolean

        For i = 1 To _barChart.ExtraSymbols.NumGroups
            s = False
            If _barChart.ExtraSymbols.Ref(i).Active <> 0 Then s = True
            Me.ParetoCheckedList05.Items.Add(Reporting.StringTable.ReadString(62054) + i.ToString, s)
        Next

        Dim ind As Integer
        ' The caller's index is lowered by one and then passed to SpecialFunctions.Add with 0
        ' before it becomes the list selection.
        ind = Reporting.SpecialFunctions.Add(SelectedIndex - 1, 0)
        Me.ParetoCheckedList05.SelectedIndex = ind
    End Sub
    ''' <summary>
    ''' Lists only the active extra-symbol references. Each check comes from the matching
    ''' SymbolLabels entry, and _intArray3 records which reference sits at each position.
    ''' </summary>
    Private Sub FillExtraSymbolList(ByVal SelectedIndex As Integer)
        Dim Check As Boolean
        Dim RefNumber As Integer = 0

        Me.ParetoCheckedList01.Items.Clear()

        ' As with _intArray4, slot 0 is unused, and position p maps to _intArray3(p + 1).
        ReDim Preserve _intArray3(_barChart.ExtraSymbols.NumRefs)

        Dim i As Integer
        For i = 1 To _barChart.ExtraSymbols.NumRefs
            If _barChart.ExtraSymbols.Ref(i).Active <> 0 Then
                RefNumber += 1
                _intArray3(RefNumber) = i
                If _barChart.Legend.SymbolLabels(i).Show = 0 Then
                    Check = False
                Else
                    Check = True
                End If
                Me.ParetoCheckedList01.Items.Add(Reporting.StringTable.ReadString(62054) + i.ToString, Check)
            End If
        Next i

        ' Here SelectedIndex is a reference number, not a list position, so the map is searched
        ' for it. Example: refs 1 and 3 active gives map (1)=1, (2)=3. SelectedIndex = 3 selects
        ' position 1, while SelectedIndex = 2 is not found and falls back to position 0.
        If RefNumber > 0 Then
            _isFlagSet4 = True
            Dim Found As Integer = 0
            For i = 1 To RefNumber
                If _intArray3(i) = SelectedIndex Then
                    Me.ParetoCheckedList01.SelectedIndex = i - 1
                    Found = 1
                    Exit For
                End If
            Next
            ' RefNumber > 0 means the list has at least one item, so position 0 exists. Any
            ' exception from the assignment is discarded.
            If Found = 0 Then
                Try
                    Me.ParetoCheckedList01.SelectedIndex = 0
                Catch
                End Try
            End If
            _isFlagSet4 = False
        End If
    End Sub
#End Region
#Region "Below are the Displays that update the combos, check lists, and other objects"
    ''' <summary>
    ''' The combo is filled from the delimited string only on the unwired pass. Later calls change
    ''' only the selection, so the items from that first fill must still match LNumber. The handler
    ''' is attached before the index is set, so the initial selection can already reach
    ''' OnResizeLayout.
    ''' </summary>
    Private Sub SetComboBoxItem(ByRef Combo As RENLEVO1.ComboBoxNC, ByVal Tstr As String, ByVal LNumber As Integer)
        If Not _eventsWired Then
            AddHandler Combo.SelectedIndexChanged, AddressOf OnResizeLayout
            Reporting.ChartHelpers.FillComboFromDelimited(Combo, Tstr)
        End If
        Combo.SelectedIndex = LNumber
    End Sub
    ''' <summary>
    ''' The handler is attached before Value is assigned, so the first assignment can already raise
    ''' OnSpinBoxValueChanged.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef Spinbox As RENLEVO1.SpinBoxNC, ByVal Num As Integer)
        If Not _eventsWired Then
            AddHandler Spinbox.ValueChanged, AddressOf OnSpinBoxValueChanged
        End If
        Spinbox.Value = Num
    End Sub
    ''' <summary>
    ''' Only wires the click; it changes no state from the chart.
    ''' </summary>
    Private Sub SetButtonEvents(ByRef Button As Button)
        If Not _eventsWired Then AddHandler Button.Click, AddressOf HandleOptionClick
    End Sub
    ''' <summary>
    ''' The three split-button events are wired once, and the colour image is redrawn on every call
    ''' from LNumber.
    ''' </summary>
    Private Sub SetSplitButtonState(ByRef Button As RENLEVO1.SplitButton, ByRef LNumber As Integer)
        If Not _eventsWired Then
            AddHandler Button.ButtonClicked, AddressOf OnSplitButtonSelectionClick
            AddHandler Button.CustomButtonClicked, AddressOf OnSplitButtonRefresh
            AddHandler Button.GetWindowReady, AddressOf OnSplitButtonClick
        End If
        Reporting.PlotRenderer3.RenderColorButton(0, Button, LNumber)
    End Sub
    ''' <summary>
    ''' Wires the fill handlers once, then redraws the button image from the given fill structure on
    ''' every call.
    ''' </summary>
    Private Sub SetFillButton(ByRef Button As RENLEVO1.SplitButton, ByRef Fill As Reporting.LegendStructures.FillStructure)
        If Not _eventsWired Then
            AddHandler Button.ButtonClicked, AddressOf FillColorClick
            AddHandler Button.CustomButtonClicked, AddressOf FillColorDropDown
            AddHandler Button.GetWindowReady, AddressOf ResetFillClick
        End If
        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, Button, Fill)
    End Sub
    ''' <summary>
    ''' A Value of 0 unchecks the box and disables the dependent control; any non-zero value checks
    ''' and enables both. The handler is attached before Checked is assigned, so a change here
    ''' reaches HandleCheckBoxChanged.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef Check As CheckBox, ByRef Obj As Control, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Obj.Enabled = False
            Check.Checked = False
        Else
            Obj.Enabled = True
            Check.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Inverse link: a checked box (non-zero Value) disables the dependent control, and an
    ''' unchecked box enables it.
    ''' </summary>
    Private Sub SetInvertedCheckBoxState2(ByRef Check As CheckBox, ByRef Obj As Control, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Obj.Enabled = True
            Check.Checked = False
        Else
            Obj.Enabled = False
            Check.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the single-control form, applied to three dependent controls.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef Check As CheckBox, ByRef Obj1 As Control, ByRef Obj2 As Control, ByRef Obj3 As Control, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Obj1.Enabled = False
            Obj2.Enabled = False
            Obj3.Enabled = False
            Check.Checked = False
        Else
            Obj1.Enabled = True
            Obj2.Enabled = True
            Obj3.Enabled = True
            Check.Checked = True
        End If
    End Sub
    Private Sub SetCheckBoxState(ByRef Check As CheckBox, ByRef Obj1 As Control, ByRef Obj2 As Control, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Obj1.Enabled = False
            Obj2.Enabled = False
            Check.Checked = False
        Else
            Obj1.Enabled = True
            Obj2.Enabled = True
            Check.Checked = True
        End If
    End Sub
    Private Sub SetCheckBoxState(ByRef Check As CheckBox, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Check.Checked = False
        Else
            Check.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Both boxes share one handler. The mapping from Value to the two boxes and the control is
    ''' done by SetCheckBoxesFromState.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef Check1 As CheckBox, ByRef Check2 As CheckBox, ByRef Obj As Control, ByRef Value As Integer)
        If Not _eventsWired Then
            AddHandler Check1.CheckedChanged, AddressOf HandleCheckBoxChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetCheckBoxesFromState(Check1, Check2, Obj, Value)
    End Sub
    ''' <summary>
    ''' Applies SetCheckBoxesFromState once per dependent control with the same two boxes and Value,
    ''' so the boxes are set twice to the same state.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef Check1 As CheckBox, ByRef Check2 As CheckBox, ByRef Obj1 As Control, ByRef Obj2 As Control, ByRef Value As Integer)
        If Not _eventsWired Then
            AddHandler Check1.CheckedChanged, AddressOf HandleCheckBoxChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetCheckBoxesFromState(Check1, Check2, Obj1, Value)
        Reporting.PlotRenderer3.SetCheckBoxesFromState(Check1, Check2, Obj2, Value)
    End Sub
    Private Sub SetInvertedCheckBoxState(ByRef Check As CheckBox, ByRef Obj As Control, ByRef Value As Integer)
        If Not _eventsWired Then AddHandler Check.CheckedChanged, AddressOf HandleCheckBoxChanged
        If Value = 0 Then
            Obj.Enabled = True
            Check.Checked = False
        Else
            Obj.Enabled = False
            Check.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike SetComboBoxItem, this refills the items on every call. It then sets Text rather than
    ''' an index, so DefaultText is shown even when it is not one of the listed items.
    ''' </summary>
    Private Sub SetComboBoxText(ByRef Combo As RENLEVO1.ComboBoxNC, ByVal Tstr As String, ByVal DefaultText As String)
        If Not _eventsWired Then
            AddHandler Combo.Leave, AddressOf ComboBoxChanged
            AddHandler Combo.SelectedValueChanged, AddressOf ComboBoxChanged
        End If
        Reporting.ChartHelpers.FillComboFromDelimited(Combo, Tstr)
        Combo.Text = DefaultText
    End Sub
    ''' <summary>
    ''' Refills the items on every call before selecting, so LNumber must be a valid position in the
    ''' new list.
    ''' </summary>
    Private Sub SetComboBoxIndex(ByRef Combo As RENLEVO1.ComboBoxNC, ByVal Tstr As String, ByVal LNumber As Integer)
        If Not _eventsWired Then
            AddHandler Combo.SelectedIndexChanged, AddressOf OnOptionChanged
        End If
        Reporting.ChartHelpers.FillComboFromDelimited(Combo, Tstr)
        Combo.SelectedIndex = LNumber
    End Sub
    ''' <summary>
    ''' The panel is enabled only when LNumber is 1. Both 0 and any other value disable it. This is
    ''' applied after the selection is set.
    ''' </summary>
    Private Sub SetComboBoxPanel(ByRef Combo As RENLEVO1.ComboBoxNC, ByRef Pnl As Panel, ByVal Tstr As String, ByVal LNumber As Integer)
        If Not _eventsWired Then
            AddHandler Combo.SelectedIndexChanged, AddressOf OnOptionChanged
        End If
        Reporting.ChartHelpers.FillComboFromDelimited(Combo, Tstr)
        Combo.SelectedIndex = LNumber
        Select Case LNumber
            Case 0
                Pnl.Enabled = False
            Case 1
                Pnl.Enabled = True
            Case Else
                Pnl.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Wires the three line-group events once, then redraws the line preview on every call.
    ''' </summary>
    Private Sub SetLineGroupsButton(ByRef Button As RENLEVO1.SplitButton, ByRef LineGroups As Reporting.LegendStructures.LineGroupsStructure)
        If Not _eventsWired Then
            AddHandler Button.GetWindowReady, AddressOf ResetSymbolFillClick
            AddHandler Button.ButtonClicked, AddressOf OnLineSplitButtonChanged
            AddHandler Button.CustomButtonClicked, AddressOf SplitButtonClick
        End If
        Reporting.PlotRenderer3.DrawLinePreview(0, Button, LineGroups)
    End Sub
    ''' <summary>
    ''' Wires the symbol events once, then draws the symbol into the button's existing Image on
    ''' every call.
    ''' </summary>
    Private Sub SetSymbolButton(ByRef Button As RENLEVO1.SplitButton, ByRef ExtraSymbols As Reporting.LegendStructures.SymbolStructure)
        If Not _eventsWired Then
            AddHandler Button.ButtonClicked, AddressOf SymbolImageClick
            AddHandler Button.CustomButtonClicked, AddressOf SymbolNameChanged
            AddHandler Button.GetWindowReady, AddressOf ClearSymbolClick
        End If
        Reporting.PlotFormFactory.DrawSymbolImage(3, ExtraSymbols, Button.Image)
    End Sub
#End Region
End Class
End Namespace
