Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    Private Sub PD_RadioButton_CheckedChanged_Placeholder()
    End Sub

    Private Sub OnOrientationChanged(sender As Object, e As EventArgs)
        ' Events raised while _isInitialized is False leave the settings untouched and skip the
        ' redraw, so setting control values before the flag is raised writes nothing back.
        If _isInitialized Then

            ' CheckedChanged fires for the button being cleared as well as the one being set;
            ' acting only on the checked one applies each orientation change once.
            If CType(sender, RadioButton).Checked Then
                Dim RadioName As String
                RadioName = (CType(sender, RadioButton)).Name

                ' Each radio sets a pair: fourth gives Orientation 1 with DistanceDirection 0,
                ' first 1/1, second 0/1, third 0/0. SetLabelTypes is called after both values are
                ' set so it sees the new pair.
                Select Case RadioName
                    Case GetFourthRadio().Name
                        _dendro.PlotData.Orientation = 1
                        _dendro.Dendro.DistanceDirection = 0
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case GetFirstRadio().Name
                        _dendro.PlotData.Orientation = 1
                        _dendro.Dendro.DistanceDirection = 1
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case GetSecondRadio().Name
                        _dendro.PlotData.Orientation = 0
                        _dendro.Dendro.DistanceDirection = 1
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case GetThirdRadio().Name
                        _dendro.PlotData.Orientation = 0
                        _dendro.Dendro.DistanceDirection = 0
                        DendrogramRenderer.SetLabelTypes(_dendro)
                End Select

                Call UpdateDendroDisplay()
            End If
        End If
    End Sub

    Private Sub OnLegendComboChanged(sender As Object, e As EventArgs)
        If _isInitialized Then

            Dim ComboName As String
            ComboName = (CType(sender, ComboBox)).Name

            Select Case ComboName
                Case GetComboBox2().Name
                    _dendro.Legend.VLabColorSource = GetComboBox2().SelectedIndex

                Case GetComboBoxTwo().Name
                    _dendro.Legend.VLabWidthSource = GetComboBoxTwo().SelectedIndex

                    ' Panel nine is usable only while the width source is not index 0.
                    If _dendro.Legend.VLabWidthSource = 0 Then
                        GetPanelNine().Enabled = False
                    Else
                        GetPanelNine().Enabled = True
                    End If

                Case GetComboBoxOne().Name
                    _dendro.Legend.SLabColorSource = GetComboBoxOne().SelectedIndex

                Case GetActiveOnlyComboBox().Name
                    _dendro.Legend.ActiveOnlyIfMultiGroups = GetActiveOnlyComboBox().SelectedIndex

                Case GetComboBoxControl7().Name
                    _dendro.Legend.EntryDirection = GetComboBoxControl7().SelectedIndex

                Case GetComboBoxControl6().Name
                    _dendro.Legend.NumColumns = GetComboBoxControl6().SelectedIndex

                Case GetComboBox1().Name
                    _dendro.Legend.GLabColorSource = GetComboBox1().SelectedIndex

                Case GetComboBoxControl2().Name
                    _dendro.Legend.GLabUseActualSymSize = GetComboBoxControl2().SelectedIndex

                Case GetComboBoxControl3().Name
                    _dendro.Legend.GLabSymDisplayType = GetComboBoxControl3().SelectedIndex

                Case GetComboBoxControl5().Name
                    _dendro.Legend.SLabUseActualSymSize = GetComboBoxControl5().SelectedIndex

                Case GetComboBoxControl4().Name
                    _dendro.Legend.SLabDisplayAsSquares = GetComboBoxControl4().SelectedIndex

                Case GetComboBoxControl1().Name
                    _dendro.Legend.VertSpacingType = GetComboBoxControl1().SelectedIndex

                Case GetModeComboBox().Name
                    ' Choosing a link type also sets _dendroLevel to 1.
                    _dendroLevel = 1
                    ' LinkType is one-based against the combo, so index 0 stores LinkType 1 and
                    ' index 2 stores 3.
                    _dendro.Extents.LinkType = GetModeComboBox().SelectedIndex + 1

                Case GetComboSlot02().Name
                    ' Axis 1 always takes axis 0's log base; only axis 0 has a control for it.
                    _dendro.Axis(0).LogBaseId = GetComboSlot02().SelectedIndex
                    _dendro.Axis(1).LogBaseId = _dendro.Axis(0).LogBaseId

                Case GetComboSlot03().Name
                    _dendro.Axis(0).LogFormat = GetComboSlot03().SelectedIndex

                    ' Log format follows the same rule: axis 1 copies axis 0.
                    _dendro.Axis(1).LogFormat = _dendro.Axis(0).LogFormat

                Case GetComboSlot01().Name
                    ScoreUpdate(1)

            End Select

            ' The redraw runs for every combo routed here, including names no case matches.
            Call UpdateDendroDisplay()

        End If
    End Sub

    Private Sub OnFormLoad()
    End Sub

    Private Sub OnRecalculateClick(sender As Object, e As EventArgs)
        ' Pending messages are handled before the wait cursor is shown.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' Defaults are applied and the scale control rebuilt from DendroInput's labels before the
        ' controls are refreshed, so the controls show the reset values.
        Call _dendro.SetDefaults()
        AxisHelper.SetupScaleControl(_dendro.Axis, DendroInput.SPL.Labels)
        ' _dendroIndex3 is 1 only while InitializeDendroControls runs and is put back to 0
        ' afterwards; OnOpenFileClick uses the same bracket.
        _dendroIndex3 = 1
        Call InitializeDendroControls()
        _dendroIndex3 = 0

        Cursor.Current = Cursors.Default
        Call UpdateDendroDisplay()
    End Sub

    Private Sub OnOpenFileClick(sender As Object, e As EventArgs)

        Dim OFD As New OpenFileDialog()
        Dim TextFileReader As StreamReader
        Dim FileText As String

        With OFD
            .Filter = AllFilter
            .Title = "Load Dendrogram settings from this PNTXtreeSet file:"
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The folder of the chosen file is kept in GlobalSettings.CategoryNameFormat and
                ' becomes the starting folder of the next open or save.
                GlobalSettings.CategoryNameFormat = PathHelper.StripFileName(.FileName)
                TextFileReader = New StreamReader(.FileName)
                FileText = TextFileReader.ReadToEnd
                ' File text passes through DecodeText before LoadFields; saving uses EncodeText on
                ' the serialized settings, so a file only loads back through this pair.
                Call _dendro.LoadFields(FormatTextConverter.DecodeText(FileText))

                _dendroIndex3 = 1
                Call InitializeDendroControls()
                _dendroIndex3 = 0

                Call UpdateDendroDisplay()
                TextFileReader.Close()

            End If

        End With
    End Sub

    Private Sub OnSaveFileClick(sender As Object, e As EventArgs)

        Dim OFD As New SaveFileDialog()
        Dim TextFileReader As StreamWriter

        With OFD
            .Filter = AllFilter
            .Title = "Save Dendrogram settings to this PNTXtreeSet file:"
            ' The suggested name ends in the counter, which goes up after each confirmed save:
            ' with a count of 3 the name is "My Dendrogram.ProjectXtreeSet3" and the next one ends
            ' in 4.
            .FileName = "My Dendrogram.ProjectXtreeSet" & GlobalSettings.MinimumTrialCount
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                GlobalSettings.CategoryNameFormat = PathHelper.StripFileName(.FileName)
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
                ' False makes the writer replace an existing file instead of appending to it.
                TextFileReader = New StreamWriter(OFD.FileName, False)
                TextFileReader.Write(FormatTextConverter.EncodeText(_dendro.Serialize()))
                TextFileReader.Close()
            End If

        End With
    End Sub

    Private Sub OnOkClick(sender As Object, e As EventArgs)
        ' OK clears IsDirty and Cancel sets it; only OK writes the serialized settings to
        ' DendroInput.InString for the caller.
        IsDirty = False
        DendroInput.InString = _dendro.Serialize()

        Me.Close()

    End Sub

    Private Sub OnCancelClick(sender As Object, e As EventArgs)
        IsDirty = True
        Me.Close()
    End Sub

    Private Sub OnOpenHelpClick(sender As Object, e As EventArgs)
        Dim URLLink As String = "https://docs.example/ExampleDocs/Dendrogram.pdf"
        Call HelpLauncher.OpenHelpTopic(URLLink, 0)
    End Sub

    Private Sub OnOpenManualClick(sender As Object, e As EventArgs)
        Dim URLLink As String = "https://video.example/watch?v=dendrogram"
        Call HelpLauncher.OpenHelpTopic(URLLink, 0)
    End Sub

    Private Sub OnSplitButtonSelected(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Dim ButtonName As String
        ButtonName = Control_SB.Name

    End Sub

    Private Sub OnSplitButtonIndexChanged(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)
        Dim ImageNumber As Integer = Control_SB.SelectedIndex + 1

        Dim ButtonName As String
        ButtonName = Control_SB.Name

        Call UpdateDendroDisplay()
    End Sub

    Private Sub OnSplitButtonClicked(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Dim ButtonName As String

        ButtonName = Control_SB.Name
        Call UpdateDendroDisplay()
    End Sub

    Private Sub OnSplitButtonDropDown(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Call PlotRenderer3.ConfigureSplitButton(Control_SB)
    End Sub

    Private Sub OnLineSplitButtonClicked(sender As Object, e As EventArgs)
        Dim Control_SB = CType(sender, RenlevoControls.SplitButton)
        ' Style IDs are one-based: the first list entry gives ID 1.
        Dim ID = Control_SB.SelectedIndex + 1
        Dim ButtonName As String = Control_SB.Name
        Dim LineButton As RenlevoControls.SplitButton

        Select Case ButtonName
            Case GetSplitAction().Name
                ' Each case reads the button through its getter, draws the preview with the
                ' matching line structure, then hands the button back through its setter.
                LineButton = GetSplitAction()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Dendro.NonClusterLine)
                SetSplitAction(LineButton)

            Case GetBackgroundFrameButton().Name
                LineButton = GetBackgroundFrameButton()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.PlotData.BackgroundFrame)
                SetBackgroundFrameButton(LineButton)

            Case GetSplitButton01().Name
                LineButton = GetSplitButton01()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).Line)
                SetSplitButton01(LineButton)

            Case GetSplitButton10().Name
                LineButton = GetSplitButton10()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(1).Line)
                SetSplitButton10(LineButton)

            Case GetSplitButton11().Name
                LineButton = GetSplitButton11()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(2).Line)
                SetSplitButton11(LineButton)

            Case GetSplitButton02().Name
                LineButton = GetSplitButton02()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(3).Line)
                SetSplitButton02(LineButton)

            Case GetPrimarySplitButton().Name
                LineButton = GetPrimarySplitButton()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Legend.Frame)
                SetPrimarySplitButton(LineButton)

            Case GetSplitButton06().Name
                LineButton = GetSplitButton06()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).GridMajor.Line)
                SetSplitButton06(LineButton)
                ' Only axis 0's major grid line has a control here; axis 1 is then given a clone
                ' of it so both axes match.
                _dendro.Axis(1).GridMajor.Line = CType(_dendro.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GetSplitButton05().Name
                LineButton = GetSplitButton05()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).GridMinor.Line)
                SetSplitButton05(LineButton)
                ' Minor grid lines follow the same rule: axis 1 takes a clone of axis 0.
                _dendro.Axis(1).GridMinor.Line = CType(_dendro.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GetSplitButton09().Name
                LineButton = GetSplitButton09()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(3).GridMajor.Line)
                SetSplitButton09(LineButton)
                ' For the other pair the direction is reversed: axis 3 is edited and axis 2 takes
                ' a clone of it.
                _dendro.Axis(2).GridMajor.Line = CType(_dendro.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case OptionsSplitButton.Name
                ' This button is used through its field directly, with no getter or setter.
                Call PlotRenderer3.DrawLinePreview(ID, OptionsSplitButton, _dendro.Axis(3).GridMinor.Line)
                _dendro.Axis(2).GridMinor.Line = CType(_dendro.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GetSplitButton04().Name
                LineButton = GetSplitButton04()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine1(1).Line)
                SetSplitButton04(LineButton)

            Case GetSplitButton03().Name
                LineButton = GetSplitButton03()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine2(1).Line)
                SetSplitButton03(LineButton)

            Case GetSplitButton08().Name
                LineButton = GetSplitButton08()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine1(0).Line)
                SetSplitButton08(LineButton)

            Case GetSplitButton07().Name
                LineButton = GetSplitButton07()
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine2(0).Line)
                SetSplitButton07(LineButton)

            Case GetSplitButtonA().Name
                LineButton = GetSplitButtonA()
                ' The line index is the selected row of the checked list plus one; with no row
                ' selected SelectedIndex is -1 and Line(0) is used.
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Line(CheckedListFourth().SelectedIndex + 1).Line)
                SetSplitButtonA(LineButton)

        End Select

        Call UpdateDendroDisplay()
    End Sub

End Class
End Namespace
