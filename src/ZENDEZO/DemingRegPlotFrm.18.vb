Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Axes 2 and 3 share one pair of flags and axes 0 and 1 share the other. Any active tick, grid
    ''' or reference element on either axis of a pair sets its flag to 1.
    ''' </summary>
    Private Sub UpdateAxisOptionStates()
        _axis2MajorActive = 0
        _axis2MinorActive = 0
        _axis0MajorActive = 0
        _axis0MinorActive = 0



        If Plot.Axis(2).TickMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(3).TickMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(2).GridMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(3).GridMinor.Active Then _axis2MinorActive = 1

        If Plot.Axis(0).TickMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(1).TickMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(0).GridMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(1).GridMinor.Active Then _axis0MinorActive = 1

        If Plot.Axis(2).TickMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(2).GridMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(2).Ref.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).TickMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).GridMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).Ref.Active Then _axis2MajorActive = 1

        If Plot.Axis(0).TickMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(0).GridMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(0).Ref.Active Then _axis0MajorActive = 1

        If Plot.Axis(1).TickMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(1).GridMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(1).Ref.Active = 1 Then _axis0MajorActive = 1

        ' This must follow the checks above. A Scale of 2 on axis 1 clears both flags for axes 0
        ' and 1, even if elements on those axes are active.
        Select Case Plot.Axis(1).Scale
            Case 1
            Case 2
                _axis0MajorActive = 0
                _axis0MinorActive = 0
        End Select
        ' A Scale of 2 on axis 2 clears both flags for axes 2 and 3 in the same way.
        Select Case Plot.Axis(2).Scale
            Case 1
            Case 2
                _axis2MajorActive = 0
                _axis2MinorActive = 0
        End Select

        If _axis2MajorActive = 0 Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If

        If _axis0MajorActive = 0 Then
            Button2.Enabled = False
        Else
            Button2.Enabled = True
        End If
        If _axis2MinorActive = 0 Then
            Button5.Enabled = False
        Else
            Button5.Enabled = True
        End If


        If _axis0MinorActive = 0 Then
            GetButton153.Enabled = False
        Else
            GetButton153.Enabled = True

        End If


    End Sub

    Private Sub PopulateLineList(ByVal Line As Integer)
        GetCheckedListBox05.Items.Clear()
        Dim I As Integer
        Dim C As Boolean
        For I = 1 To Plot.NumLines
            If Plot.Line(I).Active = 0 Then
                C = False
            Else
                C = True
            End If
            GetCheckedListBox05.Items.Add(StringTable.ReadString(62018) & I.ToString, C)
        Next
        ' _flagE is True only around this assignment, so it marks a selection change made here
        ' rather than by the user.
        _flagE = True
        GetCheckedListBox05.SelectedIndex = Line
        _flagE = False

    End Sub
    Private Sub PopulateVLabelList(ByVal Line As Integer)
        GetCheckedListBox03.Items.Clear()
        Dim Cntr As Integer = 0
        Dim I As Integer
        ' Cntr never exceeds NumVLab as long as NumVLab is at least NumLines, so this bound holds.
        ReDim Preserve _indexArrayC(Plot.Legend.NumVLab)
        Dim C As Boolean
        For I = 1 To Plot.NumLines
            If Plot.Line(I).Active = 1 Then
                Cntr += 1
                _indexArrayC(Cntr) = I
                If Plot.Legend.ValueLabels2(I).Show = 0 Then
                    C = False
                Else
                    C = True
                End If
                GetCheckedListBox03.Items.Add(StringTable.ReadString(62018) & I.ToString, C)
            End If
        Next
        Dim J As Integer

        For J = Plot.NumLines + 1 To Plot.Legend.NumVLab
            Cntr += 1
            _indexArrayC(Cntr) = J

            If Plot.Legend.ValueLabels2(J).Show = 0 Then
                C = False
            Else
                C = True
            End If
            GetCheckedListBox03.Items.Add(Plot.Legend.ValueLabels2(J).RefLineLabel, C)
        Next
        If Cntr > 0 Then
            GetCheckedListBox03.SelectedIndex = 0
        End If


    End Sub
    Private Sub PopulateCommentList(ByVal Com As Integer)
        GetCheckedListBox07.Items.Clear()
        Dim I As Integer
        Dim C As Boolean
        For I = 1 To Plot.Labs.NumComments
            C = If(Plot.Labs.Comments(I).Active = 0, False, True)
            GetCheckedListBox07.Items.Add(Plot.Labs.Comments(I).Text, C)
        Next
        Com = SpecialFunctions.CountCombinations(Com, Plot.Labs.NumComments - 1)
        GetCheckedListBox07.SelectedIndex = Com
    End Sub
    Private Sub PopulateGroupLabelList(ByVal g As Integer)
        GetCheckedListBox04.Items.Clear()
        Dim I As Integer
        Dim St As String
        Dim C As Boolean
        ' Rows follow GroupOrder, so the text shows the group number rather than the row position.
        ' g is a 0-based row position.
        For I = 1 To Plot.Legend.NumGLab

            St = StringTable.ReadString(62041) & Plot.Legend.GroupOrder(I).ToString
            C = True
            If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(I)).Show = 0 Then C = False
            GetCheckedListBox04.Items.Add(St, C)
        Next
        GetCheckedListBox04.SelectedIndex = g
    End Sub

    Private Sub PopulateExtraGroupList(ByVal Index As Integer)
        GetCheckedListBox06.Items.Clear()
        Dim I As Integer
        Dim C As Boolean

        For I = 1 To Plot.ExtraSymbols.NumGroups
            C = If(Plot.ExtraSymbols.Ref(I).Active, True, False)
            GetCheckedListBox06.Items.Add(StringTable.ReadString(62054) & I.ToString, C)
        Next
        Dim Ind As Integer = SpecialFunctions.Add(Index - 1, 0)
        GetCheckedListBox06.SelectedIndex = Ind


    End Sub
    ''' <summary>
    ''' _indexArrayB maps a 1-based list position to a reference index and skips inactive
    ''' references. The check state comes from Legend.SLab, not from Ref.
    ''' </summary>
    Private Sub PopulateRefList(ByVal Ref As Integer)
        Dim I As Integer
        Dim Cntr As Integer = 0
        Dim C As Boolean
        GetCheckedListBox02.Items.Clear()
        ReDim Preserve _indexArrayB(Plot.ExtraSymbols.NumRefs)
        For I = 1 To Plot.ExtraSymbols.NumRefs
            If Plot.ExtraSymbols.Ref(I).Active Then
                Cntr += 1
                _indexArrayB(Cntr) = I
                C = If(Plot.Legend.SymbolLabels(I).Show = 0, False, True)
                GetCheckedListBox02.Items.Add(StringTable.ReadString(62054) & I.ToString, C)
            End If
        Next
        ' This selects the row whose reference equals Ref, or the first row if Ref is not listed.
        ' For example, with active references 1, 3 and 4, Ref = 3 gives index 1 and Ref = 2 gives
        ' index 0.
        If Cntr > 0 Then
            Dim J As Integer = 0
            ' _flagD is True only while the selection is set here.
            _flagD = True
            For I = 1 To Cntr
                If _indexArrayB(I) = Ref Then
                    GetCheckedListBox02.SelectedIndex = I - 1
                    J = 1
                    Exit For
                End If
            Next
            If J = 0 Then
                Try
                    GetCheckedListBox02.SelectedIndex = 0
                Catch
                End Try
            End If
            _flagD = False
        End If
    End Sub


    ''' <summary>
    ''' Handlers are added only while _eventsEnabled is False. Each call in that state adds another
    ''' subscription, so binding twice before it turns True makes the handler run more than once per
    ''' event.
    ''' </summary>
    Private Overloads Sub BindSpinBox(ByRef e As RenlevoControls.SpinBoxNC, ByVal Val As Double)
        If Not _eventsEnabled Then AddHandler e.ValueChanged, AddressOf SpinBoxValueChanged
        ' The handler is attached before the value is set, so any change event this assignment
        ' raises reaches SpinBoxValueChanged. CDec throws for NaN, infinity or values outside the
        ' Decimal range.
        e.Value = CDec(Val)
    End Sub
    Private Overloads Sub BindSpinBox(ByRef e As RenlevoControls.SpinBoxNC, ByVal Val As Integer)
        If Not _eventsEnabled Then AddHandler e.ValueChanged, AddressOf SpinBoxValueChanged
        e.Value = CDec(Val)
    End Sub
    Private Sub BindButtonClick(ByRef e As Button)
        If Not _eventsEnabled Then AddHandler e.Click, AddressOf Preferences_Click
    End Sub
    Private Sub BindSplitButtonFill(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.FillStructure)
        If Not _eventsEnabled Then
            AddHandler e.ButtonClicked, AddressOf HandleFillColorChanged
            AddHandler e.CustomButtonClicked, AddressOf HandleFillColorClick
            AddHandler e.GetWindowReady, AddressOf ResetFillColor
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, e, B)
    End Sub

    ''' <summary>
    ''' Any nonzero Val checks the box and enables Win; zero unchecks it and disables Win. Changing
    ''' Checked raises CheckedChanged to the handler attached just above.
    ''' </summary>
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Win As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Val = 0 Then
            Win.Enabled = False
            FF.Checked = False
        Else
            Win.Enabled = True
            FF.Checked = True
        End If
    End Sub
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Box1 As Control, ByRef Box2 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Val = 0 Then
            Box1.Enabled = False
            Box2.Enabled = False
            FF.Checked = False
        Else
            Box1.Enabled = True
            Box2.Enabled = True
            FF.Checked = True
        End If
    End Sub
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Box1 As Control, ByRef Box2 As Control, ByRef Box3 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Val = 0 Then
            Box1.Enabled = False
            Box2.Enabled = False
            Box3.Enabled = False
            FF.Checked = False
        Else
            Box1.Enabled = True
            Box2.Enabled = True
            Box3.Enabled = True
            FF.Checked = True
        End If
    End Sub

    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Var As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Var = 0 Then
            FF.Checked = False
        Else
            FF.Checked = True
        End If
    End Sub
    Private Overloads Sub BindCheckBoxPair(ByRef FF As CheckBox, ByRef Ch As CheckBox, ByRef win As Control, ByRef Val As Integer)
        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler Ch.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(FF, Ch, win, Val)
    End Sub

    Private Overloads Sub BindCheckBoxPair(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(RefCheck, FF, Win, Val)
        PlotRenderer3.SetCheckBoxesFromState(RefCheck, FF, Win2, Val)
    End Sub

    ''' <summary>
    ''' Min drives RefCheck and Win, Maj drives FF and Win2, and Win3 depends on both.
    ''' </summary>
    Private Sub BindCheckBoxPairGroup(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Win3 As Control, ByRef Min As Integer, ByRef Maj As Integer)
        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        PlotRenderer3.SetControlFromCheckBox(RefCheck, Win, Min)
        PlotRenderer3.SetControlFromCheckBox(FF, Win2, Maj)
        PlotRenderer3.SyncCheckBoxesWithFlags(RefCheck, FF, Win3, Min, Maj)
    End Sub

    Private Sub BindCheckBoxQuadGroup(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Win3 As Control, ByRef Win4 As Control, ByRef Min As Integer, ByRef Maj As Integer)

        PlotRenderer3.SetControlFromCheckBox(RefCheck, Win, Min)
        PlotRenderer3.SetControlFromCheckBox(FF, Win2, Maj)

        ' This is a bitwise Or on Integers, so any nonzero value in either flag enables Win3 and
        ' Win4.
        If (Min Or Maj) Then
            Win3.Enabled = True
            Win4.Enabled = True
        Else
            Win3.Enabled = False
            Win4.Enabled = False
        End If
        ' Handlers are attached after the initial state is applied here, so any CheckedChanged
        ' raised by the calls above fires before they are attached.
        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
    End Sub

    ''' <summary>
    ''' Leave and SelectedValueChanged share one handler, so a single edit can run it twice. The
    ''' list is filled before the text is set.
    ''' </summary>
    Private Sub BindComboBoxText(ByRef f As RenlevoControls.ComboBoxNC, ByVal e As String, ByVal g As String)

        If Not _eventsEnabled Then
            AddHandler f.Leave, AddressOf OnComboTextChanged
            AddHandler f.SelectedValueChanged, AddressOf OnComboTextChanged
        End If
        Call ChartHelpers.FillComboFromDelimited(f, e)
        f.Text = g
    End Sub


    Private Sub BindComboBoxIndex(ByRef f As RenlevoControls.ComboBoxNC, ByVal sName As String, ByVal iIndex As Integer)

        If Not _eventsEnabled Then
            AddHandler f.SelectedIndexChanged, AddressOf OnSettingComboChanged
        End If
        Call ChartHelpers.FillComboFromDelimited(f, sName)
        ' iIndex must be -1 or a valid index into the list just filled, or the assignment throws.
        ' A change raises SelectedIndexChanged to OnSettingComboChanged.
        f.SelectedIndex = iIndex
    End Sub
    Private Sub BindLineGroupsButton(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.LineGroupsStructure)
        If Not _eventsEnabled Then
            AddHandler e.GetWindowReady, AddressOf ResetLineStyle
            AddHandler e.ButtonClicked, AddressOf ApplyLineSelection
            AddHandler e.CustomButtonClicked, AddressOf EditLineSelection
        End If
        PlotRenderer3.DrawLinePreview(0, e, B)
    End Sub
    Private Sub BindSymbolButton(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.SymbolStructure)
        If Not _eventsEnabled Then
            AddHandler e.ButtonClicked, AddressOf HandleSymbolImageChanged
            AddHandler e.CustomButtonClicked, AddressOf HandleSymbolImageClick
            AddHandler e.GetWindowReady, AddressOf ResetSymbolImage
        End If
        PlotFormFactory.DrawSymbolImage(3, B, e.Image)
    End Sub
End Class
End Namespace
