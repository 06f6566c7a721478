' Builds two position-indexed arrays of the form's controls, one of fill split buttons and one of
' spin boxes, and copies each fill group's fill into the default settings when a button is
' clicked. The two setup methods bind designer controls to fixed array slots, so other code in the
' form can reach a control by slot number instead of by name. The slot is set by the line's
' position in the method, not by the digits in the control's name. Both arrays are sized from
' GlobalSettings.DefaultEndIndex. The click handler walks the groups in FillGroups, writes each
' one into GlobalSettings.DefaultPadding, and then calls SwitchApplyFill once.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FillFormatFrm
    Inherits System.Windows.Forms.Form

#Region "IsHandleCreated = True"
    ''' <summary>
    ''' Fills _fillButtons so that slot N always resolves to the same split button, whatever order
    ''' the designer declared them in.
    ''' </summary>
    Private Sub CreateSplitButtons()
        ' ReDim without Preserve throws away any earlier array, so a second call rebuilds it from
        ' scratch. The bound is the highest index, not a count. A DefaultEndIndex of 100 gives 101
        ' slots, which are exactly the slots 0 through 100 assigned below. Any slot above 100
        ' stays Nothing.
        ReDim _fillButtons(GlobalSettings.DefaultEndIndex)
        ' The mapping does not follow the name numbers. For example, slot 2 holds
        ' FormatSplitButton15, not FormatSplitButton03. Moving or editing a line changes which
        ' control that slot index reaches.
        _fillButtons(0) = FormatSplitButton01
        _fillButtons(1) = FormatSplitButton02
        _fillButtons(2) = FormatSplitButton15
        _fillButtons(3) = FormatSplitButton28
        _fillButtons(4) = FormatSplitButton26
        _fillButtons(5) = FormatSplitButton14
        _fillButtons(6) = FormatSplitButton04
        _fillButtons(7) = FormatSplitButton09
        _fillButtons(8) = FormatSplitButton18
        _fillButtons(9) = FormatSplitButton33
        _fillButtons(10) = FormatSplitButton17
        _fillButtons(11) = FormatSplitButton07
        _fillButtons(12) = FormatSplitButton05
        _fillButtons(13) = FormatSplitButton16
        _fillButtons(14) = FormatSplitButton30
        _fillButtons(15) = FormatSplitButton22
        _fillButtons(16) = FormatSplitButton13
        _fillButtons(17) = FormatSplitButton03
        _fillButtons(18) = FormatSplitButton11
        _fillButtons(19) = FormatSplitButton19
        _fillButtons(20) = FormatSplitButton24
        _fillButtons(21) = FormatSplitButton45
        _fillButtons(22) = FormatSplitButton53
        _fillButtons(23) = FormatSplitButton49
        _fillButtons(24) = FormatSplitButton43
        _fillButtons(25) = FormatSplitButton39
        _fillButtons(26) = FormatSplitButton41
        _fillButtons(27) = FormatSplitButton47
        _fillButtons(28) = FormatSplitButton51
        ' Slots 29 through 76 hold controls with word names instead of numbers. They are still
        ' reached only by position, so the name gives no hint of the slot.
        _fillButtons(29) = SplitButtonKilo
        _fillButtons(30) = SplitButtonQuebec
        _fillButtons(31) = SplitButtonOscar
        _fillButtons(32) = SplitButtonJuliet
        _fillButtons(33) = SplitButtonGolf
        _fillButtons(34) = SplitButtonHotel
        _fillButtons(35) = SplitButtonMike
        _fillButtons(36) = SplitButtonPapa
        _fillButtons(37) = SplitButtonSierra
        _fillButtons(38) = SplitButtonGale
        _fillButtons(39) = SplitButtonCedar
        _fillButtons(40) = SplitButtonYankee
        _fillButtons(41) = SplitButtonUniform
        _fillButtons(42) = SplitButtonWhiskey
        _fillButtons(43) = SplitButtonAmber
        _fillButtons(44) = SplitButtonEmber
        _fillButtons(45) = SplitButtonOak
        _fillButtons(46) = SplitButtonAspen
        _fillButtons(47) = SplitButtonSage
        _fillButtons(48) = SplitButtonMaple
        _fillButtons(49) = SplitButtonIris
        _fillButtons(50) = SplitButtonKestrel
        _fillButtons(51) = SplitButtonQuill
        _fillButtons(52) = SplitButtonWillow
        _fillButtons(53) = SplitButtonPine
        _fillButtons(54) = SplitButtonHarbor
        _fillButtons(55) = SplitButtonLark
        _fillButtons(56) = SplitButtonReed
        _fillButtons(57) = SplitButtonYarrow
        _fillButtons(58) = SplitButtonThorn
        _fillButtons(59) = SplitButtonNectar
        _fillButtons(60) = SplitButtonJuniper
        _fillButtons(61) = SplitButtonZulu
        _fillButtons(62) = SplitButtonRomeo
        _fillButtons(63) = SplitButtonVictor
        _fillButtons(64) = SplitButtonBirch
        _fillButtons(65) = SplitButtonFern
        _fillButtons(66) = SplitButtonDune
        _fillButtons(67) = SplitButtonXray
        _fillButtons(68) = SplitButtonTango
        _fillButtons(69) = SplitButtonLima
        _fillButtons(70) = SplitButtonFoxtrot
        _fillButtons(71) = SplitButtonIndia
        _fillButtons(72) = SplitButtonNovember
        _fillButtons(73) = SplitButtonEcho
        _fillButtons(74) = SplitButtonDelta
        _fillButtons(75) = SplitButtonCharlie
        _fillButtons(76) = SplitButtonBravo
        ' From slot 77 onward the numbered buttons come back in a scattered order, ending with
        ' FormatSplitButton06 at slot 100.
        _fillButtons(77) = FormatSplitButton46
        _fillButtons(78) = FormatSplitButton38
        _fillButtons(79) = FormatSplitButton42
        _fillButtons(80) = FormatSplitButton48
        _fillButtons(81) = FormatSplitButton52
        _fillButtons(82) = FormatSplitButton50
        _fillButtons(83) = FormatSplitButton44
        _fillButtons(84) = FormatSplitButton40
        _fillButtons(85) = FormatSplitButton37
        _fillButtons(86) = FormatSplitButton36
        _fillButtons(87) = FormatSplitButton35
        _fillButtons(88) = FormatSplitButton34
        _fillButtons(89) = FormatSplitButton27
        _fillButtons(90) = FormatSplitButton20
        _fillButtons(91) = FormatSplitButton23
        _fillButtons(92) = FormatSplitButton29
        _fillButtons(93) = FormatSplitButton32
        _fillButtons(94) = FormatSplitButton31
        _fillButtons(95) = FormatSplitButton25
        _fillButtons(96) = FormatSplitButton21
        _fillButtons(97) = FormatSplitButton12
        _fillButtons(98) = FormatSplitButton10
        _fillButtons(99) = FormatSplitButton08
        _fillButtons(100) = FormatSplitButton06
    End Sub

    ''' <summary>
    ''' Follows the same pattern as CreateSplitButtons, but for spin boxes, and it assigns one more
    ''' slot, 0 through 101.
    ''' </summary>
    Private Sub InitializeSpinBoxes()
        ' Slot 101 is written below, so DefaultEndIndex must be at least 101 or that assignment
        ' throws IndexOutOfRangeException. Because both methods use the same bound, a bound of 101
        ' fills this array completely while _fillButtons keeps slot 101 as Nothing.
        ReDim _spinBoxes(GlobalSettings.DefaultEndIndex)
        ' Slot 0 is SpinBox51, which sits outside the SpinBoxSlot run that follows. As with the
        ' buttons, the slot comes from the line's position and not from the digits in the name.
        _spinBoxes(0) = SpinBox51
        _spinBoxes(1) = SpinBoxSlot03
        _spinBoxes(2) = SpinBoxSlot02
        _spinBoxes(3) = SpinBoxSlot05
        _spinBoxes(4) = SpinBoxSlot06
        _spinBoxes(5) = SpinBoxSlot18
        _spinBoxes(6) = SpinBoxSlot16
        _spinBoxes(7) = SpinBoxSlot13
        _spinBoxes(8) = SpinBoxSlot11
        _spinBoxes(9) = SpinBoxSlot10
        _spinBoxes(10) = SpinBoxSlot08
        _spinBoxes(11) = SpinBoxSlot04
        _spinBoxes(12) = SpinBoxSlot19
        _spinBoxes(13) = SpinBoxSlot15
        _spinBoxes(14) = SpinBoxSlot20
        _spinBoxes(15) = SpinBoxSlot17
        _spinBoxes(16) = SpinBoxSlot01
        _spinBoxes(17) = SpinBoxSlot09
        _spinBoxes(18) = SpinBoxSlot14
        _spinBoxes(19) = SpinBoxSlot12
        _spinBoxes(20) = SpinBoxSlot07
        _spinBoxes(21) = SpinBoxSlot40
        _spinBoxes(22) = SpinBoxSlot38
        _spinBoxes(23) = SpinBoxSlot36
        _spinBoxes(24) = SpinBoxSlot34
        _spinBoxes(25) = SpinBoxSlot33
        _spinBoxes(26) = SpinBoxSlot30
        _spinBoxes(27) = SpinBoxSlot28
        _spinBoxes(28) = SpinBoxSlot26
        _spinBoxes(29) = SpinBoxSlot23
        _spinBoxes(30) = SpinBoxSlot22
        _spinBoxes(31) = SpinBoxSlot25
        _spinBoxes(32) = SpinBoxSlot37
        _spinBoxes(33) = SpinBoxSlot39
        _spinBoxes(34) = SpinBoxSlot35
        _spinBoxes(35) = SpinBoxSlot32
        _spinBoxes(36) = SpinBoxSlot31
        _spinBoxes(37) = SpinBoxSlot29
        _spinBoxes(38) = SpinBoxSlot27
        _spinBoxes(39) = SpinBoxSlot24
        _spinBoxes(40) = SpinBoxSlot21
        _spinBoxes(41) = SpinBox9
        _spinBoxes(42) = SpinBox8
        _spinBoxes(43) = SpinBox7
        _spinBoxes(44) = SpinBox5
        _spinBoxes(45) = SpinBox3
        _spinBoxes(46) = SpinBoxSlot50
        _spinBoxes(47) = SpinBoxSlot48
        _spinBoxes(48) = SpinBoxSlot46
        _spinBoxes(49) = SpinBoxSlot43
        _spinBoxes(50) = SpinBoxSlot42
        _spinBoxes(51) = SpinBoxSlot45
        _spinBoxes(52) = SpinBox4
        _spinBoxes(53) = SpinBox10
        _spinBoxes(54) = SpinBox6
        _spinBoxes(55) = SpinBox2
        _spinBoxes(56) = SpinBox1
        _spinBoxes(57) = SpinBoxSlot49
        _spinBoxes(58) = SpinBoxSlot47
        _spinBoxes(59) = SpinBoxSlot44
        _spinBoxes(60) = SpinBoxSlot41
        _spinBoxes(61) = SpinBox29
        _spinBoxes(62) = SpinBox27
        _spinBoxes(63) = SpinBox25
        _spinBoxes(64) = SpinBox23
        _spinBoxes(65) = SpinBox21
        _spinBoxes(66) = SpinBox19
        _spinBoxes(67) = SpinBox17
        _spinBoxes(68) = SpinBox16
        _spinBoxes(69) = SpinBox13
        _spinBoxes(70) = SpinBox12
        _spinBoxes(71) = SpinBox14
        _spinBoxes(72) = SpinBox26
        _spinBoxes(73) = SpinBox28
        _spinBoxes(74) = SpinBox24
        _spinBoxes(75) = SpinBox20
        _spinBoxes(76) = SpinBox30
        _spinBoxes(77) = SpinBox22
        _spinBoxes(78) = SpinBox18
        _spinBoxes(79) = SpinBox15
        _spinBoxes(80) = SpinBox11
        _spinBoxes(81) = SpinBox41
        _spinBoxes(82) = SpinBox40
        _spinBoxes(83) = SpinBox39
        _spinBoxes(84) = SpinBox38
        _spinBoxes(85) = SpinBox37
        _spinBoxes(86) = SpinBox36
        _spinBoxes(87) = SpinBox35
        _spinBoxes(88) = SpinBox34
        _spinBoxes(89) = SpinBox32
        _spinBoxes(90) = SpinBox31
        _spinBoxes(91) = SpinBox33
        _spinBoxes(92) = SpinBox46
        _spinBoxes(93) = SpinBox50
        _spinBoxes(94) = SpinBox47
        _spinBoxes(95) = SpinBox45
        _spinBoxes(96) = SpinBox49
        _spinBoxes(97) = SpinBox48
        _spinBoxes(98) = SpinBox44
        _spinBoxes(99) = SpinBox43
        _spinBoxes(100) = SpinBox42
        ' The last slot holds SpinTrans101, a control from a different name family. It is the only
        ' assigned slot past index 100.
        _spinBoxes(101) = SpinTrans101
    End Sub

    ''' <summary>
    ''' Runs on Btn_CopyToDefaults.Click. It overwrites each default group fill with a value taken
    ''' from the matching live group, so the defaults end up matching the groups currently shown.
    ''' </summary>
    Private Sub CopyGroupFills(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_CopyToDefaults.Click
        Dim GrpNum As Integer

        ' The loop bound is inclusive. A LastGrpNum of 3 copies groups 0 to 3, which is four
        ' passes. If LastGrpNum is negative, the loop body is skipped but SwitchApplyFill still
        ' runs.
        For GrpNum = 0 To GlobalSettings.DefaultPadding.LastGrpNum
            ' GroupIndex is set to each group just before that group's fill is read. When the loop
            ' ends, it is left pointing at LastGrpNum.
            FillGroups.GroupIndex = GrpNum
            ' Clone returns Object, so CType casts it back to FillStructure. If Clone returns any
            ' other type, the cast throws InvalidCastException. The default slot stores the result
            ' of Clone, not the group's Fill object itself.
            GlobalSettings.DefaultPadding.FillGrpColl(GrpNum) = CType(FillGroups.Group(GrpNum).Fill.Clone(), LegendStructures.FillStructure)
        Next
        ' Called once, after the loop, so it runs only after every group up to LastGrpNum has been
        ' written into FillGrpColl.
        GlobalSettings.DefaultPadding.SwitchApplyFill()
    End Sub

#End Region

End Class
End Namespace
