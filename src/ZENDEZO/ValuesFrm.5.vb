Namespace ZENDEZO
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeSpinBoxes()
        ' ReDim with 100 gives 101 slots, indices 0 to 100, and every slot is filled below, so the
        ' loop over 1 To 100 never meets an empty entry.
        ReDim SpinBoxes(100)

        ' The order of these assignments fixes each box's index in SpinBoxes, so moving a line
        ' changes which box sits at that index.
        SpinBoxes(0) = SpinBoxNC0
        SpinBoxes(1) = GetSpinBox3()
        SpinBoxes(2) = GetSpinBox2()
        SpinBoxes(3) = GetSpinBox5()
        SpinBoxes(4) = GetSpinBox6()
        SpinBoxes(5) = GetSpinBox182()
        SpinBoxes(6) = GetSpinBox16()
        SpinBoxes(7) = GetSpinBox13()
        SpinBoxes(8) = GetSpinBox11()
        SpinBoxes(9) = GetSpinBox10()
        SpinBoxes(10) = GetSpinBox8()
        SpinBoxes(11) = GetSpinBox4()
        SpinBoxes(12) = GetSpinBox192()
        SpinBoxes(13) = GetSpinBox152()
        SpinBoxes(14) = GetSpinBox20()
        SpinBoxes(15) = GetSpinBox17()
        SpinBoxes(16) = GetSpinBox1()
        SpinBoxes(17) = GetSpinBox9()
        SpinBoxes(18) = GetSpinBox142()
        SpinBoxes(19) = GetSpinBox122()
        SpinBoxes(20) = GetSpinBox7()
        SpinBoxes(21) = GetSpinBox402()
        SpinBoxes(22) = GetSpinBox382()
        SpinBoxes(23) = GetSpinBox362()
        SpinBoxes(24) = GetSpinBox342()
        SpinBoxes(25) = GetSpinBox332()
        SpinBoxes(26) = GetSpinBox302()
        SpinBoxes(27) = GetSpinBox28()
        SpinBoxes(28) = GetSpinBox26()
        SpinBoxes(29) = GetSpinBox23()
        SpinBoxes(30) = GetSpinBox22()
        SpinBoxes(31) = GetSpinBox252()
        SpinBoxes(32) = GetSpinBox37()
        SpinBoxes(33) = GetSpinBox392()
        SpinBoxes(34) = GetSpinBox352()
        SpinBoxes(35) = GetSpinBox32()
        SpinBoxes(36) = GetSpinBox31()
        SpinBoxes(37) = GetSpinBox292()
        SpinBoxes(38) = GetSpinBox272()
        SpinBoxes(39) = GetSpinBox242()
        SpinBoxes(40) = GetSpinBox212()
        SpinBoxes(41) = GetSpinBox202()
        SpinBoxes(42) = GetSpinBox19()
        SpinBoxes(43) = GetSpinBox18()
        SpinBoxes(44) = GetSpinBox162()
        SpinBoxes(45) = GetSpinBox14()
        SpinBoxes(46) = GetSpinBox112()
        SpinBoxes(47) = GetSpinBox09()
        SpinBoxes(48) = GetSpinBox07()
        SpinBoxes(49) = GetSpinBox04()
        SpinBoxes(50) = GetSpinBox03()
        SpinBoxes(51) = GetSpinBox06()
        SpinBoxes(52) = GetSpinBox15()
        SpinBoxes(53) = GetSpinBox21()
        SpinBoxes(54) = GetSpinBox172()
        SpinBoxes(55) = GetSpinBox132()
        SpinBoxes(56) = GetSpinBox12()
        SpinBoxes(57) = GetSpinBox102()
        SpinBoxes(58) = GetSpinBox08()
        SpinBoxes(59) = GetSpinBox05()
        SpinBoxes(60) = GetSpinBox02()
        SpinBoxes(61) = GetSpinBox40()
        SpinBoxes(62) = GetSpinBox38()
        SpinBoxes(63) = GetSpinBox36()
        SpinBoxes(64) = GetSpinBox34()
        SpinBoxes(65) = GetSpinBox322()
        SpinBoxes(66) = GetSpinBox30()
        SpinBoxes(67) = GetSpinBox282()
        SpinBoxes(68) = GetSpinBox27()
        SpinBoxes(69) = GetSpinBox24()
        SpinBoxes(70) = GetSpinBox232()
        SpinBoxes(71) = GetSpinBox25()
        SpinBoxes(72) = GetSpinBox372()
        SpinBoxes(73) = GetSpinBox39()
        SpinBoxes(74) = GetSpinBox35()
        SpinBoxes(75) = GetSpinBox312()
        SpinBoxes(76) = GetSpinBox41()
        SpinBoxes(77) = GetSpinBox33()
        SpinBoxes(78) = GetSpinBox29()
        SpinBoxes(79) = GetSpinBox262()
        SpinBoxes(80) = GetSpinBox222()
        SpinBoxes(81) = GetSpinBox52()
        SpinBoxes(82) = GetSpinBox51()
        SpinBoxes(83) = GetSpinBox50()
        SpinBoxes(84) = GetSpinBox49()
        SpinBoxes(85) = GetSpinBox48()
        SpinBoxes(86) = GetSpinBox47()
        SpinBoxes(87) = GetSpinBox46()
        SpinBoxes(88) = GetSpinBox45()
        SpinBoxes(89) = GetSpinBox43()
        SpinBoxes(90) = GetSpinBox42()
        SpinBoxes(91) = GetSpinBox44()
        SpinBoxes(92) = SpinBoxNC92
        SpinBoxes(93) = SpinBoxNC93
        SpinBoxes(94) = SpinBoxNC94
        SpinBoxes(95) = SpinBoxNC95
        SpinBoxes(96) = SpinBoxNC96
        SpinBoxes(97) = SpinBoxNC97
        SpinBoxes(98) = SpinBoxNC98
        SpinBoxes(99) = GetSpinBox54()
        SpinBoxes(100) = GetSpinBox53()


        ' Mode must be set before this runs. Only 1 and 2 are handled, and any other value leaves
        ' every existing tag unchanged.
        Select Case Mode
            Case 1
                ' Slot 0 gets a help tag of its own, apart from the shared tag given to slots 1 to
                ' 100.
                SpinBoxes(0).Tag = 611
            Case 2
                SpinBoxes(0).Tag = 612
        End Select

        For I As Integer = 1 To 100
            Select Case Mode
                Case 1
                    SpinBoxes(I).Tag = 613
                Case 2
                    SpinBoxes(I).Tag = 614
            End Select
        Next
    End Sub


    Private Sub ApplyExtraTags()
        ' This follows the same mode rule as the spin boxes: modes other than 1 or 2 leave both
        ' radio tags as they were.
        Select Case Mode
            Case 1
                Radio_SingleColor.Tag = 615 : Radio_MultiColors.Tag = 616
            Case 2
                Radio_SingleColor.Tag = 617 : Radio_MultiColors.Tag = 618
        End Select
    End Sub


    Private Sub OnActionClicked(sender As Object, e As System.EventArgs)
        ' The timer is switched off before the refresh and is not switched back on in this
        ' handler.
        GetRefreshTimer().Enabled = False

        RefreshState()
    End Sub

End Class
End Namespace
