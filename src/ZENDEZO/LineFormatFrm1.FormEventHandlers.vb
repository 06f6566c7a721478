' Hosts the event handlers of a line-format dialog that edits a LineGroups structure and its
' LineAddEnds values through radio buttons, spin boxes and an array of split buttons, one button
' per group index. The split-button handlers take a group index from the clicked button and write
' it to LineGroups.Grp, change that group through a preset or a style dialog, and redraw the
' button's preview. Every change ends in RefreshView, which uses _currentIndex to decide whether
' to push the line groups or the add-ends values to the plot form. CreateSplitButtons must fill
' SplitButtons before the RefreshTimer tick, which attaches the button handlers and draws every
' preview.
Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

#Region " Local Variables, DEFINES "


    ''' <summary>
    ''' When True, the timer-driven load step skips attaching the split-button handlers but still
    ''' redraws every group.
    ''' </summary>
    Private _suppressEvents As Boolean

#End Region


#Region " Group Control Events "

#Region " Group selection button events "

	''' <summary>
	''' Checking one radio button also unchecks another, and both raise this event, so only the
	''' checked sender is acted on. All three panels are hidden first, so exactly one stays visible
	''' once the case matching the sender's name runs. Events raised before _isLoaded is set are
	''' ignored.
	''' </summary>
	Private Sub OnFormatSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		If _isLoaded Then
            Dim C As Windows.Forms.RadioButton = CType(sender, Windows.Forms.RadioButton)
            If C.Checked Then
                PanelSingleLineFormat.Visible = False
                PanelMultipleLineFormat.Visible = False
                PanelSingleStyleWGroupFills.Visible = False
                Select Case C.Name
                    Case RadioSingleLine.Name
                        PanelSingleLineFormat.Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
                    Case RadioMultipleLines.Name
                        PanelMultipleLineFormat.Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.Multiple
                    Case RadioSingleStyleWGroupFills.Name
                        PanelSingleStyleWGroupFills.Visible = True
                        LineGroups.FormatSource = Enums._ObjectFormatSource.Group
                End Select
                RefreshView()
            End If
		End If

	End Sub

    Private Sub OnButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tmpCtl As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim CaptionExt As String = ""
        ' The control's name and LineGroups.Grp are passed here, and the lines below use
        ' LineGroups.Grp as the index of the group to change.
        Call Reporting.SeriesModule.SplitTrailingInteger(tmpCtl.Name, CaptionExt, LineGroups.Grp)

        If UseAlternateMode Then
            ' The preset number is one-based. Selecting the first drop-down item (SelectedIndex 0)
            ' loads preset 1.
            Call Reporting.PlotRenderer3.LoadLinePresetLimited(CInt(tmpCtl.SelectedIndex) + 1, LineGroups.Group(LineGroups.Grp))
        Else
            Call Reporting.PlotRenderer3.LoadLinePreset(CInt(tmpCtl.SelectedIndex) + 1, LineGroups.Group(LineGroups.Grp))
            ' Only the standard mode calls MoveLineToFront after loading the preset. The alternate
            ' mode loads the limited preset and stops there.
            Call Reporting.NumberParser2.MoveLineToFront(LineGroups)
        End If
        ' The preview is redrawn on the clicked button itself, before the whole view is refreshed.
        Call Reporting.AxisHelper.DrawLinePreview(LineGroups, tmpCtl)
        RefreshView()

    End Sub

	Private Sub OnCustomButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

		Dim tmpCtl As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)

		Dim Caption As String = ""
		Dim CaptionExt As String = ""
        Call Reporting.SeriesModule.SplitTrailingInteger(tmpCtl.Name, Caption, LineGroups.Grp)

		If UseAlternateMode Then

			' The dialog caption and edit flag depend on where the group sits. Group 0 and group
			' DefaultEndIndex each use their own string and always pass False. Any other group
			' puts its number into the caption and passes AllowEditOnly. For example, Grp = 5
			' gives BaseTitle, then string 179990, then "5", then string 37224.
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
            ' These are the same three caption cases as the alternate branch, but they open the
            ' plain style dialog, which takes no leading 0 argument.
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

	''' <summary>
	''' Prepares the split button that raised the event. The layout routine depends on
	''' UseAlternateMode, and group 0 is always passed whichever button it is.
	''' </summary>
	Private Sub OnGetWindowReady(ByVal sender As Object, ByVal e As System.EventArgs)

		If UseAlternateMode Then
            Call Reporting.PlotRenderer3.ApplyStandardLayout(0, CType(sender, RenlevoControls.SplitButton))
		Else
            Call Reporting.PlotRenderer3.ConfigureSplitButtonVariant(0, CType(sender, RenlevoControls.SplitButton))
		End If

	End Sub

#End Region

	Private Sub OnCancelClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
		' DialogAccepted is set before Close, so its value is already in place while the form's
		' closing events run.
		DialogAccepted = False
		Me.Close()

	End Sub

    Private Sub OnOkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' This flag is set before Close for the same reason as in the handler above.
        DialogAccepted = True
        Me.Close()
    End Sub

#End Region

#Region " Form & UpDown Control Events "

#Region " Form Load Events "


	''' <summary>
	''' A _currentIndex of 0 pushes the line groups and 1 pushes the add-ends values. Any other
	''' value pushes nothing. The index is then reset to 0, so a refresh that follows a spin-box
	''' change applies only once, and the next refresh goes back to the line groups.
	''' </summary>
	Private Sub RefreshView()

        Select Case _currentIndex
            Case 0
                Reporting.PlotFormFactory.ApplyLineGroups(_isLoaded, FormType, LineGroups)
            Case 1
                Reporting.PlotFormFactory.OpenFormWithLineEnds(_isLoaded, FormType, LineAddEnds)
        End Select
        _currentIndex = 0

	End Sub

	Private Sub OnFormResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim container As Windows.Forms.SplitContainer = SplitContainer1
        ' SavedSplitterDistance is the position kept by OnSplitterMoved, so a resize reapplies the
        ' last accepted splitter position through the same helper. The local is assigned back to
        ' the field after the call.
        Call Reporting.ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, container)
        SplitContainer1 = container

	End Sub

#Region " Public methods, subs and functions mimic Platspec methods"
	Public Sub GhostReset()

		' A clone is assigned rather than InitialLineGroups itself, so LineGroups never becomes
		' the same object as the saved initial state, and a later reset still has it to copy from.
		LineGroups = CType(InitialLineGroups.Clone, Reporting.LegendStructures.LineGroupsStructure)
        Call RefreshView()

	End Sub

#End Region

	Private Sub RefreshAllGroups()
        ' The range is inclusive, so DefaultEndIndex + 1 groups are drawn. Grp is set before each
        ' draw so the preview call works on group i. On exit Grp is left at DefaultEndIndex.
        For i As Integer = 0 To Reporting.GlobalSettings.DefaultEndIndex
            LineGroups.Grp = i
            Call Reporting.AxisHelper.DrawLinePreview(LineGroups, SplitButtons(i))
            ' Pending messages are pumped at i = 0, 12, 24 and so on, which keeps the form
            ' responsive during the long redraw.
            If i Mod 12 = 0 Then
                Application.DoEvents()
            End If
        Next
        RefreshView()
	End Sub

	Private Sub OnAddValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		If _isLoaded Then
            Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
                Case SpinAddStart.Name
                    ' Setting the index to 1 makes the next RefreshView push LineAddEnds instead
                    ' of the line groups.
                    _currentIndex = 1
                    LineAddEnds.AddToStart = CInt(SpinAddStart.Value)
                Case SpinAddEnd.Name
                    _currentIndex = 1
                    LineAddEnds.AddToEnd = CInt(SpinAddEnd.Value)
            End Select
            RefreshView()
		End If

	End Sub

	Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

		If _isLoaded Then
            ' The splitter can never move past its initial distance. For example, with an initial
            ' distance of 200, a drag to 260 is set back to 200, and 200 is saved. Setting the
            ' distance here can raise this event again, but the new value no longer exceeds the
            ' limit, so it is stored unchanged.
            If SplitContainer1.SplitterDistance > InitialSplitterDistance Then
                SplitContainer1.SplitterDistance = InitialSplitterDistance
            End If
            SavedSplitterDistance = SplitContainer1.SplitterDistance
            Dim container As Windows.Forms.SplitContainer = SplitContainer1
            Call Reporting.ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, container)
            SplitContainer1 = container
		End If

	End Sub

	Private Sub CreateSplitButtons()
		' The array gets indexes 0 to DefaultEndIndex, and index i is the button for group i in
		' RefreshAllGroups and in the timer handler. The assignments run to index 101, so
		' DefaultEndIndex must be at least 101.
		ReDim SplitButtons(Reporting.GlobalSettings.DefaultEndIndex)
		SplitButtons(0) = SplitButton01
		SplitButtons(1) = SplitButton02
		SplitButtons(2) = SplitButton15
		SplitButtons(3) = SplitButton28
		SplitButtons(4) = SplitButton26
		SplitButtons(5) = SplitButton14
		SplitButtons(6) = SplitButton04
		SplitButtons(7) = SplitButton09
		SplitButtons(8) = SplitButton18
		SplitButtons(9) = SplitButton02
		SplitButtons(10) = SplitButton17
		SplitButtons(11) = SplitButton07
		SplitButtons(12) = SplitButton05
		SplitButtons(13) = SplitButton16
		SplitButtons(14) = SplitButton30
		SplitButtons(15) = SplitButton22
		SplitButtons(16) = SplitButton13
		SplitButtons(17) = SplitButton03
		SplitButtons(18) = SplitButton11
		SplitButtons(19) = SplitButton19
		SplitButtons(20) = SplitButton24
		SplitButtons(21) = SplitButton14
		SplitButtons(22) = SplitButton22
		SplitButtons(23) = SplitButton18
		SplitButtons(24) = SplitButton12
		SplitButtons(25) = SplitButton08
		SplitButtons(26) = SplitButton10
		SplitButtons(27) = SplitButton16
		SplitButtons(28) = SplitButton20
		SplitButtons(29) = FormButton10
		SplitButtons(30) = FormButton16
		SplitButtons(31) = FormButton14
		SplitButtons(32) = FormButton09
		SplitButtons(33) = FormButton06
		SplitButtons(34) = FormButton07
		SplitButtons(35) = FormButton12
		SplitButtons(36) = FormButton15
		SplitButtons(37) = FormButton18
		SplitButtons(38) = FourthSplitButton
		SplitButtons(39) = FormButton28
		SplitButtons(40) = FormButton24
		SplitButtons(41) = FormButton20
		SplitButtons(42) = FormButton22
		SplitButtons(43) = FormButton26
		SplitButtons(44) = SecondSplitButton
		SplitButtons(45) = TwelfthSplitButton
		SplitButtons(46) = TwentiethSplitButton
		SplitButtons(47) = SixteenthSplitButton
		SplitButtons(48) = TenthSplitButton
		SplitButtons(49) = SixthSplitButton
		SplitButtons(50) = EighthSplitButton
		SplitButtons(51) = FourteenthSplitButton
		SplitButtons(52) = EighteenthSplitButton
		SplitButtons(53) = ThirteenthSplitButton
		SplitButtons(54) = FifthSplitButton
		SplitButtons(55) = NinthSplitButton
		SplitButtons(56) = FifteenthSplitButton
		SplitButtons(57) = NineteenthSplitButton
		SplitButtons(58) = SeventeenthSplitButton
		SplitButtons(59) = EleventhSplitButton
		SplitButtons(60) = SeventhSplitButton
		SplitButtons(61) = FormButton25
		SplitButtons(62) = FormButton17
		SplitButtons(63) = FormButton21
		SplitButtons(64) = FormButton27
		SplitButtons(65) = ThirdSplitButton
		SplitButtons(66) = FirstSplitButton
		SplitButtons(67) = FormButton23
		SplitButtons(68) = FormButton19
		SplitButtons(69) = FormButton11
		SplitButtons(70) = FormButton05
		SplitButtons(71) = FormButton08
		SplitButtons(72) = FormButton13
		SplitButtons(73) = FormButton04
		SplitButtons(74) = FormButton03
		SplitButtons(75) = FormButton02
		SplitButtons(76) = FormButton01
		SplitButtons(77) = SplitButton15
		SplitButtons(78) = SplitButton07
		SplitButtons(79) = SplitButton11
		SplitButtons(80) = SplitButton17
		SplitButtons(81) = SplitButton21
		SplitButtons(82) = SplitButton19
		SplitButtons(83) = SplitButton13
		SplitButtons(84) = SplitButton09
		SplitButtons(85) = SplitButton06
		SplitButtons(86) = SplitButton05
		SplitButtons(87) = SplitButton04
		SplitButtons(88) = SplitButton03
		SplitButtons(89) = SplitButton27
		SplitButtons(90) = SplitButton20
		SplitButtons(91) = SplitButton23
		SplitButtons(92) = SplitButton29
		SplitButtons(93) = SplitButton01
		SplitButtons(94) = SplitButton31
		SplitButtons(95) = SplitButton25
		SplitButtons(96) = SplitButton21
		SplitButtons(97) = SplitButton12
		SplitButtons(98) = SplitButton10
		SplitButtons(99) = SplitButton08
		SplitButtons(100) = SplitButton06
		SplitButtons(101) = ButtonLine101
	End Sub


	Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        ' The timer is disabled first, so this setup runs once for each time the timer is enabled.
        RefreshTimer.Enabled = False
        If Not _suppressEvents Then
            For i As Integer = 0 To Reporting.GlobalSettings.DefaultEndIndex

			    ' SplitButtons must already be filled by CreateSplitButtons, because every index
			    ' up to DefaultEndIndex gets the three handlers.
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
