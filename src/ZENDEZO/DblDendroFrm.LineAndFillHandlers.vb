' Routes clicks and selection changes from the form's line, fill and symbol split buttons to the
' matching part of _dendroStructure. Each handler casts the sender to SplitButton and compares its
' Name with the known buttons. The matched branch passes that button, together with the line, fill
' or symbol object it controls, to AxisHelper, PlotRenderer3 or PlotFormFactory. The line and fill
' editors first store a numeric code in _ghostAction. HandleLineButtonClick, ApplyFillIndexClick,
' PickFillColorClick and SymbolImageClick end by calling StartBackgroundWork so the plot is
' rebuilt; ResetFillColorClick and ResetSplitButtonClick only act on the button.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The handlers below find the clicked control by comparing Name strings, so each of these
    ''' buttons needs a Name that no other button in the same handler uses; otherwise the first
    ''' matching branch wins.
    ''' </summary>
    Friend WithEvents cmdGridMajorColor1Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdGridMajorColor2Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdGridMajorColor3Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdGridMajorColor4Plus As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents cmdGridMinorColor2Plus As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents cmdGridLine1Color2Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdGridLine2Color1Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdGridLine2Color2Plus As RenlevoControls.SplitButton
    Friend WithEvents cmddBackgroundColorPlus As RenlevoControls.SplitButton
    Friend WithEvents cmdLegendFramePlus As RenlevoControls.SplitButton
    Friend WithEvents cmdSeriesColor1Plus As RenlevoControls.SplitButton
    ''' <summary>
    ''' Its SelectedIndex plus one selects the entry of _dendroStructure.Line that the series line
    ''' button edits.
    ''' </summary>
    Friend WithEvents cboSeries1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents SplitButton25 As RenlevoControls.SplitButton
    Friend WithEvents cmDNonClusterLineColorPlus As RenlevoControls.SplitButton
    Friend WithEvents cmDNonClusterLineColorVarsPlus As RenlevoControls.SplitButton
    Friend WithEvents cmdColorBox1Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdColorBox2Plus As RenlevoControls.SplitButton
    Friend WithEvents cmdBackgroundInteriorFillPlus As RenlevoControls.SplitButton
    Friend WithEvents cmdInteriorFillPlus As RenlevoControls.SplitButton
    Friend WithEvents cmdLegendFillPlus As RenlevoControls.SplitButton
    Friend WithEvents cmdMissingValueFillPlus As RenlevoControls.SplitButton
    Friend WithEvents cboSymbolNum5Plus As RenlevoControls.SplitButton
    Friend WithEvents cboSymbolSeries5Plus As System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' Opens the line style dialog for whichever line setting the clicked button controls, after
    ''' recording that button's code in _ghostAction, then starts a refresh.
    ''' </summary>
    Private Sub HandleLineButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user clicks one of the color split buttons

        Dim ButName As String

        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)

        ButName = temp_splitbtn.Name

        ' Branches are tested in order and only the first match runs; a sender that matches none
        ' skips every dialog but still reaches StartBackgroundWork.
        If ButName = cmdGridMajorColor1Plus.Name Then
            _ghostAction = 301
            ' The caption, the button, the line object and its add-ends companion all go to the
            ' shared dialog helper, so every line setting is edited through the same call.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(152640), cmdGridMajorColor1Plus, _dendroStructure.Axis(0).Line, _dendroStructure.Axis(0).LineAddEnds, _formType)


        ElseIf ButName = cmdGridMajorColor2Plus.Name Then
            _ghostAction = 302
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(152731),
                                cmdGridMajorColor2Plus, _dendroStructure.Axis(1).Line,
                                _dendroStructure.Axis(1).LineAddEnds, _formType)

        ElseIf ButName = cmdGridMajorColor3Plus.Name Then
            _ghostAction = 303
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(152822),
                                cmdGridMajorColor3Plus, _dendroStructure.Axis(2).Line,
                                _dendroStructure.Axis(2).LineAddEnds, _formType)

        ElseIf ButName = cmdGridMajorColor4Plus.Name Then
            _ghostAction = 304
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(152903), cmdGridMajorColor4Plus, _dendroStructure.Axis(3).Line, _dendroStructure.Axis(3).LineAddEnds, _formType)
        ElseIf ButName = SplitButton2.Name Then
            _ghostAction = 305
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(152984),
                                SplitButton2,
                                _dendroStructure.Axis(0).GridMajor.Line,
                                _dendroStructure.Axis(0).GridMajor.LineAddEnds,
                                _formType)

            ' This copy happens after the dialog returns, so Axis(1)'s major grid line takes
            ' whatever style Axis(0) holds at that point; one button drives both axes.
            _dendroStructure.Axis(1).GridMajor.Line = _dendroStructure.Axis(0).GridMajor.Line.Clone


        ElseIf ButName = SplitButton3.Name Then

            _ghostAction = 306
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153061),
                                SplitButton3, _dendroStructure.Axis(0).GridMinor.Line,
                                _dendroStructure.Axis(0).GridMinor.LineAddEnds, _formType)

            ' Same pairing for minor grid lines: Axis(1) receives a clone of Axis(0)'s minor line
            ' after the edit.
            _dendroStructure.Axis(1).GridMinor.Line =
                                    _dendroStructure.Axis(0).GridMinor.Line.Clone


        ElseIf ButName = cmdGridMinorColor2Plus.Name Then
            _ghostAction = 307
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153136),
                                cmdGridMinorColor2Plus, _dendroStructure.Axis(3).GridMajor.Line,
                                _dendroStructure.Axis(3).GridMajor.LineAddEnds, _formType)

            ' Here the copy runs the other way: Axis(3) is edited and Axis(2) is given its clone.
            _dendroStructure.Axis(2).GridMajor.Line = _dendroStructure.Axis(3).GridMajor.Line.Clone

        ElseIf ButName = SplitButton4.Name Then
            _ghostAction = 308
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990),
                                SplitButton4,
                                _dendroStructure.Axis(3).GridMinor.Line,
                                _dendroStructure.Axis(3).GridMinor.LineAddEnds,
                                _formType)

            ' Minor grid lines follow the same Axis(3) to Axis(2) direction as the major ones
            ' above.
            _dendroStructure.Axis(2).GridMinor.Line = _dendroStructure.Axis(3).GridMinor.Line.Clone

        ElseIf ButName = SplitButton1.Name Then

            _ghostAction = 309
            ' Mapping by code: SplitButton1 edits GridLine1(1), cmdGridLine1Color2Plus edits
            ' GridLine2(1), cmdGridLine2Color1Plus edits GridLine1(0) and cmdGridLine2Color2Plus
            ' edits GridLine2(0).
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153203),
                                SplitButton1, _dendroStructure.GridLine1(1).Line,
                                _dendroStructure.GridLine1(1).LineAddEnds, _formType)


        ElseIf ButName = cmdGridLine1Color2Plus.Name Then
            _ghostAction = 310
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153298),
                                cmdGridLine1Color2Plus, _dendroStructure.GridLine2(1).Line,
                                _dendroStructure.GridLine2(1).LineAddEnds, _formType)

        ElseIf ButName = cmdGridLine2Color1Plus.Name Then

            'grid line change
            _ghostAction = 311
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153393),
                                cmdGridLine2Color1Plus, _dendroStructure.GridLine1(0).Line,
                                _dendroStructure.GridLine1(0).LineAddEnds, _formType)


        ElseIf ButName = cmdGridLine2Color2Plus.Name Then
            _ghostAction = 312
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153478),
                                cmdGridLine2Color2Plus, _dendroStructure.GridLine2(0).Line,
                                _dendroStructure.GridLine2(0).LineAddEnds, _formType)

        ElseIf ButName = cmddBackgroundColorPlus.Name Then
            'background frame change
            _ghostAction = 329
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907),
                                cmddBackgroundColorPlus, _dendroStructure.PlotData.BackgroundFrame,
                                _dendroStructure.PlotData.BackgroundFrameAddEnds, _formType)

        ElseIf ButName = cmdLegendFramePlus.Name Then
            'frame change
            _ghostAction = 319
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964),
            cmdLegendFramePlus, _dendroStructure.Legend.Frame,
            _dendroStructure.Legend.FrameAddEnds, _formType)

        ElseIf ButName = cmdSeriesColor1Plus.Name Then
            Dim series As Integer
            ' SelectedIndex is zero-based while Line is addressed from 1 here: selecting the first
            ' item gives series 1, and with nothing selected SelectedIndex is -1, which gives 0.
            series = cboSeries1.SelectedIndex + 1
            _ghostAction = 320
            ' The caption is built from two table strings with the series number between them, so
            ' the dialog names the series being edited.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & series.ToString & StringTable.ReadString(55239),
                                cmdSeriesColor1Plus, _dendroStructure.Line(series).Line,
                                _dendroStructure.Line(series).LineAddEnds, _formType)

        ElseIf ButName = SplitButton25.Name Then
            _ghostAction = 323
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153563),
                                SplitButton25, _dendroStructure.GL.Line,
                                _dendroStructure.GL.LineAddEnds, _formType)


        ElseIf ButName = cmDNonClusterLineColorPlus.Name Then


            _ghostAction = 558

            ' Rows and variables have separate non-cluster line settings, each with its own button
            ' and _ghostAction code.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153630),
                                cmDNonClusterLineColorPlus, _dendroStructure.Parms.NonClusterLineRows,
                                _dendroStructure.Parms.NonClusterLineAddEndsRows, _formType)

        ElseIf ButName = cmDNonClusterLineColorVarsPlus.Name Then


            _ghostAction = 568

            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153715),
                                cmDNonClusterLineColorVarsPlus, _dendroStructure.Parms.NonClusterLineVars,
                                _dendroStructure.Parms.NonClusterLineAddEndsVars, _formType)

        ElseIf ButName = Btn_HeatMapFrame.Name Then

            _ghostAction = 571

            ' The heat map frame has no add-ends value, so the dialog is called with four
            ' arguments instead of five.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(153810),
                                Btn_HeatMapFrame, _dendroStructure.HeatMapFrame, _formType)

        End If
        ' Runs after every click, including when no branch matched.
        Me.StartBackgroundWork()

    End Sub
    ''' <summary>
    ''' Does no Name matching: whichever split button raised the event goes straight to
    ''' PlotRenderer3, and no refresh is started afterwards.
    ''' </summary>
    Private Sub ResetFillColorClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user changes the index of one of the color boxes

        Dim index As Integer
        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)
        PlotRenderer3.ConfigureSplitButtonVariant(index, temp_splitbtn)
    End Sub
    ''' <summary>
    ''' Applies the fill picked from a button's list to the fill setting that button controls, then
    ''' starts a refresh.
    ''' </summary>
    Private Sub ApplyFillIndexClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user changes the index of one of the color boxes

        Dim index As Integer
        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)
        Dim myname As String


        ' Converts the zero-based list position to the one-based index the renderer takes; picking
        ' the third entry (SelectedIndex 2) gives index 3.
        index = temp_splitbtn.SelectedIndex + 1
        myname = temp_splitbtn.Name
        If myname = cmdColorBox1Plus.Name Then
            ' Every branch passes 1 as the first argument and differs only in the button and the
            ' fill object it updates.
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdColorBox1Plus, _dendroStructure.Parms.NonClusterFillRows)

        ElseIf myname = cmdColorBox2Plus.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdColorBox2Plus, _dendroStructure.Parms.NonClusterFillVars)

        ElseIf myname = cmdBackgroundInteriorFillPlus.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdBackgroundInteriorFillPlus, _dendroStructure.PlotData.BackgroundFill)


        ElseIf myname = cmdInteriorFillPlus.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdInteriorFillPlus, _dendroStructure.PlotData.InteriorFill)


        ElseIf myname = cmdLegendFillPlus.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdLegendFillPlus, _dendroStructure.Legend.Fill)


        ElseIf myname = cmdMissingValueFillPlus.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, index, cmdMissingValueFillPlus, _dendroStructure.MissingValueFill)
        End If
        ' Called even when the sender matches none of the six buttons.
        StartBackgroundWork()

    End Sub
    ''' <summary>
    ''' Each branch sets its own code in _ghostAction before opening the fill editor for the matching
    ''' setting.
    ''' </summary>
    Private Sub PickFillColorClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user clicks one of the color crosshatch boxes
        '   in this subroutine, the layout will be CUSTOM
        Dim ButName As String

        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)
        ButName = temp_splitbtn.Name
        ' These are the same six buttons matched in ApplyFillIndexClick; this path opens the fill
        ' editor instead of applying a list position, and sets a _ghostAction code first.
        If ButName = cmdBackgroundInteriorFillPlus.Name Then
            _ghostAction = 44
            PlotRenderer3.EditFill(cmdBackgroundInteriorFillPlus,
                                _dendroStructure.PlotData.BackgroundFill,
                                _formType)

        ElseIf ButName = cmdInteriorFillPlus.Name Then
            _ghostAction = 45

            PlotRenderer3.EditFill(cmdInteriorFillPlus,
                                _dendroStructure.PlotData.InteriorFill,
                                _formType)

        ElseIf ButName = cmdLegendFillPlus.Name Then
            _ghostAction = 43

            PlotRenderer3.EditFill(cmdLegendFillPlus,
                                _dendroStructure.Legend.Fill,
                                _formType)

        ElseIf ButName = cmdColorBox1Plus.Name Then
            _ghostAction = 559

            PlotRenderer3.EditFill(cmdColorBox1Plus,
                                _dendroStructure.Parms.NonClusterFillRows,
                                _formType)


        ElseIf ButName = cmdColorBox2Plus.Name Then
            _ghostAction = 569
            PlotRenderer3.EditFill(cmdColorBox2Plus,
             _dendroStructure.Parms.NonClusterFillVars,
             _formType)

        ElseIf ButName = cmdMissingValueFillPlus.Name Then
            _ghostAction = 324
            PlotRenderer3.EditFill(cmdMissingValueFillPlus,
                                _dendroStructure.MissingValueFill,
                                _formType)

        End If
        ' The refresh starts only after EditFill has returned, so it sees the fill as the editor
        ' left it.
        Me.StartBackgroundWork()

    End Sub
    ''' <summary>
    ''' Rebuilds the images shown on the clicked button and nothing else; no _dendroStructure
    ''' setting changes and no refresh is started.
    ''' </summary>
    Private Sub ResetSplitButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user clicks one of the color reset buttons

        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)

        Call PlotRenderer3.PopulateSplitButtonImages(temp_splitbtn)

    End Sub
    ''' <summary>
    ''' Applies the symbol chosen in a symbol button's list to one extra-symbol group and redraws
    ''' that button's image.
    ''' </summary>
    Private Sub SymbolImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'This subroutine handles the event when the user changes the index of one of the symbol boxes

        Dim index As Integer
        Dim temp_splitbtn As SplitButton = DirectCast(sender, SplitButton)
        ' One-based symbol index: the first list entry (SelectedIndex 0) gives 1.
        index = temp_splitbtn.SelectedIndex + 1
        ' The extra symbol button is the only case handled. Any other sender skips the update but
        ' still starts the refresh.
        Select Case temp_splitbtn.Name
            Case GetSplitButton54.Name
                Dim series As Integer
                ' The group is picked by the checked list box's selection plus one, so the first
                ' item edits Group(1).
                series = GetCheckedListBox24.SelectedIndex + 1
                ' The group is loaded before the image is drawn, so the button shows the symbol
                ' just chosen.
                Call AxisHelper.LoadSymbolStructureByIndex(index, _dendroStructure.ExtraSymbols.Group(series))

                ' Draws into the button's own Image, so the button's picture changes along with
                ' the group.
                PlotFormFactory.DrawSymbolImage(3, _dendroStructure.ExtraSymbols.Group(series), GetSplitButton54.Image)

        End Select
        Me.StartBackgroundWork()

    End Sub

End Class
End Namespace
