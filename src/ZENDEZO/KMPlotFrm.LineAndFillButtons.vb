' Edits the line styles and fills of a plotted survival chart's parts (reference line, plot and
' confidence lines, axes, gridlines, plot area, legend, numbered lines, at-risk table) from the
' form's split buttons. Each handler casts the sender to SplitButton and picks a branch by
' comparing its Name with the names of the form's buttons. The branch passes the button and the
' matching member of the shared Plot object to AxisHelper or PlotRenderer3, then stores the button
' back in its field. Line and fill-colour branches first record a numeric code in _indexB. Line,
' fill-index and fill-colour handlers end by calling StartBackgroundRedraw so the chart reflects
' the edit.
Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.KMPlotFileModule

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    'Line
    Private Sub OnLineButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        ' CType throws InvalidCastException if this handler is wired to a control that is not a
        ' SplitButton.
        Dim SB As SplitButton = CType(sender, SplitButton)
        Dim Index As Integer
        Dim CB As String
        ' Btn is typed as Button so it can go to ShowLineStyleDialog, and it is cast back to
        ' SplitButton when stored in the field.
        Dim Btn As Button
        'Set the line of the appropriate button and then reset that button to show the new line.
        Select Case SB.Name

            'Reference Line
            Case GetSplitButton12().Name
                ' Each branch stores its own code in _indexB before the helper call. Both
                ' reference-line buttons share 300 because they edit the same RefLineSingle
                ' member.
                _indexB = 300
                ' The caption joins the checkbox text with a looked-up table string, so it follows
                ' whatever label CheckBox54 shows.
                CB = CheckBox54.Text & StringTable.ReadString(55239)
                Btn = GetSplitButton12()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.RefLineSingle.Line, _
                    Plot.RefLineSingle.LineAddEnds, FormType)
                ' The button is stored back in its field after the call, so the field holds the
                ' same reference the helper was given.
                SplitButton12 = CType(Btn, SplitButton)
            ' This second reference-line button edits the same Plot.RefLineSingle as
            ' SplitButton12, so changes made from either button land on one shared line.
            Case GetSplitButtonSlot05().Name
                _indexB = 300
                CB = CheckBoxSlot07.Text & StringTable.ReadString(55239)
                Btn = GetSplitButtonSlot05()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.RefLineSingle.Line, _
                    Plot.RefLineSingle.LineAddEnds, FormType)
                SplitButtonSlot05 = CType(Btn, SplitButton)

                'Kaplan-Meier Plot Line
            Case GetSplitButton4().Name
                _indexB = 590
                CB = _textD & StringTable.ReadString(78643)
                Btn = GetSplitButton4()
                ' Plot.PlotLines is read at index 1 throughout this file, and the plot line, its
                ' confidence line and both shades all use that entry.
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.PlotLines(1).PlotLine.Line, _
                    Plot.PlotLines(1).PlotLine.LineAddEnds, FormType)
                SplitButton4 = CType(Btn, SplitButton)
            Case GetSplitButton6().Name
                _indexB = 591
                CB = StringTable.ReadString(221023)
                Btn = GetSplitButton6()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.PlotLines(1).CLLine.Line, _
                    Plot.PlotLines(1).CLLine.LineAddEnds, FormType)
                SplitButton6 = CType(Btn, SplitButton)

                'Axis Line
            Case GetSplitButton01().Name
                _indexB = 301
                CB = StringTable.ReadString(55254)
                Btn = GetSplitButton01()
                ' Axis indexes 0 to 3 map to four separate buttons and codes 301 to 304, and each
                ' passes that axis's Line and LineAddEnds.
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(0).Line, _
                    Plot.Axis(0).LineAddEnds, FormType)
                SplitButton01 = CType(Btn, SplitButton)
            Case GetSplitButton1().Name
                _indexB = 302
                CB = StringTable.ReadString(55297)
                Btn = GetSplitButton1()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(1).Line, _
                    Plot.Axis(1).LineAddEnds, FormType)
                SplitButton1 = CType(Btn, SplitButton)
            Case GetSplitButton2().Name
                _indexB = 303
                CB = StringTable.ReadString(55342)
                Btn = GetSplitButton2()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(2).Line, _
                    Plot.Axis(2).LineAddEnds, FormType)
                SplitButton2 = CType(Btn, SplitButton)
            Case GetSplitButton02().Name
                _indexB = 304
                CB = StringTable.ReadString(55383)
                Btn = GetSplitButton02()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(3).Line, _
                    Plot.Axis(3).LineAddEnds, FormType)
                SplitButton02 = CType(Btn, SplitButton)

                'Gridline Line
            Case GetSplitButton06().Name
                _indexB = 305
                CB = StringTable.ReadString(55430)
                Btn = GetSplitButton06()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(0).GridMajor.Line, _
                    Plot.Axis(0).GridMajor.LineAddEnds, FormType)
                SplitButton06 = CType(Btn, SplitButton)
                ' After the major gridline of Axis(0) is edited, Axis(1) is given the Clone of it,
                ' so both axes draw major gridlines in the edited style. Editing from
                ' SplitButton06 always overwrites Axis(1)'s major style.
                Plot.Axis(1).GridMajor.Line = Plot.Axis(0).GridMajor.Line.Clone
            Case GetSplitButton05().Name
                _indexB = 306
                CB = StringTable.ReadString(55499)
                Btn = GetSplitButton05()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(0).GridMinor.Line, _
                    Plot.Axis(0).GridMinor.LineAddEnds, FormType)
                SplitButton05 = CType(Btn, SplitButton)
                ' The same pairing applies to minor gridlines: Axis(1) takes the Clone of
                ' Axis(0)'s edited minor line.
                Plot.Axis(1).GridMinor.Line = Plot.Axis(0).GridMinor.Line.Clone
            Case GetSplitButton04().Name
                _indexB = 309
                ' This caption string is also used by the GridLine1(0) branch, so both GridLine1
                ' buttons show the same caption.
                CB = StringTable.ReadString(55568)
                Btn = GetSplitButton04()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.GridLine1(1).Line, _
                    Plot.GridLine1(1).LineAddEnds, FormType)
                SplitButton04 = CType(Btn, SplitButton)
            Case GetSplitButton03().Name
                _indexB = 310
                CB = StringTable.ReadString(55635)
                Btn = GetSplitButton03()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.GridLine2(1).Line, _
                    Plot.GridLine2(1).LineAddEnds, FormType)
                SplitButton03 = CType(Btn, SplitButton)
            Case GetSplitButton10().Name
                _indexB = 307
                CB = StringTable.ReadString(55702)
                Btn = GetSplitButton10()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(3).GridMajor.Line, _
                    Plot.Axis(3).GridMajor.LineAddEnds, FormType)
                SplitButton10 = CType(Btn, SplitButton)
                ' This is the reverse of the pairing above: Axis(3) is the one edited, and Axis(2)
                ' receives its Clone.
                Plot.Axis(2).GridMajor.Line = Plot.Axis(3).GridMajor.Line.Clone
            Case GetSplitButton09().Name
                _indexB = 308
                CB = StringTable.ReadString(55771)
                Btn = GetSplitButton09()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Axis(3).GridMinor.Line, _
                    Plot.Axis(3).GridMinor.LineAddEnds, FormType)
                SplitButton09 = CType(Btn, SplitButton)
                Plot.Axis(2).GridMinor.Line = Plot.Axis(3).GridMinor.Line.Clone
            Case GetSplitButton08().Name
                _indexB = 311
                CB = StringTable.ReadString(55568)
                Btn = GetSplitButton08()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.GridLine1(0).Line, _
                    Plot.GridLine1(0).LineAddEnds, FormType)
                SplitButton08 = CType(Btn, SplitButton)
            Case GetSplitButton07().Name
                _indexB = 312
                CB = StringTable.ReadString(55840)
                Btn = GetSplitButton07()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.GridLine2(0).Line, _
                    Plot.GridLine2(0).LineAddEnds, FormType)
                SplitButton07 = CType(Btn, SplitButton)

                'PD
            Case GetSplitButton14().Name
                _indexB = 329
                CB = StringTable.ReadString(55907)
                Btn = GetSplitButton14()
                ' For the plot area, the background frame and its add-ends setting are passed in
                ' place of a Line member.
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.PD.BackgroundFrame, _
                    Plot.PD.BackgroundFrameAddEnds, FormType)
                SplitButton14 = CType(Btn, SplitButton)

                'Legend
            Case SplitButton1.Name
                _indexB = 319
                CB = StringTable.ReadString(55964)
                Btn = SplitButton1
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Legend.Frame, _
                    Plot.Legend.FrameAddEnds, FormType)
                SplitButton1 = CType(Btn, SplitButton)

                'LineLines
            Case GetSplitButtonSlot72().Name
                ' SelectedIndex is zero-based, so adding 1 gives the index into Plot.Line. For
                ' example, selected row 2 edits Plot.Line(3) and puts "3" in the caption. With no
                ' selection, SelectedIndex is -1, so Index becomes 0.
                Index = GetCheckedList5().SelectedIndex + 1
                _indexB = 320
                CB = StringTable.ReadString(56013) & Index.ToString & StringTable.ReadString(55239)
                Btn = GetSplitButtonSlot72()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.Line(Index).Line, _
                    Plot.Line(Index).LineAddEnds, FormType)
                SplitButtonSlot72 = CType(Btn, SplitButton)

                'AtRisk Table
            Case GetSplitButtonSlot40().Name
                _indexB = 322
                CB = StringTable.ReadString(221080)
                Btn = GetSplitButtonSlot40()
                AxisHelper.ShowLineStyleDialog(CB, Btn, Plot.AtRiskTable.Table.Frame, _
                    Plot.AtRiskTable.Table.FrameAddEnds, FormType)
                SplitButtonSlot40 = CType(Btn, SplitButton)

        End Select

        ' This runs after the Select Case whether or not any case matched, so even an unmatched
        ' sender triggers a redraw.
        StartBackgroundRedraw()

    End Sub

    'Reset
    Private Sub OnResetButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Index stays 0 and is passed as is. Unlike the other handlers, this one does not call
        ' StartBackgroundRedraw.
        Dim Index As Integer = 0
        Dim SB As SplitButton = CType(sender, SplitButton)
        PlotRenderer3.ConfigureSplitButtonVariant(Index, SB)
    End Sub

    'Fill
    Private Sub OnFillIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        'Set the fill of whatever button was changed.
        Dim SB As SplitButton = CType(sender, SplitButton)
        ' The dropdown's zero-based selection is shifted by one before being passed on. For
        ' example, picking the first entry passes 1.
        Dim Index As Integer = SB.SelectedIndex + 1
        Dim Btn As SplitButton
        Select Case SB.Name
            Case GetSplitButton3().Name
                Btn = GetSplitButton3()
                ' The first argument is the constant 1 in every branch, and only the button and
                ' the target fill differ between branches.
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.PlotLines(1).PlotLineShade.Group(0).Fill)
                SplitButton3 = Btn
            Case GetSplitButton5().Name
                Btn = GetSplitButton5()
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.PlotLines(1).CLShade.Group(0).Fill)
                SplitButton5 = Btn
            Case GetSplitButton022().Name
                Btn = GetSplitButton022()
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.PD.BackgroundFill)
                SplitButton022 = Btn
            Case GetSplitButton012().Name
                Btn = GetSplitButton012()
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.PD.InteriorFill)
                SplitButton012 = Btn
            ' As in the line handler, the legend fill branch uses the SplitButton2 field directly,
            ' while the other branches use getters.
            Case SplitButton2.Name
                Btn = SplitButton2
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.Legend.Fill)
                SplitButton2 = Btn
            Case GetSplitButtonSlot42().Name
                Btn = GetSplitButtonSlot42()
                PlotRenderer3.UpdateSplitButtonImage(1, Index, Btn, Plot.AtRiskTable.Table.Fill)
                SplitButtonSlot42 = Btn
        End Select

        ' The redraw runs after every fill-index change, including senders that matched no case.
        StartBackgroundRedraw()
    End Sub

    'Fill color
    Private Sub OnFillColorSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim SB As SplitButton = CType(sender, SplitButton)
        Dim Btn As Button
        Select Case SB.Name
            Case GetSplitButton3().Name
                ' The fill-colour branches use their own set of _indexB codes (592, 593, 44, 45,
                ' 43, 123), each distinct from the line codes above.
                _indexB = 592
                Btn = GetSplitButton3()
                ' EditFill receives the same Fill members that OnFillIndexChanged updates, so both
                ' handlers act on one fill per button.
                PlotRenderer3.EditFill(Btn, Plot.PlotLines(1).PlotLineShade.Group(0).Fill, FormType)
                SplitButton3 = CType(Btn, SplitButton)
            Case GetSplitButton5().Name
                _indexB = 593
                Btn = GetSplitButton5()
                PlotRenderer3.EditFill(Btn, Plot.PlotLines(1).CLShade.Group(0).Fill, FormType)
                SplitButton5 = CType(Btn, SplitButton)
            Case GetSplitButton022().Name
                _indexB = 44
                Btn = GetSplitButton022()
                PlotRenderer3.EditFill(Btn, Plot.PD.BackgroundFill, FormType)
                SplitButton022 = CType(Btn, SplitButton)
            Case GetSplitButton012().Name
                _indexB = 45
                Btn = GetSplitButton012()
                PlotRenderer3.EditFill(Btn, Plot.PD.InteriorFill, FormType)
                SplitButton012 = CType(Btn, SplitButton)
            Case SplitButton2.Name
                _indexB = 43
                Btn = SplitButton2
                PlotRenderer3.EditFill(Btn, Plot.Legend.Fill, FormType)
                SplitButton2 = CType(Btn, SplitButton)
            Case GetSplitButtonSlot42().Name
                _indexB = 123
                Btn = GetSplitButtonSlot42()
                PlotRenderer3.EditFill(Btn, Plot.AtRiskTable.Table.Fill, FormType)
                SplitButtonSlot42 = CType(Btn, SplitButton)
        End Select
        ' The redraw follows the fill-colour edit in the same way as the line and fill-index
        ' handlers.
        StartBackgroundRedraw()
    End Sub

    'Button images
    Private Sub OnPreviewButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        ' The sender's images are passed to PopulateSplitButtonImages. No Plot member is touched
        ' and no redraw is started here.
        Dim CB As SplitButton = CType(sender, SplitButton)
        PlotRenderer3.PopulateSplitButtonImages(CB)

    End Sub
End Class
End Namespace
