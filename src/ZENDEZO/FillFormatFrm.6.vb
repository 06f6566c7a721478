Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FillFormatFrm
    Inherits System.Windows.Forms.Form

#Region "IsHandleCreated = True"
    Private Sub CreateSplitButtons()
        ' ReDim's bound is inclusive, so this gives DefaultEndIndex + 1 slots. The assignments
        ' below need DefaultEndIndex to be at least 100, or they throw IndexOutOfRangeException.
        ' Any slot above 100 stays Nothing.
        ReDim _fillButtons(GlobalSettings.DefaultEndIndex)
        ' The array position is the group index, and the numbers in the control names do not
        ' follow it. Swapping two lines here swaps which button edits which group.
        _fillButtons(0) = GetFormatSplitButton01
        _fillButtons(1) = GetFormatSplitButton02
        _fillButtons(2) = GetFormatSplitButton15
        _fillButtons(3) = GetFormatSplitButton28
        _fillButtons(4) = GetFormatSplitButton26
        _fillButtons(5) = GetFormatSplitButton14
        _fillButtons(6) = GetFormatSplitButton04
        _fillButtons(7) = GetFormatSplitButton09
        _fillButtons(8) = GetFormatSplitButton18
        _fillButtons(9) = GetFormatSplitButton33
        _fillButtons(10) = GetFormatSplitButton17
        _fillButtons(11) = GetFormatSplitButton07
        _fillButtons(12) = GetFormatSplitButton05
        _fillButtons(13) = GetFormatSplitButton16
        _fillButtons(14) = GetFormatSplitButton30
        _fillButtons(15) = GetFormatSplitButton22
        _fillButtons(16) = GetFormatSplitButton13
        _fillButtons(17) = GetFormatSplitButton03
        _fillButtons(18) = GetFormatSplitButton11
        _fillButtons(19) = GetFormatSplitButton19
        _fillButtons(20) = GetFormatSplitButton24
        _fillButtons(21) = GetFormatSplitButton45
        _fillButtons(22) = GetFormatSplitButton53
        _fillButtons(23) = GetFormatSplitButton49
        _fillButtons(24) = GetFormatSplitButton43
        _fillButtons(25) = GetFormatSplitButton39
        _fillButtons(26) = GetFormatSplitButton41
        _fillButtons(27) = GetFormatSplitButton47
        _fillButtons(28) = GetFormatSplitButton51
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
        _fillButtons(77) = GetFormatSplitButton46
        _fillButtons(78) = GetFormatSplitButton38
        _fillButtons(79) = GetFormatSplitButton42
        _fillButtons(80) = GetFormatSplitButton48
        _fillButtons(81) = GetFormatSplitButton52
        _fillButtons(82) = GetFormatSplitButton50
        _fillButtons(83) = GetFormatSplitButton44
        _fillButtons(84) = GetFormatSplitButton40
        _fillButtons(85) = GetFormatSplitButton37
        _fillButtons(86) = GetFormatSplitButton36
        _fillButtons(87) = GetFormatSplitButton35
        _fillButtons(88) = GetFormatSplitButton34
        _fillButtons(89) = GetFormatSplitButton27
        _fillButtons(90) = GetFormatSplitButton20
        _fillButtons(91) = GetFormatSplitButton23
        _fillButtons(92) = GetFormatSplitButton29
        _fillButtons(93) = GetFormatSplitButton32
        _fillButtons(94) = GetFormatSplitButton31
        _fillButtons(95) = GetFormatSplitButton25
        _fillButtons(96) = GetFormatSplitButton21
        _fillButtons(97) = GetFormatSplitButton12
        _fillButtons(98) = GetFormatSplitButton10
        _fillButtons(99) = GetFormatSplitButton08
        _fillButtons(100) = GetFormatSplitButton06
    End Sub

    Private Sub InitializeSpinBoxes()
        ' This uses the same inclusive bound as the buttons, but the assignments run to slot 101.
        ' DefaultEndIndex must therefore be at least 101 here.
        ReDim _spinBoxes(GlobalSettings.DefaultEndIndex)
        ' The array position is the group index, matching _fillButtons slot for slot. The control
        ' name order is irrelevant, so keep any reordering in step with the button table.
        _spinBoxes(0) = GetSpinBox51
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
        _spinBoxes(41) = GetSpinBox9
        _spinBoxes(42) = GetSpinBox8
        _spinBoxes(43) = GetSpinBox7
        _spinBoxes(44) = GetSpinBox5
        _spinBoxes(45) = GetSpinBox3
        _spinBoxes(46) = SpinBoxSlot50
        _spinBoxes(47) = SpinBoxSlot48
        _spinBoxes(48) = SpinBoxSlot46
        _spinBoxes(49) = SpinBoxSlot43
        _spinBoxes(50) = SpinBoxSlot42
        _spinBoxes(51) = SpinBoxSlot45
        _spinBoxes(52) = GetSpinBox4
        _spinBoxes(53) = GetSpinBox10
        _spinBoxes(54) = GetSpinBox6
        _spinBoxes(55) = GetSpinBox2
        _spinBoxes(56) = GetSpinBox1
        _spinBoxes(57) = SpinBoxSlot49
        _spinBoxes(58) = SpinBoxSlot47
        _spinBoxes(59) = SpinBoxSlot44
        _spinBoxes(60) = SpinBoxSlot41
        _spinBoxes(61) = GetSpinBox29
        _spinBoxes(62) = GetSpinBox27
        _spinBoxes(63) = GetSpinBox25
        _spinBoxes(64) = GetSpinBox23
        _spinBoxes(65) = GetSpinBox21
        _spinBoxes(66) = GetSpinBox19
        _spinBoxes(67) = GetSpinBox17
        _spinBoxes(68) = GetSpinBox16
        _spinBoxes(69) = GetSpinBox13
        _spinBoxes(70) = GetSpinBox12
        _spinBoxes(71) = GetSpinBox14
        _spinBoxes(72) = GetSpinBox26
        _spinBoxes(73) = GetSpinBox28
        _spinBoxes(74) = GetSpinBox24
        _spinBoxes(75) = GetSpinBox20
        _spinBoxes(76) = GetSpinBox30
        _spinBoxes(77) = GetSpinBox22
        _spinBoxes(78) = GetSpinBox18
        _spinBoxes(79) = GetSpinBox15
        _spinBoxes(80) = GetSpinBox11
        _spinBoxes(81) = GetSpinBox41
        _spinBoxes(82) = GetSpinBox40
        _spinBoxes(83) = GetSpinBox39
        _spinBoxes(84) = GetSpinBox38
        _spinBoxes(85) = GetSpinBox37
        _spinBoxes(86) = GetSpinBox36
        _spinBoxes(87) = GetSpinBox35
        _spinBoxes(88) = GetSpinBox34
        _spinBoxes(89) = GetSpinBox32
        _spinBoxes(90) = GetSpinBox31
        _spinBoxes(91) = GetSpinBox33
        _spinBoxes(92) = GetSpinBox46
        _spinBoxes(93) = GetSpinBox50
        _spinBoxes(94) = GetSpinBox47
        _spinBoxes(95) = GetSpinBox45
        _spinBoxes(96) = GetSpinBox49
        _spinBoxes(97) = GetSpinBox48
        _spinBoxes(98) = GetSpinBox44
        _spinBoxes(99) = GetSpinBox43
        _spinBoxes(100) = GetSpinBox42
        _spinBoxes(101) = GetSpinTrans101
    End Sub

    ''' <summary>
    ''' This has the standard event-handler signature so it can be wired to a control event. Neither
    ''' argument is read.
    ''' </summary>
    Private Sub CopyGroupFills(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim GrpNum As Integer

        ' The upper bound is inclusive, so groups 0 through LastGrpNum are copied, for example
        ' 0..4 when LastGrpNum is 4. If LastGrpNum is below 0, nothing is copied but
        ' SwitchApplyFill still runs.
        For GrpNum = 0 To GlobalSettings.DefaultPadding.LastGrpNum
            ' GroupIndex is set before Group(GrpNum) is read in every pass. When the loop ends it
            ' is left at LastGrpNum rather than restored.
            FillGroups.GroupIndex = GrpNum
            ' The collection receives what Clone returns, not the FillStructure held by
            ' FillGroups. CType throws InvalidCastException if Clone returns something that is not
            ' a FillStructure. FillGrpColl must accept every index up to LastGrpNum.
            GlobalSettings.DefaultPadding.FillGrpColl(GrpNum) = CType(FillGroups.Group(GrpNum).Fill.Clone(), LegendStructures.FillStructure)
        Next
        ' This is called once, after every group has been written. The chart is therefore applied
        ' from a full set of fills rather than after each group.
        GlobalSettings.DefaultPadding.SwitchApplyFill()
    End Sub

#End Region

End Class
End Namespace
