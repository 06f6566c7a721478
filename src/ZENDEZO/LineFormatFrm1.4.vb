Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

#Region " Local Variables, DEFINES "


    Private _suppressEvents As Boolean

#End Region


#Region " Group Control Events "

#Region " Group selection button events "

	Private Sub OnFormatSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		' Ignored until the form has loaded, so setting the radio buttons during setup does not
		' change FormatSource.
		If _isLoaded Then
            Dim C As Windows.Forms.RadioButton = CType(sender, Windows.Forms.RadioButton)
            ' Both the radio button being cleared and the one being set raise this event; only the
            ' one being set is acted on.
            If C.Checked Then
                ' All three panels are hidden first, so exactly one is visible when the Select
                ' ends.
                GetPanelSingleLineFormat().Visible = False
                GetPanelMultipleLineFormat().Visible = False
                GetPanelSingleStyleWGroupFills().Visible = False
                Select Case C.Name
                    Case GetRadioSingleLine().Name
                        GetPanelSingleLineFormat().Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
                    Case GetRadioMultipleLines().Name
                        GetPanelMultipleLineFormat().Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.Multiple
                    Case GetRadioSingleStyleWGroupFills().Name
                        GetPanelSingleStyleWGroupFills().Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.Group
                End Select
                RefreshView()
            End If
		End If

	End Sub

    Private Sub OnButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tmpCtl As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim CaptionExt As String = ""
        ' The group number comes from the trailing integer of the button's name, not from its
        ' position in SplitButtons, and it is stored in LineGroups.Grp for the calls below.
        Call Reporting.SeriesModule.SplitTrailingInteger(tmpCtl.Name, CaptionExt, LineGroups.Grp)

        If UseAlternateMode Then
            ' SelectedIndex is zero-based while presets are numbered from 1, so selecting the
            ' first entry loads preset 1.
            Call Reporting.PlotRenderer3.LoadLinePresetLimited(CInt(tmpCtl.SelectedIndex) + 1, LineGroups.Group(LineGroups.Grp))
        Else
            Call Reporting.PlotRenderer3.LoadLinePreset(CInt(tmpCtl.SelectedIndex) + 1, LineGroups.Group(LineGroups.Grp))
            ' Only the standard mode reorders the lines after a preset is applied; the alternate
            ' mode leaves the order as it is.
            Call Reporting.NumberParser2.MoveLineToFront(LineGroups)
        End If
        Call Reporting.AxisHelper.DrawLinePreview(LineGroups, tmpCtl)
        RefreshView()

    End Sub

	Private Sub OnCustomButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

		Dim tmpCtl As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)

		Dim Caption As String = ""
		Dim CaptionExt As String = ""
        Call Reporting.SeriesModule.SplitTrailingInteger(tmpCtl.Name, Caption, LineGroups.Grp)

		If UseAlternateMode Then

			' Group 0 and the last group (DefaultEndIndex) get fixed captions and always pass
			' False for edit-only; only the groups in between show their number in the caption and
			' honour AllowEditOnly.
			If LineGroups.Grp = 0 Then
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179960)
                Call Reporting.AxisHelper.ShowLineStyle3DDialog(0, CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, False, _currentFormType)

			ElseIf LineGroups.Grp = Reporting.GlobalSettings.DefaultEndIndex Then
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179973)
                Call Reporting.AxisHelper.ShowLineStyle3DDialog(0, CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, False, _currentFormType)

			Else
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179990) & LineGroups.Grp & Reporting.StringTable.ReadString(37224)
                Call Reporting.AxisHelper.ShowLineStyle3DDialog(0, CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, AllowEditOnly, _currentFormType)
			End If

		Else
            If LineGroups.Grp = 0 Then
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179960)
                Call Reporting.AxisHelper.ShowLineStyleDialog(CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, False, _currentFormType)

            ElseIf LineGroups.Grp = Reporting.GlobalSettings.DefaultEndIndex Then
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179973)
                Call Reporting.AxisHelper.ShowLineStyleDialog(CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, False, _currentFormType)

            Else
                CaptionExt = BaseTitle & Reporting.StringTable.ReadString(179990) & LineGroups.Grp & Reporting.StringTable.ReadString(37224)
                Call Reporting.AxisHelper.ShowLineStyleDialog(CaptionExt, tmpCtl, LineGroups, LineAddEnds, ButtonSuffix, FillGroups, AllowEditOnly, _currentFormType)
            End If
        End If
        RefreshView()
	End Sub

	Private Sub OnGetWindowReady(ByVal sender As Object, ByVal e As System.EventArgs)

		If UseAlternateMode Then
            Call Reporting.PlotRenderer3.ApplyStandardLayout(0, CType(sender, RenlevoControls.SplitButton))
		Else
            Call Reporting.PlotRenderer3.ConfigureSplitButtonVariant(0, CType(sender, RenlevoControls.SplitButton))
		End If

	End Sub

#End Region

	Private Sub OnCancelClicked(ByVal sender As Object, ByVal e As System.EventArgs)
		DialogAccepted = False
		Me.Close()

	End Sub

    Private Sub OnOkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' DialogAccepted stays False unless OK is clicked.
        DialogAccepted = True
        Me.Close()
    End Sub

#End Region

#Region " Form & UpDown Control Events "

#Region " Form Load Events "


	Private Sub RefreshView()

        Select Case _currentIndex
            Case 0
                Reporting.PlotFormFactory.ApplyLineGroups(_isLoaded, FormType, LineGroups)
            Case 1
                Reporting.PlotFormFactory.OpenFormWithLineEnds(_isLoaded, FormType, LineAddEnds)
        End Select
        ' Reset to 0 after every refresh, so a spin-box change routes one update to the line ends
        ' and every later refresh goes back to pushing LineGroups.
        _currentIndex = 0

	End Sub

	Private Sub OnFormResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim container As Windows.Forms.SplitContainer = GetSplitContainer1()
        ' The container is changed by reference and then written back through the setter.
        Call Reporting.ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, container)
        SetSplitContainer1(container)

	End Sub

#Region " Public methods, subs and functions mimic Platspec methods"
	Public Sub GhostReset()

		' Only the line groups go back to their start state; LineAddEnds keeps whatever the spin
		' boxes last set.
		LineGroups = CType(InitialLineGroups.Clone, Reporting.LegendStructures.LineGroupsStructure)
        Call RefreshView()

	End Sub

#End Region

	Private Sub RefreshAllGroups()
        For i As Integer = 0 To Reporting.GlobalSettings.DefaultEndIndex
            ' This loop changes LineGroups.Grp as it goes and leaves it at DefaultEndIndex when it
            ' finishes.
            LineGroups.Grp = i
            Call Reporting.AxisHelper.DrawLinePreview(LineGroups, SplitButtons(i))
            ' Lets pending messages run at groups 0, 12, 24 and so on, so the form keeps painting
            ' while all previews are drawn.
            If i Mod 12 = 0 Then
                Application.DoEvents()
            End If
        Next
        RefreshView()
	End Sub

	Private Sub OnAddValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		If _isLoaded Then
            Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
                Case GetSpinAddStart().Name
                    ' Setting this to 1 before RefreshView sends LineAddEnds to the view instead
                    ' of LineGroups; RefreshView then clears it again.
                    _currentIndex = 1
                    LineAddEnds.AddToStart = CInt(GetSpinAddStart().Value)
                Case GetSpinAddEnd().Name
                    _currentIndex = 1
                    LineAddEnds.AddToEnd = CInt(GetSpinAddEnd().Value)
            End Select
            RefreshView()
		End If

	End Sub

	Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)

		If _isLoaded Then
            ' The splitter may be moved to shrink the panel but never past its starting distance.
            If GetSplitContainer1().SplitterDistance > InitialSplitterDistance Then
                GetSplitContainer1().SplitterDistance = InitialSplitterDistance
            End If
            ' OnFormResized reads this saved distance to apply the collapse state again after a
            ' resize.
            SavedSplitterDistance = GetSplitContainer1().SplitterDistance
            Dim container As Windows.Forms.SplitContainer = GetSplitContainer1()
            Call Reporting.ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, container)
            SetSplitContainer1(container)
		End If

	End Sub

	Private Sub CreateSplitButtons()
		' ReDim to DefaultEndIndex gives slots 0 to DefaultEndIndex. The assignments below fill 0
		' to 101, so any slot above 101 stays Nothing and the AddHandler loop in OnFormLoad would
		' throw on it.
		ReDim SplitButtons(Reporting.GlobalSettings.DefaultEndIndex)
		' The position in this array is the group number that RefreshAllGroups previews on each
		' button.
		SplitButtons(0) = get_SplitButton01()
		SplitButtons(1) = get_SplitButton02()
		SplitButtons(2) = get_SplitButton15()
		SplitButtons(3) = get_SplitButton28()
		SplitButtons(4) = get_SplitButton26()
		SplitButtons(5) = get_SplitButton14()
		SplitButtons(6) = get_SplitButton04()
		SplitButtons(7) = get_SplitButton09()
		SplitButtons(8) = get_SplitButton18()
		SplitButtons(9) = GetSplitButton02()
		SplitButtons(10) = get_SplitButton17()
		SplitButtons(11) = get_SplitButton07()
		SplitButtons(12) = get_SplitButton05()
		SplitButtons(13) = get_SplitButton16()
		SplitButtons(14) = get_SplitButton30()
		SplitButtons(15) = get_SplitButton22()
		SplitButtons(16) = get_SplitButton13()
		SplitButtons(17) = get_SplitButton03()
		SplitButtons(18) = get_SplitButton11()
		SplitButtons(19) = get_SplitButton19()
		SplitButtons(20) = get_SplitButton24()
		SplitButtons(21) = GetSplitButton14()
		SplitButtons(22) = GetSplitButton22()
		SplitButtons(23) = GetSplitButton18()
		SplitButtons(24) = GetSplitButton12()
		SplitButtons(25) = GetSplitButton08()
		SplitButtons(26) = GetSplitButton10()
		SplitButtons(27) = GetSplitButton16()
		SplitButtons(28) = GetSplitButton20()
		SplitButtons(29) = GetFormButton10()
		SplitButtons(30) = GetFormButton16()
		SplitButtons(31) = GetFormButton14()
		SplitButtons(32) = GetFormButton09()
		SplitButtons(33) = GetFormButton06()
		SplitButtons(34) = GetFormButton07()
		SplitButtons(35) = GetFormButton12()
		SplitButtons(36) = GetFormButton15()
		SplitButtons(37) = GetFormButton18()
		SplitButtons(38) = get_FourthSplitButton()
		SplitButtons(39) = GetFormButton28()
		SplitButtons(40) = GetFormButton24()
		SplitButtons(41) = GetFormButton20()
		SplitButtons(42) = GetFormButton22()
		SplitButtons(43) = GetFormButton26()
		SplitButtons(44) = get_SecondSplitButton()
		SplitButtons(45) = get_TwelfthSplitButton()
		SplitButtons(46) = get_TwentiethSplitButton()
		SplitButtons(47) = get_SixteenthSplitButton()
		SplitButtons(48) = get_TenthSplitButton()
		SplitButtons(49) = get_SixthSplitButton()
		SplitButtons(50) = get_EighthSplitButton()
		SplitButtons(51) = get_FourteenthSplitButton()
		SplitButtons(52) = get_EighteenthSplitButton()
		SplitButtons(53) = get_ThirteenthSplitButton()
		SplitButtons(54) = get_FifthSplitButton()
		SplitButtons(55) = get_NinthSplitButton()
		SplitButtons(56) = get_FifteenthSplitButton()
		SplitButtons(57) = get_NineteenthSplitButton()
		SplitButtons(58) = get_SeventeenthSplitButton()
		SplitButtons(59) = get_EleventhSplitButton()
		SplitButtons(60) = get_SeventhSplitButton()
		SplitButtons(61) = GetFormButton25()
		SplitButtons(62) = GetFormButton17()
		SplitButtons(63) = GetFormButton21()
		SplitButtons(64) = GetFormButton27()
		SplitButtons(65) = get_ThirdSplitButton()
		SplitButtons(66) = get_FirstSplitButton()
		SplitButtons(67) = GetFormButton23()
		SplitButtons(68) = GetFormButton19()
		SplitButtons(69) = GetFormButton11()
		SplitButtons(70) = GetFormButton05()
		SplitButtons(71) = GetFormButton08()
		SplitButtons(72) = GetFormButton13()
		SplitButtons(73) = GetFormButton04()
		SplitButtons(74) = GetFormButton03()
		SplitButtons(75) = GetFormButton02()
		SplitButtons(76) = GetFormButton01()
		SplitButtons(77) = GetSplitButton15()
		SplitButtons(78) = GetSplitButton07()
		SplitButtons(79) = GetSplitButton11()
		SplitButtons(80) = GetSplitButton17()
		SplitButtons(81) = GetSplitButton21()
		SplitButtons(82) = GetSplitButton19()
		SplitButtons(83) = GetSplitButton13()
		SplitButtons(84) = GetSplitButton09()
		SplitButtons(85) = GetSplitButton06()
		SplitButtons(86) = GetSplitButton05()
		SplitButtons(87) = GetSplitButton04()
		SplitButtons(88) = GetSplitButton03()
		SplitButtons(89) = get_SplitButton27()
		SplitButtons(90) = get_SplitButton20()
		SplitButtons(91) = get_SplitButton23()
		SplitButtons(92) = get_SplitButton29()
		SplitButtons(93) = GetSplitButton01()
		SplitButtons(94) = get_SplitButton31()
		SplitButtons(95) = get_SplitButton25()
		SplitButtons(96) = get_SplitButton21()
		SplitButtons(97) = get_SplitButton12()
		SplitButtons(98) = get_SplitButton10()
		SplitButtons(99) = get_SplitButton08()
		SplitButtons(100) = get_SplitButton06()
		SplitButtons(101) = GetButtonLine101()
	End Sub


	Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The timer is turned off before any previews are drawn.
        get_RefreshTimer().Enabled = False
        ' Handlers are attached only when events are not suppressed; the previews are drawn either
        ' way. SplitButtons must already be filled when this runs.
        If Not _suppressEvents Then
            For i As Integer = 0 To Reporting.GlobalSettings.DefaultEndIndex

			    AddHandler SplitButtons(i).ButtonClicked, AddressOf OnButtonClicked
			    AddHandler SplitButtons(i).CustomButtonClicked, AddressOf OnCustomButtonClicked
			    AddHandler SplitButtons(i).GetWindowReady, AddressOf OnGetWindowReady
		    Next
        End If

        RefreshAllGroups()

	End Sub

#End Region

#End Region

End Class
End Namespace
