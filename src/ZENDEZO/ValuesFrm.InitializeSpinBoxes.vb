' Builds an indexed array over the form's spin-box controls and stamps each control's and two
' radio buttons' Tag with a number chosen by Mode. InitializeSpinBoxes must run before any code
' indexes SpinBoxes, since it allocates and fills the array that this partial class shares. Only
' Mode values 1 and 2 set tags; any other value leaves the Tags as they were. The timer handler
' turns the timer off and then calls RefreshState, so each enabling of RefreshTimer yields one
' refresh.
Namespace ZENDEZO
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeSpinBoxes()
        ' ReDim without Preserve makes a fresh 101-slot array, indices 0 through 100, and drops
        ' any earlier contents.
        ReDim SpinBoxes(100)

        ' The array position, not the control name, sets each control's index: for example,
        ' SpinBoxes(1) is SpinBox3 and SpinBoxes(2) is SpinBox2, so reordering these lines changes
        ' which control later index-based code reaches.
        SpinBoxes(0) = SpinBoxNC0
        SpinBoxes(1) = SpinBox3
        SpinBoxes(2) = SpinBox2
        SpinBoxes(3) = SpinBox5
        SpinBoxes(4) = SpinBox6
        SpinBoxes(5) = SpinBox182
        SpinBoxes(6) = SpinBox16
        SpinBoxes(7) = SpinBox13
        SpinBoxes(8) = SpinBox11
        SpinBoxes(9) = SpinBox10
        SpinBoxes(10) = SpinBox8
        SpinBoxes(11) = SpinBox4
        SpinBoxes(12) = SpinBox192
        SpinBoxes(13) = SpinBox152
        SpinBoxes(14) = SpinBox20
        SpinBoxes(15) = SpinBox17
        SpinBoxes(16) = SpinBox1
        SpinBoxes(17) = SpinBox9
        SpinBoxes(18) = SpinBox142
        SpinBoxes(19) = SpinBox122
        SpinBoxes(20) = SpinBox7
        SpinBoxes(21) = SpinBox402
        SpinBoxes(22) = SpinBox382
        SpinBoxes(23) = SpinBox362
        SpinBoxes(24) = SpinBox342
        SpinBoxes(25) = SpinBox332
        SpinBoxes(26) = SpinBox302
        SpinBoxes(27) = SpinBox28
        SpinBoxes(28) = SpinBox26
        SpinBoxes(29) = SpinBox23
        SpinBoxes(30) = SpinBox22
        SpinBoxes(31) = SpinBox252
        SpinBoxes(32) = SpinBox37
        SpinBoxes(33) = SpinBox392
        SpinBoxes(34) = SpinBox352
        SpinBoxes(35) = SpinBox32
        SpinBoxes(36) = SpinBox31
        SpinBoxes(37) = SpinBox292
        SpinBoxes(38) = SpinBox272
        SpinBoxes(39) = SpinBox242
        SpinBoxes(40) = SpinBox212
        SpinBoxes(41) = SpinBox202
        SpinBoxes(42) = SpinBox19
        SpinBoxes(43) = SpinBox18
        SpinBoxes(44) = SpinBox162
        SpinBoxes(45) = SpinBox14
        SpinBoxes(46) = SpinBox112
        SpinBoxes(47) = SpinBox09
        SpinBoxes(48) = SpinBox07
        SpinBoxes(49) = SpinBox04
        SpinBoxes(50) = SpinBox03
        SpinBoxes(51) = SpinBox06
        SpinBoxes(52) = SpinBox15
        SpinBoxes(53) = SpinBox21
        SpinBoxes(54) = SpinBox172
        SpinBoxes(55) = SpinBox132
        SpinBoxes(56) = SpinBox12
        SpinBoxes(57) = SpinBox102
        SpinBoxes(58) = SpinBox08
        SpinBoxes(59) = SpinBox05
        SpinBoxes(60) = SpinBox02
        SpinBoxes(61) = SpinBox40
        SpinBoxes(62) = SpinBox38
        SpinBoxes(63) = SpinBox36
        SpinBoxes(64) = SpinBox34
        SpinBoxes(65) = SpinBox322
        SpinBoxes(66) = SpinBox30
        SpinBoxes(67) = SpinBox282
        SpinBoxes(68) = SpinBox27
        SpinBoxes(69) = SpinBox24
        SpinBoxes(70) = SpinBox232
        SpinBoxes(71) = SpinBox25
        SpinBoxes(72) = SpinBox372
        SpinBoxes(73) = SpinBox39
        SpinBoxes(74) = SpinBox35
        SpinBoxes(75) = SpinBox312
        SpinBoxes(76) = SpinBox41
        SpinBoxes(77) = SpinBox33
        SpinBoxes(78) = SpinBox29
        SpinBoxes(79) = SpinBox262
        SpinBoxes(80) = SpinBox222
        SpinBoxes(81) = SpinBox52
        SpinBoxes(82) = SpinBox51
        SpinBoxes(83) = SpinBox50
        SpinBoxes(84) = SpinBox49
        SpinBoxes(85) = SpinBox48
        SpinBoxes(86) = SpinBox47
        SpinBoxes(87) = SpinBox46
        SpinBoxes(88) = SpinBox45
        SpinBoxes(89) = SpinBox43
        SpinBoxes(90) = SpinBox42
        SpinBoxes(91) = SpinBox44
        SpinBoxes(92) = SpinBoxNC92
        SpinBoxes(93) = SpinBoxNC93
        SpinBoxes(94) = SpinBoxNC94
        SpinBoxes(95) = SpinBoxNC95
        SpinBoxes(96) = SpinBoxNC96
        SpinBoxes(97) = SpinBoxNC97
        SpinBoxes(98) = SpinBoxNC98
        SpinBoxes(99) = SpinBox54
        SpinBoxes(100) = SpinBox53


        ' Slot 0 gets its own Tag value, different from the other hundred slots, for Mode 1 or 2.
        Select Case Mode
            Case 1
                SpinBoxes(0).Tag = 611
            Case 2
                SpinBoxes(0).Tag = 612
        End Select

        ' The loop starts at 1 so it leaves slot 0's separate Tag alone. For example, with Mode 2,
        ' slot 0 holds 612 and slots 1 to 100 hold 614.
        For I As Integer = 1 To 100
            Select Case Mode
                Case 1
                    SpinBoxes(I).Tag = 613
                Case 2
                    SpinBoxes(I).Tag = 614
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Sets the two radio buttons' Tags for Mode 1 or 2, in the same way as the spin boxes; other
    ''' Mode values leave them unchanged.
    ''' </summary>
    Private Sub ApplyExtraTags()
        Select Case Mode
            Case 1
                Radio_SingleColor.Tag = 615 : Radio_MultiColors.Tag = 616
            Case 2
                Radio_SingleColor.Tag = 617 : Radio_MultiColors.Tag = 618
        End Select
    End Sub


    Private Sub OnActionClicked(sender As Object, e As System.EventArgs) Handles RefreshTimer.Tick
        ' The timer is switched off before RefreshState runs, so this tick fires only once.
        ' Another refresh needs RefreshTimer to be enabled again.
        RefreshTimer.Enabled = False

        RefreshState()
    End Sub

End Class
End Namespace
