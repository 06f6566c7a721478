' Fills shared symbol-style tables in GlobalSettings with fixed integer arguments, builds pen and
' brush arrays from a color list, and copies a ten-entry color group into a panel form's controls.
' The default table gets one literal symbol argument per entry, while the preview table takes its
' symbol from SubtitleTextFormat and writes four thirty-entry blocks. The preview blocks repeat
' the argument pairs used for default entries 2 to 30. The pen, brush and panel routines work
' through ByRef parameters, so their results land in the caller's own variables and arrays.
Imports ZENDEZO.Enums  'TextAlignmentConstants, _SymbolShapes

Namespace Reporting
    Partial Module NumberParser2
        'Utilities6 - Graphing and Plotting Utilities

        Sub InitializeStyleTable()
            ' Pnt(1) is the only entry given two arguments and the only one whose first argument
            ' is -2.
            GlobalSettings.DefaultPrintOptions.Pnt(1).SetSymbolStyle(-2, -16777216)
            ' Entries 2 to 30 all take -3 as the first argument and differ only in the two values
            ' after it.
            GlobalSettings.DefaultPrintOptions.Pnt(2).SetSymbolStyle(-3, -10066330, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(3).SetSymbolStyle(-3, -20047, -131072)
            GlobalSettings.DefaultPrintOptions.Pnt(4).SetSymbolStyle(-3, -9807, -97536)
            GlobalSettings.DefaultPrintOptions.Pnt(5).SetSymbolStyle(-3, -335, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(6).SetSymbolStyle(-3, -4522063, -14746112)
            GlobalSettings.DefaultPrintOptions.Pnt(7).SetSymbolStyle(-3, -5113089, -16715778)
            GlobalSettings.DefaultPrintOptions.Pnt(8).SetSymbolStyle(-3, -4673025, -15204098)
            GlobalSettings.DefaultPrintOptions.Pnt(9).SetSymbolStyle(-3, -1986049, -6618882)
            GlobalSettings.DefaultPrintOptions.Pnt(10).SetSymbolStyle(-3, -19981, -130857)
            GlobalSettings.DefaultPrintOptions.Pnt(11).SetSymbolStyle(-3, -3355444, -10066330)
            GlobalSettings.DefaultPrintOptions.Pnt(12).SetSymbolStyle(-3, -13421773, -16777216)
            ' The second argument of entries 13 to 20 repeats the third argument of entries 3 to
            ' 10; for example, Pnt(13) starts with -131072, which is Pnt(3)'s last value.
            GlobalSettings.DefaultPrintOptions.Pnt(13).SetSymbolStyle(-3, -131072, -7602176)
            GlobalSettings.DefaultPrintOptions.Pnt(14).SetSymbolStyle(-3, -97536, -7583744)
            GlobalSettings.DefaultPrintOptions.Pnt(15).SetSymbolStyle(-3, -66816, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(16).SetSymbolStyle(-3, -14746112, -15692800)
            GlobalSettings.DefaultPrintOptions.Pnt(17).SetSymbolStyle(-3, -16715778, -16743284)
            GlobalSettings.DefaultPrintOptions.Pnt(18).SetSymbolStyle(-3, -15204098, -15925108)
            GlobalSettings.DefaultPrintOptions.Pnt(19).SetSymbolStyle(-3, -6618882, -11140980)
            GlobalSettings.DefaultPrintOptions.Pnt(20).SetSymbolStyle(-3, -130857, -7602057)
            GlobalSettings.DefaultPrintOptions.Pnt(21).SetSymbolStyle(-3, -6710887, -13421773)
            ' From here to entry 30 the third argument is always -16777216, and the second
            ' argument of entries 23 to 30 repeats the third argument of entries 13 to 20.
            GlobalSettings.DefaultPrintOptions.Pnt(22).SetSymbolStyle(-3, -16777216, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(23).SetSymbolStyle(-3, -7602176, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(24).SetSymbolStyle(-3, -7583744, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(25).SetSymbolStyle(-3, -4935168, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(26).SetSymbolStyle(-3, -15692800, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(27).SetSymbolStyle(-3, -16743284, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(28).SetSymbolStyle(-3, -15925108, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(29).SetSymbolStyle(-3, -11140980, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(30).SetSymbolStyle(-3, -7602057, -16777216)
            ' Entries 31 to 70 form four ten-entry groups that change only the first argument: -4,
            ' then -5, then -6, then 9999. Within each group, entry n+2 to n+10 reuses the pairs
            ' of entries 22, 13, 14 and so on through 20.
            GlobalSettings.DefaultPrintOptions.Pnt(31).SetSymbolStyle(-4, -8421505, -13421773)
            GlobalSettings.DefaultPrintOptions.Pnt(32).SetSymbolStyle(-4, -16777216, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(33).SetSymbolStyle(-4, -131072, -7602176)
            GlobalSettings.DefaultPrintOptions.Pnt(34).SetSymbolStyle(-4, -97536, -7583744)
            GlobalSettings.DefaultPrintOptions.Pnt(35).SetSymbolStyle(-4, -66816, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(36).SetSymbolStyle(-4, -14746112, -15692800)
            GlobalSettings.DefaultPrintOptions.Pnt(37).SetSymbolStyle(-4, -16715778, -16743284)
            GlobalSettings.DefaultPrintOptions.Pnt(38).SetSymbolStyle(-4, -15204098, -15925108)
            GlobalSettings.DefaultPrintOptions.Pnt(39).SetSymbolStyle(-4, -6618882, -11140980)
            GlobalSettings.DefaultPrintOptions.Pnt(40).SetSymbolStyle(-4, -130857, -7602057)
            GlobalSettings.DefaultPrintOptions.Pnt(41).SetSymbolStyle(-5, -8421505, -13421773)
            GlobalSettings.DefaultPrintOptions.Pnt(42).SetSymbolStyle(-5, -16777216, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(43).SetSymbolStyle(-5, -131072, -7602176)
            GlobalSettings.DefaultPrintOptions.Pnt(44).SetSymbolStyle(-5, -97536, -7583744)
            GlobalSettings.DefaultPrintOptions.Pnt(45).SetSymbolStyle(-5, -66816, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(46).SetSymbolStyle(-5, -14746112, -15692800)
            GlobalSettings.DefaultPrintOptions.Pnt(47).SetSymbolStyle(-5, -16715778, -16743284)
            GlobalSettings.DefaultPrintOptions.Pnt(48).SetSymbolStyle(-5, -15204098, -15925108)
            GlobalSettings.DefaultPrintOptions.Pnt(49).SetSymbolStyle(-5, -6618882, -11140980)
            GlobalSettings.DefaultPrintOptions.Pnt(50).SetSymbolStyle(-5, -130857, -7602057)
            GlobalSettings.DefaultPrintOptions.Pnt(51).SetSymbolStyle(-6, -8421505, -13421773)
            GlobalSettings.DefaultPrintOptions.Pnt(52).SetSymbolStyle(-6, -16777216, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(53).SetSymbolStyle(-6, -131072, -7602176)
            GlobalSettings.DefaultPrintOptions.Pnt(54).SetSymbolStyle(-6, -97536, -7583744)
            GlobalSettings.DefaultPrintOptions.Pnt(55).SetSymbolStyle(-6, -66816, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(56).SetSymbolStyle(-6, -14746112, -15692800)
            GlobalSettings.DefaultPrintOptions.Pnt(57).SetSymbolStyle(-6, -16715778, -16743284)
            GlobalSettings.DefaultPrintOptions.Pnt(58).SetSymbolStyle(-6, -15204098, -15925108)
            GlobalSettings.DefaultPrintOptions.Pnt(59).SetSymbolStyle(-6, -6618882, -11140980)
            GlobalSettings.DefaultPrintOptions.Pnt(60).SetSymbolStyle(-6, -130857, -7602057)
            ' Pnt(61) ends in -10066330, while the matching first entries 31, 41 and 51 end in
            ' -13421773, so this group is not an exact copy of the earlier ones.
            GlobalSettings.DefaultPrintOptions.Pnt(61).SetSymbolStyle(9999, -8421505, -10066330)
            GlobalSettings.DefaultPrintOptions.Pnt(62).SetSymbolStyle(9999, -16777216, -16777216)
            GlobalSettings.DefaultPrintOptions.Pnt(63).SetSymbolStyle(9999, -131072, -7602176)
            GlobalSettings.DefaultPrintOptions.Pnt(64).SetSymbolStyle(9999, -97536, -7583744)
            GlobalSettings.DefaultPrintOptions.Pnt(65).SetSymbolStyle(9999, -66816, -4935168)
            GlobalSettings.DefaultPrintOptions.Pnt(66).SetSymbolStyle(9999, -14746112, -15692800)
            GlobalSettings.DefaultPrintOptions.Pnt(67).SetSymbolStyle(9999, -16715778, -16743284)
            GlobalSettings.DefaultPrintOptions.Pnt(68).SetSymbolStyle(9999, -15204098, -15925108)
            GlobalSettings.DefaultPrintOptions.Pnt(69).SetSymbolStyle(9999, -6618882, -11140980)
            GlobalSettings.DefaultPrintOptions.Pnt(70).SetSymbolStyle(9999, -130857, -7602057)
        End Sub

        ''' <summary>
        ''' Rebuilds PreviewPrintOptions entries 1 to 120 in four blocks, one per scatter-plot
        ''' symbol slot, so Pnt on that object must accept index 120.
        ''' </summary>
        Sub ApplySymbolStyles()
            Dim j As Integer
            Dim Symb2 As _SymbolShapes
            Dim Ndx As Integer

            ' Each pass offsets the block by j = 30 * (Ndx - 1); for example, Ndx = 3 gives j = 60
            ' and writes entries 61 to 90.
            For Ndx = 1 To 4
                ' The symbol is read once per block, so all thirty entries of a block share the
                ' same shape and differ only in their two integers.
                Symb2 = GlobalSettings.SubtitleTextFormat.ScatterPlSymbol(Ndx)
                j = 30 * (Ndx - 1)
                ' The first entry of each block takes (-1, -6710887), which no entry of
                ' InitializeStyleTable uses. Entries j+2 to j+30 repeat the pairs given to
                ' DefaultPrintOptions entries 2 to 30.
                GlobalSettings.PreviewPrintOptions.Pnt(j + 1).IntToShape(Symb2, -1, -6710887)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 2).IntToShape(Symb2, -10066330, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 3).IntToShape(Symb2, -20047, -131072)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 4).IntToShape(Symb2, -9807, -97536)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 5).IntToShape(Symb2, -335, -4935168)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 6).IntToShape(Symb2, -4522063, -14746112)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 7).IntToShape(Symb2, -5113089, -16715778)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 8).IntToShape(Symb2, -4673025, -15204098)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 9).IntToShape(Symb2, -1986049, -6618882)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 10).IntToShape(Symb2, -19981, -130857)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 11).IntToShape(Symb2, -3355444, -10066330)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 12).IntToShape(Symb2, -13421773, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 13).IntToShape(Symb2, -131072, -7602176)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 14).IntToShape(Symb2, -97536, -7583744)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 15).IntToShape(Symb2, -66816, -4935168)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 16).IntToShape(Symb2, -14746112, -15692800)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 17).IntToShape(Symb2, -16715778, -16743284)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 18).IntToShape(Symb2, -15204098, -15925108)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 19).IntToShape(Symb2, -6618882, -11140980)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 20).IntToShape(Symb2, -130857, -7602057)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 21).IntToShape(Symb2, -6710887, -13421773)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 22).IntToShape(Symb2, -16777216, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 23).IntToShape(Symb2, -7602176, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 24).IntToShape(Symb2, -7583744, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 25).IntToShape(Symb2, -4935168, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 26).IntToShape(Symb2, -15692800, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 27).IntToShape(Symb2, -16743284, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 28).IntToShape(Symb2, -15925108, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 29).IntToShape(Symb2, -11140980, -16777216)
                GlobalSettings.PreviewPrintOptions.Pnt(j + 30).IntToShape(Symb2, -7602057, -16777216)
            Next Ndx
        End Sub

        ''' <summary>
        ''' Produces one pen and one brush per color, covering indices 0 through Rows.
        ''' </summary>
        Sub CreatePenAndBrushes(ByRef Rows As Integer, ByRef Colors As Integer(), ByRef Brushes As LegendStructures.BrushType(), ByRef Pens As LegendStructures.PenType())
            '-----------------------------------------------------------------
            'Defines Pens and Brushes to correspond to the Colors
            '
            Dim I As Integer
            ' ReDim without Preserve replaces the caller's arrays outright, and Rows is an upper
            ' bound, so Rows = 3 yields four elements numbered 0 to 3.
            ReDim Pens(Rows)
            ReDim Brushes(Rows)
            ' Colors must hold an element at every index from 0 to Rows; a shorter array raises
            ' IndexOutOfRangeException partway through, leaving later pens and brushes at their
            ' default values.
            For I = 0 To Rows
                ' Every pen starts with width 1 and every brush starts with pattern 6, whatever
                ' its color.
                Pens(I).Color = Colors(I) : Pens(I).Width = 1
                Brushes(I).Color = Colors(I) : Brushes(I).Pattern = 6
                ' The reset calls run after color, width and pattern are set on the same element,
                ' so they see the values just assigned.
                AxisScaling.ResetPen(Pens(I))
                ChartRenderer2.ResetBrushStyle(Brushes(I))
            Next I
        End Sub

        Sub ClearPanelStyles(ByRef Rows As Integer, ByRef Plot As Reporting2.ColorGroup, ByRef FormHndl As ZENDEZO.PanelFrm)
        End Sub

        ''' <summary>
        ''' Writes the ten colors and levels of Plot into indexed controls on FormHndl, after first
        ''' resetting each color's IC field.
        ''' </summary>
        Sub UpdatePanelControls(ByRef Rows As Integer, ByRef Plot As Reporting2.ColorGroup, ByRef FormHndl As ZENDEZO.PanelFrm)
            '----------------------------------------------------------------------------
            Dim I, J As Integer
            ' Rows is ByRef, so the caller's variable reads 1 while the loop runs and 0 once the
            ' routine returns.
            Rows = 1
            For I = 1 To 10
                ' Every one of the ten entries gets the same IC value, taken from
                ' GlobalSettings.DefaultTextLength.
                Plot.Colors(I).IC = GlobalSettings.DefaultTextLength
                J = -1
                ' J is reset to -1 before each call because it is passed ByRef and may come back
                ' changed. The extra parentheses pass DefaultTextLength by value, so
                ' AdjustColorIndex cannot alter the global setting.
                AdjustColorIndex(J, (GlobalSettings.DefaultTextLength), Plot.Colors(I))
                ' The control found by name is indexed late-bound with I, and CallType.Let assigns
                ' a property named by the string table. The OLE color in BaseType is converted to
                ' a System.Drawing.Color before assignment.
                CallByName(CObj(FormHndl.Controls(StringTable.ReadString(565920)))(I), StringTable.ReadString(565852), CallType.Let, System.Drawing.ColorTranslator.FromOle(Plot.Colors(I).BaseType))
                ' The same indexed-control pattern assigns Plot.Levels(I) to a second control
                ' group, so both groups must expose elements 1 to 10.
                CallByName(CObj(FormHndl.Controls(StringTable.ReadString(565929)))(I), StringTable.ReadString(294819), CallType.Let, Plot.Levels(I))
            Next
            Rows = 0
        End Sub

    End Module
End Namespace
