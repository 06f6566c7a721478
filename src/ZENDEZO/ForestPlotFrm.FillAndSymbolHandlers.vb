' Event handlers for the forest plot form's split buttons, which edit line styles, fills and
' symbols held in PlotStructure. Each handler casts the sender to a SplitButton and finds which
' button it is by comparing its Name with the name of a known button. It then passes the matching
' PlotStructure member to a dialog or image helper in AxisHelper, PlotRenderer3 or
' PlotFormFactory. Many branches record a numeric code in _ghostAction, and the symbol editor also
' records a row in _startRow, as state shared with the rest of the form. The line, fill and symbol
' handlers end with StartRedraw; the two handlers that only set up button variants or images do
' not redraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Class Level Declarations"
#End Region
#Region "Methods & Procedures"
    ''' <summary>
    ''' Opens the line-style dialog for the axis, grid, connector, frame or reference line that the
    ''' clicked button stands for. The ElseIf tests run in order, so the first button whose Name
    ''' equals the sender's wins. A sender that matches no button leaves _ghostAction unchanged but
    ''' still leads to a redraw.
    ''' </summary>
    Private Sub SplitButtonClicked(sender As Object, e As EventArgs)
        Dim SB = DirectCast(sender, RenlevoControls.SplitButton)
        Dim I As Integer
        Dim S As String
        Dim ThisButton As Button

        S = SB.Name

        ' Each branch sets _ghostAction before the dialog runs and passes the line and its
        ' LineAddEnds from PlotStructure. It then assigns ThisButton back to the matching field
        ' once ShowLineStyleDialog returns.
        If S = GetSplitButton01().Name Then
            _ghostAction = 301
            ThisButton = GetSplitButton01()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), ThisButton, PlotStructure.Axis(0).Line, PlotStructure.Axis(0).LineAddEnds, FormKind)
            SplitButton01 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton10().Name Then
            _ghostAction = 302
            ThisButton = GetSplitButton10()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), ThisButton, PlotStructure.Axis(1).Line, PlotStructure.Axis(1).LineAddEnds, FormKind)
            SplitButton10 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton11().Name Then
            _ghostAction = 303
            ThisButton = GetSplitButton11()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), ThisButton, PlotStructure.Axis(2).Line, PlotStructure.Axis(2).LineAddEnds, FormKind)
            SplitButton11 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton02().Name Then
            _ghostAction = 304
            ThisButton = GetSplitButton02()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), ThisButton, PlotStructure.Axis(3).Line, PlotStructure.Axis(3).LineAddEnds, FormKind)
            SplitButton02 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetExportSplitButton().Name Then ' Means connect line
            _ghostAction = 573
            ThisButton = GetExportSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88694), ThisButton, PlotStructure.BarS.ConnectBetweenMeans.Line, PlotStructure.BarS.ConnectBetweenMeans.LineAddEnds, FormKind)
            ExportSplitButton = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton06().Name Then
            _ghostAction = 305
            ThisButton = GetSplitButton06()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), ThisButton, PlotStructure.Axis(0).GridMajor.Line, PlotStructure.Axis(0).GridMajor.LineAddEnds, FormKind)
            SplitButton06 = DirectCast(ThisButton, RenlevoControls.SplitButton)
            ' Major grid lines on axes 0 and 1 are kept as a pair: after editing, the axis 0 style
            ' is cloned onto axis 1 so both draw with the same settings.
            PlotStructure.Axis(1).GridMajor.Line = PlotStructure.Axis(0).GridMajor.Line.Clone 'pair
        ElseIf S = GetSplitButton05().Name Then
            _ghostAction = 306
            ThisButton = GetSplitButton05()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), ThisButton, PlotStructure.Axis(0).GridMinor.Line, PlotStructure.Axis(0).GridMinor.LineAddEnds, FormKind)
            SplitButton05 = DirectCast(ThisButton, RenlevoControls.SplitButton)
            ' Minor grid lines follow the same pairing, with axis 0 as the edited source and axis
            ' 1 as the copy.
            PlotStructure.Axis(1).GridMinor.Line = PlotStructure.Axis(0).GridMinor.Line.Clone 'pair
        ElseIf S = GetSplitButton09().Name Then
            _ghostAction = 307
            ThisButton = GetSplitButton09()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), ThisButton, PlotStructure.Axis(3).GridMajor.Line, PlotStructure.Axis(3).GridMajor.LineAddEnds, FormKind)
            SplitButton09 = DirectCast(ThisButton, RenlevoControls.SplitButton)
            ' For this pair the copy runs the other way: axis 3 is edited and axis 2 receives the
            ' clone.
            PlotStructure.Axis(2).GridMajor.Line = PlotStructure.Axis(3).GridMajor.Line.Clone 'pair
        ElseIf S = GetSplitButton12().Name Then
            _ghostAction = 308
            ThisButton = GetSplitButton12()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), ThisButton, PlotStructure.Axis(3).GridMinor.Line, PlotStructure.Axis(3).GridMinor.LineAddEnds, FormKind)
            SplitButton12 = DirectCast(ThisButton, RenlevoControls.SplitButton)
            PlotStructure.Axis(2).GridMinor.Line = PlotStructure.Axis(3).GridMinor.Line.Clone 'pair
        ElseIf S = GetPrintSplitButton().Name Then
            _ghostAction = 333
            ThisButton = GetPrintSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(182241), ThisButton, PlotStructure.BarExtendLine.Line, PlotStructure.BarExtendLine.LineAddEnds, FormKind)
            PrintSplitButton = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton04().Name Then ' Line
            _ghostAction = 309
            ThisButton = GetSplitButton04()
            ' GridLine1 and GridLine2 are indexed from 0. Entries at index 1 are handled in this
            ' branch and the next, and entries at index 0 in the two branches after that.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), ThisButton, PlotStructure.GridLine1(1).Line, PlotStructure.GridLine1(1).LineAddEnds, FormKind)
            SplitButton04 = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetSplitButton03().Name Then ' Line
            _ghostAction = 310
            ThisButton = GetSplitButton03()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), ThisButton, PlotStructure.GridLine2(1).Line, PlotStructure.GridLine2(1).LineAddEnds, FormKind)
            SplitButton03 = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetSplitButton08().Name Then ' Line a
            _ghostAction = 311
            ThisButton = GetSplitButton08()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), ThisButton, PlotStructure.GridLine1(0).Line, PlotStructure.GridLine1(0).LineAddEnds, FormKind)
            SplitButton08 = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetSplitButton07().Name Then
            _ghostAction = 312
            ThisButton = GetSplitButton07()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), ThisButton, PlotStructure.GridLine2(0).Line, PlotStructure.GridLine2(0).LineAddEnds, FormKind)
            SplitButton07 = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = SplitButton01().Name Then
            _ghostAction = 329
            ThisButton = SplitButton01()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), ThisButton, PlotStructure.PlotData.BackgroundFrame, PlotStructure.PlotData.BackgroundFrameAddEnds, FormKind)
            SplitButton01 = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetSplitButtonA().Name Then
            _ghostAction = 319
            ThisButton = GetSplitButtonA()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), ThisButton, PlotStructure.Legend.Frame, PlotStructure.Legend.FrameAddEnds, FormKind)
            SplitButtonA = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetForestSplitButton().Name Then ' Line
            ' SelectedIndex is 0-based, but PlotStructure.Line is addressed from 1. Selecting the
            ' third entry gives SelectedIndex 2 and I = 3, so the title becomes the first string,
            ' then 3, then the second string. With nothing selected SelectedIndex is -1, which
            ' gives I = 0.
            I = GetCheckedListBox20().SelectedIndex + 1
            _ghostAction = 320
            ThisButton = GetForestSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & I.ToString & StringTable.ReadString(55239), ThisButton, PlotStructure.Line(I).Line, PlotStructure.Line(I).LineAddEnds, FormKind)
            ForestSplitButton = DirectCast(ThisButton, RenlevoControls.SplitButton)

        ElseIf S = GetPrintPreviewSplitButton().Name Then
            _ghostAction = 322
            ThisButton = GetPrintPreviewSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(182296), ThisButton, PlotStructure.AverageLine, PlotStructure.AverageLineAddEnds, FormKind)
            PrintPreviewSplitButton = DirectCast(ThisButton, RenlevoControls.SplitButton)
        End If

        ' One redraw follows whichever branch ran, and also runs when no button matched.
        StartRedraw()
    End Sub
    ''' <summary>
    ''' Configures the sender's button variant, always passing 0 as the first argument to
    ''' ConfigureSplitButtonVariant.
    ''' </summary>
    Private Sub ClearSelection_Click(sender As Object, e As EventArgs)
        Dim I As Integer
        Dim SB = DirectCast(sender, RenlevoControls.SplitButton)

        I = 0

        PlotRenderer3.ConfigureSplitButtonVariant(I, SB)

    End Sub
    ''' <summary>
    ''' Applies the entry picked from a fill button's drop-down to the background, interior or
    ''' legend fill. Index is 1-based, so the first list entry arrives as 1 and no selection as 0. J
    ''' is 1 in every branch, and unlike the picker handler this one sets no _ghostAction code.
    ''' </summary>
    Private Sub FillColorButton_Click(sender As Object, e As EventArgs)
        Dim SB = DirectCast(sender, RenlevoControls.SplitButton)
        Dim Index As Integer
        Dim J As Integer
        Dim S As String
        Dim ThisButton As RenlevoControls.SplitButton

        Index = SB.SelectedIndex + 1

        S = SB.Name

        If S = GetSplitButton2().Name Then
            J = 1
            ThisButton = GetSplitButton2()
            PlotRenderer3.UpdateSplitButtonImage(J, Index, ThisButton, PlotStructure.PlotData.BackgroundFill)
            SplitButton2 = ThisButton
        ElseIf S = GetSplitButton1().Name Then
            J = 1
            ThisButton = GetSplitButton1()
            PlotRenderer3.UpdateSplitButtonImage(J, Index, ThisButton, PlotStructure.PlotData.InteriorFill)
            SplitButton1 = ThisButton
        ElseIf S = GetSplitButtonB().Name Then
            J = 1
            ThisButton = GetSplitButtonB()
            PlotRenderer3.UpdateSplitButtonImage(J, Index, ThisButton, PlotStructure.Legend.Fill)
            SplitButtonB = ThisButton
        End If

        StartRedraw()

    End Sub
    ''' <summary>
    ''' Opens the fill editor for the background, interior or legend fill button that raised the
    ''' event. It records 44, 45 or 43 in _ghostAction before the editor opens.
    ''' </summary>
    Private Sub FillColorPicker_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim B As RenlevoControls.SplitButton
        Dim S As String
        Dim ThisButton As Button

        B = sender
        S = B.Name

        If S = GetSplitButton2().Name Then
            _ghostAction = 44
            ThisButton = GetSplitButton2()
            PlotRenderer3.EditFill(ThisButton, PlotStructure.PlotData.BackgroundFill, FormKind)
            SplitButton2 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButton1().Name Then
            _ghostAction = 45
            ThisButton = GetSplitButton1()
            PlotRenderer3.EditFill(ThisButton, PlotStructure.PlotData.InteriorFill, FormKind)
            SplitButton1 = DirectCast(ThisButton, RenlevoControls.SplitButton)
        ElseIf S = GetSplitButtonB().Name Then
            _ghostAction = 43
            ThisButton = GetSplitButtonB()
            PlotRenderer3.EditFill(ThisButton, PlotStructure.Legend.Fill, FormKind)
            SplitButtonB = DirectCast(ThisButton, RenlevoControls.SplitButton)
        End If

        StartRedraw()
    End Sub
    ''' <summary>
    ''' Only fills the sender's drop-down with images; no redraw follows.
    ''' </summary>
    Private Sub OpenColorSelector_Click(sender As Object, e As EventArgs)
        Dim SB = DirectCast(sender, RenlevoControls.SplitButton)

        PlotRenderer3.PopulateSplitButtonImages(SB)

    End Sub
    ''' <summary>
    ''' Loads a symbol style, chosen by list position, into either an extra symbol group or the
    ''' average symbol. It then redraws the button's image from the updated structure. Index and J
    ''' are both shifted to 1-based: choosing the second symbol while the fourth group is selected
    ''' gives Index 2 and J 4, so Group(4) is loaded with symbol 2.
    ''' </summary>
    Private Sub SymbolImage_Click(sender As Object, e As EventArgs)
        Dim B = DirectCast(sender, RenlevoControls.SplitButton)
        Dim Index, J As Integer
        Dim S As String

        Index = B.SelectedIndex + 1
        S = B.Name

        If S = GetSplitButton012().Name Then
            J = GetCheckedListBox21().SelectedIndex + 1
            AxisHelper.LoadSymbolStructureByIndex(Index, PlotStructure.ExtraSymbols.Group(J))
            ' The image is drawn after the structure is loaded, so the button's preview shows the
            ' symbol just stored.
            PlotFormFactory.DrawSymbolImage(3, PlotStructure.ExtraSymbols.Group(J), GetSplitButton012().Image)
        ElseIf S = GetSaveSplitButton().Name Then
            AxisHelper.LoadSymbolStructureByIndex(Index, PlotStructure.AverageSymbol)
            PlotFormFactory.DrawSymbolImage(3, PlotStructure.AverageSymbol, GetSaveSplitButton().Image)
        End If

        StartRedraw()
    End Sub
    ''' <summary>
    ''' Opens the symbol editor for the extra-symbol group button or the average symbol button. Any
    ''' other sender only records a row. _startRow takes either the 1-based group number or the
    ''' number found in the button's name.
    ''' </summary>
    Private Sub SymbolNameChanged(sender As Object, e As EventArgs)
        Dim B = DirectCast(sender, RenlevoControls.SplitButton)
        Dim J, P As Integer
        Dim Title As String

        If B.Name = GetSplitButton012().Name Then
            ' P follows the same 1-based rule: the first group in the list gives P = 1. That value
            ' is both the Group index and the number appended to the editor title.
            P = GetCheckedListBox21().SelectedIndex + 1
            _ghostAction = 46
            _startRow = P
            PlotRenderer3.EditSymbol(PlotStructure.ExtraSymbols.Group(P), StringTable.ReadString(56079) & P.ToString, FormKind)
            PlotFormFactory.DrawSymbolImage(3, PlotStructure.ExtraSymbols.Group(P), GetSplitButton012().Image)
        ElseIf B.Name = GetSaveSplitButton().Name Then
            _ghostAction = 323
            PlotRenderer3.EditSymbol(PlotStructure.AverageSymbol, StringTable.ReadString(182335), FormKind)
            PlotFormFactory.DrawSymbolImage(3, PlotStructure.AverageSymbol, GetSaveSplitButton().Image)
        Else
            ' Set Current Item
            SeriesModule.SplitTrailingInteger(B.Name, Title, J)

            ' SplitTrailingInteger fills Title and J from the button's name. A J of 0 selects one
            ' fixed title, and any other value is appended to a second string. For example, a
            ' trailing number of 5 gives J = 5 and _startRow = 5.
            If J = 0 Then
                Title = StringTable.ReadString(89365)
            Else
                Title = StringTable.ReadString(89408) & J.ToString
            End If

            _ghostAction = 47
            _startRow = J
        End If

        ' The redraw runs for every sender, whether or not an editor was opened.
        StartRedraw()
    End Sub
#End Region
End Class
End Namespace
