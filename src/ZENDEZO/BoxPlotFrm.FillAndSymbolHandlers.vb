' Event handlers for the box plot form's split buttons, covering line styles, fills and symbols.
' Each handler casts the sender to SplitButton, picks the matching part of _boxPlot by comparing
' the sender's Name with known buttons, and then either opens an editor through AxisHelper or
' PlotRenderer3 or applies the pick made in the button. Before an editor opens, most branches
' store a numeric code in _ghostAction, and symbol edits also store the chosen group in
' SelectedSymbolIndex. Most handlers end with RunBackgroundUpdate so the plot shows the change.
' Zero-based list and button indexes are turned into one-based indexes before use.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the line style editor for whichever split button was clicked. _ghostAction is
    ''' recorded first, and the plot is refreshed afterwards.
    ''' </summary>
    Private Sub OnLineStyleButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Txt As String
        Dim Res0 As Integer
        ' The sender must be a SplitButton or the cast throws. A name that matches no case opens
        ' nothing, but RunBackgroundUpdate below still runs.
        Select Case CType(sender, SplitButton).Name

            ' The four axis buttons edit Axis(0) through Axis(3) in place, each with its own title
            ' string and _ghostAction code, 301 to 304.
            Case SplitButton03.Name
                _ghostAction = 301
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), SplitButton03, _boxPlot.Axis(0).Line, _boxPlot.Axis(0).LineAddEnds, CurrentFormType)
            Case SplitButton29.Name
                _ghostAction = 302
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), SplitButton29, _boxPlot.Axis(1).Line, _boxPlot.Axis(1).LineAddEnds, CurrentFormType)
            Case SplitButton30.Name
                _ghostAction = 303
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), SplitButton30, _boxPlot.Axis(2).Line, _boxPlot.Axis(2).LineAddEnds, CurrentFormType)
            Case SplitButton22.Name
                _ghostAction = 304
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), SplitButton22, _boxPlot.Axis(3).Line, _boxPlot.Axis(3).LineAddEnds, CurrentFormType)

            Case SplitButton1.Name
                _ghostAction = 570
                ' Grp is cleared to 0 before the dialog opens, so this connecting line is always
                ' edited with group 0 whatever it held before. The three cases below do the same
                ' for their lines.
                _boxPlot.Box.Side(0).ConnectBetween.Line.Grp = 0
                Txt = StringTable.ReadString(114575)
                AxisHelper.ShowLineStyleDialog(Txt, SplitButton1, _boxPlot.Box.Side(0).ConnectBetween.Line, _boxPlot.Box.Side(0).ConnectBetween.LineAddEnds, CurrentFormType)
            Case SplitButton2.Name
                _ghostAction = 571
                _boxPlot.Box.ConnectBetween50.Line.Grp = 0
                Txt = StringTable.ReadString(114664)
                AxisHelper.ShowLineStyleDialog(Txt, SplitButton2, _boxPlot.Box.ConnectBetween50.Line, _boxPlot.Box.ConnectBetween50.LineAddEnds, CurrentFormType)
            Case SplitButton3.Name
                _ghostAction = 572
                _boxPlot.Box.Side(1).ConnectBetween.Line.Grp = 0
                Txt = StringTable.ReadString(114745)
                AxisHelper.ShowLineStyleDialog(Txt, SplitButton3, _boxPlot.Box.Side(1).ConnectBetween.Line, _boxPlot.Box.Side(1).ConnectBetween.LineAddEnds, CurrentFormType)
            Case SplitButtonControl30.Name
                _ghostAction = 573
                _boxPlot.Box.ConnectBetweenMeans.Line.Grp = 0
                Txt = StringTable.ReadString(88694)
                AxisHelper.ShowLineStyleDialog(Txt, SplitButtonControl30, _boxPlot.Box.ConnectBetweenMeans.Line, _boxPlot.Box.ConnectBetweenMeans.LineAddEnds, CurrentFormType)

            Case SplitButton6.Name
                _ghostAction = 305
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), SplitButton6, _boxPlot.Axis(0).GridMajor.Line, _boxPlot.Axis(0).GridMajor.LineAddEnds, CurrentFormType)
                ' After the edit, axis 1's major grid line is replaced by a Clone of axis 0's, so
                ' the pair stays matched. Axis 1 has no grid button in this handler.
                _boxPlot.Axis(1).GridMajor.Line = CType(_boxPlot.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
            Case SplitButton5.Name
                _ghostAction = 306
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), SplitButton5, _boxPlot.Axis(0).GridMinor.Line, _boxPlot.Axis(0).GridMinor.LineAddEnds, CurrentFormType)
                _boxPlot.Axis(1).GridMinor.Line = CType(_boxPlot.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
            Case SplitButton9.Name
                _ghostAction = 307
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), SplitButton9, _boxPlot.Axis(3).GridMajor.Line, _boxPlot.Axis(3).GridMajor.LineAddEnds, CurrentFormType)
                ' This runs the other way: axis 3 is edited and axis 2 takes its clone, for both
                ' the major and minor grids.
                _boxPlot.Axis(2).GridMajor.Line = CType(_boxPlot.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
            Case SplitButton26.Name
                _ghostAction = 308
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), SplitButton26, _boxPlot.Axis(3).GridMinor.Line, _boxPlot.Axis(3).GridMinor.LineAddEnds, CurrentFormType)
                _boxPlot.Axis(2).GridMinor.Line = CType(_boxPlot.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)

            Case SplitButton4.Name
                _ghostAction = 309
                ' GridLine1 and GridLine2 each have two entries. SplitButton4 and SplitButton32
                ' edit entry 1, while SplitButton8 and SplitButton7 below edit entry 0.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), SplitButton4, _boxPlot.GridLine1(1).Line, _boxPlot.GridLine1(1).LineAddEnds, CurrentFormType)
            Case SplitButton32.Name
                _ghostAction = 310
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), SplitButton32, _boxPlot.GridLine2(1).Line, _boxPlot.GridLine2(1).LineAddEnds, CurrentFormType)

            Case SplitButton8.Name
                _ghostAction = 311
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), SplitButton8, _boxPlot.GridLine1(0).Line, _boxPlot.GridLine1(0).LineAddEnds, CurrentFormType)
            Case SplitButton7.Name
                _ghostAction = 312
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), SplitButton7, _boxPlot.GridLine2(0).Line, _boxPlot.GridLine2(0).LineAddEnds, CurrentFormType)
            Case SplitButton12.Name
                _ghostAction = 329
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), SplitButton12, _boxPlot.PlotData.BackgroundFrame, _boxPlot.PlotData.BackgroundFrameAddEnds, CurrentFormType)
            Case ExportSplitButton.Name
                _ghostAction = 319
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), ExportSplitButton, _boxPlot.Legend.Frame, _boxPlot.Legend.FrameAddEnds, CurrentFormType)
            Case SplitButton.Name
                ' The list is zero-based and Line is indexed from one. For example, the third
                ' entry (index 2) edits Line(3) and puts "3" in the dialog title. With nothing
                ' selected, SelectedIndex is -1 and Res0 becomes 0.
                Res0 = GetCheckedList2().SelectedIndex + 1
                _ghostAction = 320
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + Res0.ToString + StringTable.ReadString(55239), SplitButton, _boxPlot.Line(Res0).Line, _boxPlot.Line(Res0).LineAddEnds, CurrentFormType)
        End Select
        ' The refresh runs after every case, so the plot is redrawn even when the dialog changed
        ' nothing.
        RunBackgroundUpdate()
    End Sub

    Private Sub OnSymbolResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Res is always 0 here. This handler only reconfigures the clicked button and does not
        ' refresh the plot.
        Dim Res As Integer = 0
        Dim Btn As SplitButton = CType(sender, SplitButton)
        PlotRenderer3.ConfigureSplitButtonVariant(Res, Btn)
    End Sub

    Private Sub OnFillButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Btn As SplitButton = CType(sender, SplitButton)
        ' Res turns the button's zero-based pick into a one-based index. For example, the third
        ' item (index 2) gives Res = 3. Every case passes the same leading 1.
        Dim Res As Integer = Btn.SelectedIndex + 1
        Select Case Btn.Name
            Case SplitButton02.Name
                ' Each fill button maps to one fill object: plot background, plot interior or
                ' legend fill. The pick is applied straight away, and no _ghostAction code is set.
                PlotRenderer3.UpdateSplitButtonImage(1, Res, SplitButton02, _boxPlot.PlotData.BackgroundFill)
            Case SplitButton01.Name
                PlotRenderer3.UpdateSplitButtonImage(1, Res, SplitButton01, _boxPlot.PlotData.InteriorFill)
            Case SaveSplitButton.Name
                PlotRenderer3.UpdateSplitButtonImage(1, Res, SaveSplitButton, _boxPlot.Legend.Fill)
        End Select
        RunBackgroundUpdate()
    End Sub

    Private Sub OnFillPickerClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Select Case CType(sender, SplitButton).Name
            Case SplitButton02.Name
                ' The codes 44, 45 and 43 tell which fill is being edited. They are set before
                ' EditFill opens its editor.
                _ghostAction = 44
                PlotRenderer3.EditFill(SplitButton02, _boxPlot.PlotData.BackgroundFill, CurrentFormType)
            Case SplitButton01.Name
                _ghostAction = 45
                PlotRenderer3.EditFill(SplitButton01, _boxPlot.PlotData.InteriorFill, CurrentFormType)
            Case SaveSplitButton.Name
                _ghostAction = 43
                PlotRenderer3.EditFill(SaveSplitButton, _boxPlot.Legend.Fill, CurrentFormType)
        End Select

        RunBackgroundUpdate()
    End Sub

    Private Sub OnPickerResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Btn As SplitButton = CType(sender, SplitButton)
        ' This only refills the button's image list. Nothing on the plot changes, so no refresh
        ' follows.
        PlotRenderer3.PopulateSplitButtonImages(Btn)
    End Sub

    ''' <summary>
    ''' Loads the symbol picked from the button's window into the extra symbol group chosen in the
    ''' extra symbol list.
    ''' </summary>
    Private Sub OnSymbolImageChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Res As Integer
        Dim Group As Integer
        ' Res is the one-based symbol picked in the button's window. For example, index 4 loads
        ' symbol 5 into the group.
        Res = CType(sender, SplitButton).SelectedIndex + 1
        Select Case CType(sender, SplitButton).Name
            Case SplitButtonSlot29.Name
                ' The groups are one-based. List index 0 selects Group(1).
                Group = GetCheckedList3().SelectedIndex + 1
                AxisHelper.LoadSymbolStructureByIndex(Res, _boxPlot.ExtraSymbols.Group(Group))
                ' The new symbol is drawn into the button's existing Image, so the button shows
                ' the group it just changed.
                PlotFormFactory.DrawSymbolImage(3, _boxPlot.ExtraSymbols.Group(Group), SplitButtonSlot29.Image)
        End Select
        ' The refresh also runs when the sender is not SplitButtonSlot29, even though nothing was
        ' loaded then.
        RunBackgroundUpdate()
    End Sub

    ''' <summary>
    ''' Opens the symbol editor for the extra symbol group chosen in the extra symbol list and
    ''' records which group was edited.
    ''' </summary>
    Private Sub OnSymbolNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Res As Integer
        Dim Group As Integer
        Dim Txt As String
        Select Case CType(sender, SplitButton).Name

            Case SplitButtonSlot29.Name
                ' Res is the group number, one-based. For example, list index 1 edits Group(2),
                ' and the editor title ends in "2".
                Res = GetCheckedList3().SelectedIndex + 1
                _ghostAction = 46
                ' SelectedSymbolIndex keeps the edited group alongside _ghostAction 46. It is set
                ' before EditSymbol opens.
                SelectedSymbolIndex = Res
                PlotRenderer3.EditSymbol(_boxPlot.ExtraSymbols.Group(Res), StringTable.ReadString(56079) + Res.ToString, CurrentFormType)
                PlotFormFactory.DrawSymbolImage(3, _boxPlot.ExtraSymbols.Group(Res), SplitButtonSlot29.Image)
            Case Else
                ' Every other button's Name is split into a text part and a trailing integer, and
                ' Group is then read as that integer.
                Call SeriesModule.SplitTrailingInteger(CType(sender, SplitButton).Name, Txt, Group)
                ' A trailing number of 0 gets a title of its own, and any other number is appended
                ' to a shared title. No editor is opened on this path.
                If Group = 0 Then
                    Txt = StringTable.ReadString(89365)
                Else
                    Txt = StringTable.ReadString(89408) + Group.ToString
                End If
                _ghostAction = 47
                ' SelectedSymbolIndex takes the number from the button's name, paired with
                ' _ghostAction 47.
                SelectedSymbolIndex = Group
        End Select
        RunBackgroundUpdate()
    End Sub

    Private Sub OnSymbolSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Btn As SplitButton = CType(sender, SplitButton)
        ' This only reloads the button's items and does not refresh the plot.
        PlotRenderer3.LoadExtendedButtons(Btn)
    End Sub

End Class
End Namespace
