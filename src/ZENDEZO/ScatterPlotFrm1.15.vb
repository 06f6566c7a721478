#Region "Imports"

Imports RenlevoControls
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "




#End Region


    Private Sub UpdateAxisControls()

        ' Each flag starts at 0 and becomes 1 if any element listed for it is active. Axes 2 and 3
        ' feed _intFieldS (minor) and _intFieldQ (major, including Ref), and axes 0 and 1 feed
        ' _intFieldT and _intFieldR.
        _intFieldT = 0
        _intFieldS = 0
        _intFieldR = 0
        _intFieldQ = 0

        If _scatterPlot.Axis(2).TickMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(3).TickMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(2).GridMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(3).GridMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(0).TickMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(1).TickMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(0).GridMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(1).GridMinor.Active Then _intFieldT = 1

        If _scatterPlot.Axis(2).TickMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(2).GridMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(2).Ref.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).TickMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).GridMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).Ref.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(0).TickMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(0).GridMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(0).Ref.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).TickMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).GridMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).Ref.Active = 1 Then _intFieldR = 1

        ' This runs after all the flags are gathered, so a scale of 2 overrides them. For example,
        ' with axis 0 GridMajor active but axis 1 Scale = 2, _intFieldR ends at 0 and ButtonD2 is
        ' disabled. Scale 1 and any other value leave the flags as they are.
        Select Case _scatterPlot.Axis(1).Scale
            Case 1
            Case 2
                _intFieldR = 0
                _intFieldT = 0
        End Select

        ' This is the same override for axis 2. It clears the flags fed by axes 2 and 3.
        Select Case _scatterPlot.Axis(2).Scale
            Case 1
            Case 2
                _intFieldQ = 0
                _intFieldS = 0
        End Select

        ' Each button is enabled exactly when its flag is nonzero.
        If _intFieldQ = 0 Then
            GetButtonC2().Enabled = False
        Else
            GetButtonC2().Enabled = True
        End If

        If _intFieldR = 0 Then
            GetButtonD2().Enabled = False
        Else
            GetButtonD2().Enabled = True
        End If

        If _intFieldS = 0 Then
            GetButtonG2().Enabled = False
        Else
            GetButtonG2().Enabled = True
        End If

        If _intFieldT = 0 Then
            GetButton01().Enabled = False
        Else
            GetButton01().Enabled = True
        End If

    End Sub

    Private Sub PopulateLineList(ByVal curline As Integer)
        'sets the items of Line List box

        Dim Activ As Boolean

        SelectedSeriesListBox.Items.Clear()
        For J = 1 To _scatterPlot.NumLines
            If _scatterPlot.Line(J).Active = False Then
                Activ = False
            Else
                Activ = True
            End If
            SelectedSeriesListBox.Items.Add(StringTable.ReadString(62018) & J.ToString, Activ)
        Next J
        ' _boolFieldE is raised the same way around the selection of curline, which must lie
        ' between -1 and NumLines - 1.
        _boolFieldE = True
        SelectedSeriesListBox.SelectedIndex = curline
        _boolFieldE = False
    End Sub

    Private Sub PopulateVerticalLegendList(ByVal curLine As Integer)

        Dim curY As Integer
        Dim Activ As Boolean

        YVariableListBox.Items.Clear()
        curY = 0
        ReDim Preserve _vLabIndexes(_scatterPlot.Legend.NumVLab)
        ' Only active lines are listed, and they come first. Labels past NumLines follow even when
        ' no line is active.
        For A = 1 To _scatterPlot.NumLines
            If _scatterPlot.Line(A).Active = 1 Then
                curY += 1
                _vLabIndexes(curY) = A
                If _scatterPlot.Legend.ValueLabels2(A).Show = False Then
                    Activ = False
                Else
                    Activ = True
                End If
                YVariableListBox.Items.Add(StringTable.ReadString(62018) & A.ToString, Activ)
            End If
        Next A
        For A = _scatterPlot.NumLines + 1 To _scatterPlot.Legend.NumVLab
            curY += 1
            _vLabIndexes(curY) = A
            If _scatterPlot.Legend.ValueLabels2(A).Show = False Then
                Activ = False
            Else
                Activ = True
            End If
            YVariableListBox.Items.Add(_scatterPlot.Legend.ValueLabels2(A).RefLineLabel, Activ)
        Next A
        ' The first item is selected whenever anything was listed. An empty list keeps no
        ' selection.
        If curY > 0 Then
            YVariableListBox.SelectedIndex = 0
        End If

    End Sub

    Private Sub PopulateCommentList(ByVal curY As Integer)

        Dim Activ As Boolean

        ColorListBox.Items.Clear()
        For J = 1 To _scatterPlot.Labs.NumComments
            If _scatterPlot.Labs.Comments(J).Active = 0 Then
                Activ = False
            Else
                Activ = True
            End If
            ColorListBox.Items.Add(_scatterPlot.Labs.Comments(J).Text, Activ)
        Next
        curY = SpecialFunctions.CountCombinations(curY, _scatterPlot.Labs.NumComments - 1)
        ColorListBox.SelectedIndex = curY
    End Sub

    Private Sub PopulateGroupList(ByVal curY As Integer)

        Dim TempStr As String

        GroupVariableListBox.Items.Clear()
        ' Items follow GroupOrder, so list position A - 1 shows group GroupOrder(A). Its
        ' visibility is read by that group number, not by position.
        For A = 1 To _scatterPlot.Legend.NumGLab
            TempStr = StringTable.ReadString(62041) & _scatterPlot.Legend.GroupOrder(A).ToString
            Dim Activ As Boolean = True
            If _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(A)).Show = False Then
                Activ = False
            End If
            GroupVariableListBox.Items.Add(TempStr, Activ)
        Next A
        GroupVariableListBox.SelectedIndex = curY

    End Sub


    Private Sub PopulateExtraGroupList(ByVal curY As Integer)

        Dim Activ As Boolean

        AvailableSeriesListBox.Items.Clear()
        For J = 1 To _scatterPlot.ExtraSymbols.NumGroups
            If _scatterPlot.ExtraSymbols.Ref(J).Active <> 0 Then
                Activ = True
            Else
                Activ = False
            End If
            AvailableSeriesListBox.Items.Add(StringTable.ReadString(62054) & J.ToString, Activ)
        Next J
        curY = SpecialFunctions.Add(curY - 1, 0)
        AvailableSeriesListBox.SelectedIndex = curY

    End Sub

    Private Sub PopulateRefLineList(ByVal curleng As Integer)

        Dim curY As Integer
        Dim Activ As Boolean
        Dim Found As Integer

        curY = 0
        XVariableListBox.Items.Clear()
        ' This follows the same scheme as _vLabIndexes: only active refs get a position, and
        ' visibility is read from Legend.SLab, not from Ref.
        ReDim Preserve _sLabIndexes(_scatterPlot.ExtraSymbols.NumRefs)
        For A = 1 To _scatterPlot.ExtraSymbols.NumRefs
            If _scatterPlot.ExtraSymbols.Ref(A).Active Then
                curY = curY + 1
                _sLabIndexes(curY) = A
                If _scatterPlot.Legend.SymbolLabels(A).Show Then
                    Activ = True
                Else
                    Activ = False
                End If
                XVariableListBox.Items.Add(StringTable.ReadString(62054) & A.ToString, Activ)
            End If
        Next A
        ' curleng is a ref number, not a list position. For example, refs 1 to 4 with ref 2
        ' inactive give _sLabIndexes(1..3) = 1, 3, 4, so curleng 3 selects index 1. A ref that is
        ' not listed falls back to the first item.
        If curY > 0 Then
            ' _boolFieldD is True only while SelectedIndex is assigned here, because that
            ' assignment raises SelectedIndexChanged before it returns.
            _boolFieldD = True
            Found = 0
            For M = 1 To curY
                If _sLabIndexes(M) = curleng Then
                    XVariableListBox.SelectedIndex = M - 1
                    Found = 1
                    Exit For
                End If
            Next M
            If Found = 0 Then
                Try
                    XVariableListBox.SelectedIndex = 0
                Catch
                End Try
            End If
            _boolFieldD = False
        End If

    End Sub

    Private Sub BindSpinBox(ByRef ctl As SpinBoxNC, ByVal Val As Double)

        ' Handlers are attached only before initialization, because AddHandler does not skip
        ' duplicates; later calls only refresh the value. Value is assigned after attaching, so
        ' any ValueChanged it raises goes to ApplySpinBoxValue.
        If _isInitialized = False Then AddHandler ctl.ValueChanged, AddressOf ApplySpinBoxValue
        ctl.Value = Val

    End Sub

    Private Sub BindSpinBox(ByRef ctl As SpinBoxNC, ByVal Val As Integer)

        If _isInitialized = False Then AddHandler ctl.ValueChanged, AddressOf ApplySpinBoxValue
        ctl.Value = Val

    End Sub

    Private Sub BindButton(ByRef ctl As Button)

        If _isInitialized = False Then AddHandler ctl.Click, AddressOf ButtonAfterFunc

    End Sub

    Private Sub BindSplitButtonFill(ByRef ctl As SplitButton, ByRef FillButs As LegendStructures.FillStructure)

        If _isInitialized = False Then

            AddHandler ctl.ButtonClicked, AddressOf ApplyFillColorFromButton
            AddHandler ctl.CustomButtonClicked, AddressOf PickFillColorForButton
            AddHandler ctl.GetWindowReady, AddressOf SelectFillColorButton

        End If

        ' The image is redrawn on every call, while the handlers are added only once.
        PlotRenderer3.UpdateSplitButtonImage(1, 0, ctl, FillButs)

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        ' Zero leaves the box unchecked and its control disabled, and any nonzero value checks the
        ' box and enables the control. Changing Checked here raises CheckedChanged into
        ' CheckBoxCheck.
        If result = 0 Then
            ctl.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            box1.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            ctl.Enabled = False
            ctl1.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            ctl1.Enabled = True
            box1.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef ctl2 As Control, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            ctl.Enabled = False
            ctl1.Enabled = False
            ctl2.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            ctl1.Enabled = True
            ctl2.Enabled = True
            box1.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            box1.Checked = False
        Else
            box1.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef result As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl, result)

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef result As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl, result)
        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl1, result)

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control,
                                   ByRef ctl2 As Control, ByRef result As Integer, ByRef result1 As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetControlFromCheckBox(box1, ctl, result)
        PlotRenderer3.SetControlFromCheckBox(box2, ctl1, result1)
        PlotRenderer3.SyncCheckBoxesWithFlags(box1, box2, ctl2, result, result1)

    End Sub

    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control,
                                   ByRef ctl2 As Control, ByRef ctl3 As Control, ByRef result As Integer, ByRef result1 As Integer)

        PlotRenderer3.SetControlFromCheckBox(box1, ctl, result)
        PlotRenderer3.SetControlFromCheckBox(box2, ctl1, result1)

        ' ctl2 and ctl3 stay enabled while either flag is nonzero.
        If result = 0 AndAlso result1 = 0 Then
            ctl2.Enabled = False
            ctl3.Enabled = False
        Else
            ctl2.Enabled = True
            ctl3.Enabled = True
        End If

        ' Unlike the other overloads, this one attaches handlers after the state is applied, so on
        ' the first call nothing raised while applying it reaches CheckBoxCheck.
        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

    End Sub

    Private Sub BindComboBoxText(ByRef cb1 As ComboBoxNC, ByVal str1 As String, ByVal str2 As String)

        If _isInitialized = False Then
            ' Leave and SelectedValueChanged share one handler, so both a picked item and text
            ' typed before focus leaves are applied.
            AddHandler cb1.Leave, AddressOf ComboBoxValueChanged
            AddHandler cb1.SelectedValueChanged, AddressOf ComboBoxValueChanged
        End If

        ChartHelpers.FillComboFromDelimited(cb1, str1)
        cb1.Text = str2

    End Sub

    Private Sub BindComboBoxIndex(ByRef cb1 As ComboBoxNC, ByVal str1 As String, ByVal val1 As Integer)

        If _isInitialized = False Then
            AddHandler cb1.SelectedIndexChanged, AddressOf OnOptionSelectionChanged
        End If

        ' val1 indexes the items just filled from str1, so it must fit that list.
        ChartHelpers.FillComboFromDelimited(cb1, str1)
        cb1.SelectedIndex = val1

    End Sub

    Private Sub BindSplitButtonLineGroups(ByRef ctl As SplitButton, ByRef GroupBut As LegendStructures.LineGroupsStructure)

        If _isInitialized = False Then
            AddHandler ctl.GetWindowReady, AddressOf ClearButtonSelection
            AddHandler ctl.ButtonClicked, AddressOf OnItemSelected
            AddHandler ctl.CustomButtonClicked, AddressOf OnItemEditRequested
        End If

        PlotRenderer3.DrawLinePreview(0, ctl, GroupBut)

    End Sub

    Private Sub BindSplitButtonSymbol(ByRef ctl As SplitButton, ByRef SymbolButton As LegendStructures.SymbolStructure)

        If _isInitialized = False Then
            AddHandler ctl.ButtonClicked, AddressOf ApplySymbolImage
            AddHandler ctl.CustomButtonClicked, AddressOf UpdateExtraSymbolImage
            AddHandler ctl.GetWindowReady, AddressOf PickSymbolImage
        End If

        PlotFormFactory.DrawSymbolImage(3, SymbolButton, ctl.Image)

    End Sub

End Class
End Namespace
