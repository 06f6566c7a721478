' Handles the dendrogram settings form's control events: each radio button, combo box or split
' button choice is written into the shared _dendro settings object, and then RunAnalysis is called
' to redraw. The orientation and legend handlers act only after _isInitialized is set. The File
' menu handlers reset, load or save the settings as encoded text, and each repopulates the
' controls through InitializeDendroControls while _dendroIndex3 is held at 1. OK passes the
' serialized settings back through DendroInput.InString and clears IsDirty. Cancel sets IsDirty
' and closes without writing anything back.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    Private Sub PD_RadioButton_CheckedChanged_Placeholder()
    End Sub

    ''' <summary>
    ''' Maps each orientation radio button to a pair of Orientation and DistanceDirection values.
    ''' FourthRadio gives 1/0, FirstRadio gives 1/1, SecondRadio gives 0/1 and ThirdRadio gives 0/0.
    ''' Each case then calls SetLabelTypes so the label types are recomputed for the new layout.
    ''' </summary>
    Private Sub OnOrientationChanged(sender As Object, e As EventArgs)
        If _isInitialized Then

            ' When one radio button in a group is cleared and another is set, both raise
            ' CheckedChanged. Only the checked sender gets past this test, so the settings change
            ' and RunAnalysis run once per switch.
            If CType(sender, RadioButton).Checked Then
                Dim RadioName As String
                RadioName = (CType(sender, RadioButton)).Name

                ' Cases match on each control's Name at run time. A sender whose name matches no
                ' case still reaches RunAnalysis, with the settings unchanged.
                Select Case RadioName
                    Case FourthRadio.Name
                        _dendro.PlotData.Orientation = 1
                        _dendro.Dendro.DistanceDirection = 0
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case FirstRadio.Name
                        _dendro.PlotData.Orientation = 1
                        _dendro.Dendro.DistanceDirection = 1
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case SecondRadio.Name
                        _dendro.PlotData.Orientation = 0
                        _dendro.Dendro.DistanceDirection = 1
                        DendrogramRenderer.SetLabelTypes(_dendro)
                    Case ThirdRadio.Name
                        _dendro.PlotData.Orientation = 0
                        _dendro.Dendro.DistanceDirection = 0
                        DendrogramRenderer.SetLabelTypes(_dendro)
                End Select

                Call RunAnalysis()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the legend, link-type and log-axis combos. Each case stores the combo's
    ''' zero-based SelectedIndex directly as the setting's code, so the item order in each combo
    ''' must match the codes the settings expect. A combo not listed here only triggers RunAnalysis.
    ''' </summary>
    Private Sub OnLegendComboChanged(sender As Object, e As EventArgs)
        If _isInitialized Then

            Dim ComboName As String
            ComboName = (CType(sender, ComboBox)).Name

            Select Case ComboName
                Case ComboBox2.Name
                    _dendro.Legend.VLabColorSource = ComboBox2.SelectedIndex

                Case ComboBoxTwo.Name
                    _dendro.Legend.VLabWidthSource = ComboBoxTwo.SelectedIndex

                    ' A width source of index 0 disables PanelNine, and any other index enables
                    ' it, so the panel's state always follows the stored value.
                    If _dendro.Legend.VLabWidthSource = 0 Then
                        PanelNine.Enabled = False
                    Else
                        PanelNine.Enabled = True
                    End If

                Case ComboBoxOne.Name
                    _dendro.Legend.SLabColorSource = ComboBoxOne.SelectedIndex

                Case ActiveOnlyComboBox.Name
                    _dendro.Legend.ActiveOnlyIfMultiGroups = ActiveOnlyComboBox.SelectedIndex

                Case ComboBoxControl7.Name
                    _dendro.Legend.EntryDirection = ComboBoxControl7.SelectedIndex

                Case ComboBoxControl6.Name
                    _dendro.Legend.NumColumns = ComboBoxControl6.SelectedIndex

                Case ComboBox1.Name
                    _dendro.Legend.GLabColorSource = ComboBox1.SelectedIndex

                Case ComboBoxControl2.Name
                    _dendro.Legend.GLabUseActualSymSize = ComboBoxControl2.SelectedIndex

                Case ComboBoxControl3.Name
                    _dendro.Legend.GLabSymDisplayType = ComboBoxControl3.SelectedIndex

                Case ComboBoxControl5.Name
                    _dendro.Legend.SLabUseActualSymSize = ComboBoxControl5.SelectedIndex

                Case ComboBoxControl4.Name
                    _dendro.Legend.SLabDisplayAsSquares = ComboBoxControl4.SelectedIndex

                Case ComboBoxControl1.Name
                    _dendro.Legend.VertSpacingType = ComboBoxControl1.SelectedIndex

                ' LinkType is stored one-based: selecting index 0 stores 1, and index 2 stores 3.
                ' Any link-type change also resets _dendroLevel to 1.
                Case ModeComboBox.Name
                    _dendroLevel = 1
                    _dendro.Extents.LinkType = ModeComboBox.SelectedIndex + 1

                ' The log base chosen for axis 0 is copied to axis 1, so both axes always carry
                ' the same LogBaseId. LogFormat below is kept in step the same way.
                Case ComboSlot02.Name
                    _dendro.Axis(0).LogBaseId = ComboSlot02.SelectedIndex
                    _dendro.Axis(1).LogBaseId = _dendro.Axis(0).LogBaseId

                Case ComboSlot03.Name
                    _dendro.Axis(0).LogFormat = ComboSlot03.SelectedIndex

                    _dendro.Axis(1).LogFormat = _dendro.Axis(0).LogFormat

                ' GetComboSlot01 is called each time the Select reaches this case. Instead of
                ' storing a value, this case calls pMainTabsUpdateRules with 1.
                Case GetComboSlot01().Name
                    pMainTabsUpdateRules(1)

            End Select

            Call RunAnalysis()

        End If
    End Sub

    Private Sub OnFormLoad()
    End Sub

    ''' <summary>
    ''' Resets every setting to its defaults, reapplies the axis labels from DendroInput.SPL.Labels,
    ''' repopulates the controls and redraws. DoEvents lets pending UI messages be processed before
    ''' the wait cursor is shown.
    ''' </summary>
    Private Sub OnRecalculateClick(sender As Object, e As EventArgs) Handles Menu_File_New.Click
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Call _dendro.SetDefaults()
        AxisHelper.ApplyAxisLabels(_dendro.Axis, DendroInput.SPL.Labels)
        ' There is no Try/Finally around this call. If InitializeDendroControls throws,
        ' _dendroIndex3 stays at 1 and the wait cursor is not reset.
        _dendroIndex3 = 1
        Call InitializeDendroControls()
        _dendroIndex3 = 0

        Cursor.Current = Cursors.Default
        Call RunAnalysis()
    End Sub

    ''' <summary>
    ''' Reads the whole chosen file, decodes it and passes the result to LoadFields, then
    ''' repopulates the controls and redraws. If the dialog is cancelled, nothing changes.
    ''' </summary>
    Private Sub OnOpenFileClick(sender As Object, e As EventArgs) Handles Menu_File_Load.Click

        Dim OFD As New OpenFileDialog()
        Dim TextFileReader As StreamReader
        Dim FileText As String

        With OFD
            .Filter = AllFilter
            .Title = "Load Dendrogram settings from this PNTXtreeSet file:"
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The folder derived from the chosen path is kept in
                ' GlobalSettings.CategoryNameFormat. Both the load and save dialogs use it as
                ' their next InitialDirectory.
                GlobalSettings.CategoryNameFormat = PathHelper.StripFileName(.FileName)
                TextFileReader = New StreamReader(.FileName)
                FileText = TextFileReader.ReadToEnd
                TextFileReader.Close()
                ' Save writes EncodeText applied to Serialize, and this line passes DecodeText of
                ' the file's text to LoadFields. A file written by the save handler therefore
                ' comes back through the matching pair.
                Call _dendro.LoadFields(FormatTextConverter.DecodeText(FileText))

                _dendroIndex3 = 1
                ' The Finally block returns _dendroIndex3 to 0 even if InitializeDendroControls
                ' throws.
                Try
                    Call InitializeDendroControls()
                Finally
                    _dendroIndex3 = 0
                End Try

                Call RunAnalysis()

            End If

        End With
    End Sub

    ''' <summary>
    ''' The suggested file name appends GlobalSettings.MinimumTrialCount: a counter of 3 suggests
    ''' "My Dendrogram.ProjectXtreeSet3". The counter rises only after the dialog returns OK.
    ''' </summary>
    Private Sub OnSaveFileClick(sender As Object, e As EventArgs) Handles Menu_File_Save.Click

        Dim OFD As New SaveFileDialog()
        Dim TextFileReader As StreamWriter

        With OFD
            .Filter = AllFilter
            .Title = "Save Dendrogram settings to this PNTXtreeSet file:"
            .FileName = "My Dendrogram.ProjectXtreeSet" & GlobalSettings.MinimumTrialCount
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                GlobalSettings.CategoryNameFormat = PathHelper.StripFileName(.FileName)
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
                ' Passing False for append means an existing file is overwritten, not extended.
                TextFileReader = New StreamWriter(OFD.FileName, False)
                TextFileReader.Write(FormatTextConverter.EncodeText(_dendro.Serialize()))
                TextFileReader.Close()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Clears IsDirty and stores the serialized settings in DendroInput.InString before closing, so
    ''' whoever opened the form can read the result.
    ''' </summary>
    Private Sub OnOkClick(sender As Object, e As EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        IsDirty = False
        DendroInput.InString = _dendro.Serialize()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets IsDirty to True and leaves DendroInput.InString as it was.
    ''' </summary>
    Private Sub OnCancelClick(sender As Object, e As EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        IsDirty = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both help handlers pass a fixed address to HelpLauncher.OpenHelpTopic, with 0 as the second
    ''' argument.
    ''' </summary>
    Private Sub OnOpenHelpClick(sender As Object, e As EventArgs) Handles Menu_Help_Plot.Click
        Dim URLLink As String = "https://docs.example/ExampleDocs/Dendrogram.pdf"
        Call HelpLauncher.OpenHelpTopic(URLLink, 0)
    End Sub

    Private Sub OnOpenManualClick(sender As Object, e As EventArgs) Handles Menu_Help_CommonComponents.Click
        Dim URLLink As String = "https://video.example/watch?v=dendrogram"
        Call HelpLauncher.OpenHelpTopic(URLLink, 0)
    End Sub

    Private Sub OnSplitButtonSelected(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Dim ButtonName As String
        ButtonName = Control_SB.Name

    End Sub

    ''' <summary>
    ''' A change of selection on any split button triggers RunAnalysis, whichever button sent it.
    ''' </summary>
    Private Sub OnSplitButtonIndexChanged(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)
        Dim ImageNumber As Integer = Control_SB.SelectedIndex + 1

        Dim ButtonName As String
        ButtonName = Control_SB.Name

        Call RunAnalysis()
    End Sub

    Private Sub OnSplitButtonClicked(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Dim ButtonName As String

        ButtonName = Control_SB.Name
        Call RunAnalysis()
    End Sub

    ''' <summary>
    ''' Hands the sending split button to PlotRenderer3.ConfigureSplitButton; no settings change and
    ''' no redraw happen here.
    ''' </summary>
    Private Sub OnSplitButtonDropDown(sender As Object, e As EventArgs)
        Dim Control_SB As RenlevoControls.SplitButton
        Control_SB = CType(sender, RenlevoControls.SplitButton)

        Call PlotRenderer3.ConfigureSplitButton(Control_SB)
    End Sub

    ''' <summary>
    ''' Handles the line-style split buttons. ID is the one-based selection, so SelectedIndex 0
    ''' gives ID 1. Each case passes ID, the button and the line structure it edits to
    ''' DrawLinePreview, then assigns the local back to the button field.
    ''' </summary>
    Private Sub OnLineSplitButtonClicked(sender As Object, e As EventArgs)
        Dim Control_SB = CType(sender, RenlevoControls.SplitButton)
        Dim ID = Control_SB.SelectedIndex + 1
        Dim ButtonName As String = Control_SB.Name
        Dim LineButton As RenlevoControls.SplitButton

        Select Case ButtonName
            Case SplitAction.Name
                LineButton = SplitAction
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Dendro.NonClusterLine)
                SplitAction = LineButton

            Case BackgroundFrameButton.Name
                LineButton = BackgroundFrameButton
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.PlotData.BackgroundFrame)
                BackgroundFrameButton = LineButton

            Case SplitButton01.Name
                LineButton = SplitButton01
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).Line)
                SplitButton01 = LineButton

            Case SplitButton10.Name
                LineButton = SplitButton10
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(1).Line)
                SplitButton10 = LineButton

            Case SplitButton11.Name
                LineButton = SplitButton11
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(2).Line)
                SplitButton11 = LineButton

            Case SplitButton02.Name
                LineButton = SplitButton02
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(3).Line)
                SplitButton02 = LineButton

            Case PrimarySplitButton.Name
                LineButton = PrimarySplitButton
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Legend.Frame)
                PrimarySplitButton = LineButton

            Case SplitButton06.Name
                LineButton = SplitButton06
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).GridMajor.Line)
                SplitButton06 = LineButton
                ' Axis 1's major grid line is replaced with a clone of axis 0's, so both axes draw
                ' their major grids with the same line settings.
                _dendro.Axis(1).GridMajor.Line = CType(_dendro.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton05.Name
                LineButton = SplitButton05
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(0).GridMinor.Line)
                SplitButton05 = LineButton
                _dendro.Axis(1).GridMinor.Line = CType(_dendro.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton09.Name
                LineButton = SplitButton09
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Axis(3).GridMajor.Line)
                SplitButton09 = LineButton
                ' Here axis 3 is the source and axis 2 receives the clone, the reverse of the axis
                ' 0 to axis 1 pairs above.
                _dendro.Axis(2).GridMajor.Line = CType(_dendro.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case OptionsSplitButton.Name
                Call PlotRenderer3.DrawLinePreview(ID, OptionsSplitButton, _dendro.Axis(3).GridMinor.Line)
                _dendro.Axis(2).GridMinor.Line = CType(_dendro.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton04.Name
                LineButton = SplitButton04
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine1(1).Line)
                SplitButton04 = LineButton

            Case SplitButton03.Name
                LineButton = SplitButton03
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine2(1).Line)
                SplitButton03 = LineButton

            Case SplitButton08.Name
                LineButton = SplitButton08
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine1(0).Line)
                SplitButton08 = LineButton

            Case SplitButton07.Name
                LineButton = SplitButton07
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.GridLine2(0).Line)
                SplitButton07 = LineButton

            Case GetSplitButtonA().Name
                LineButton = GetSplitButtonA()
                ' The _dendro.Line entry is chosen by CheckedListFourth's SelectedIndex plus 1:
                ' index 2 edits Line(3). With no selection, SelectedIndex is -1 and Line(0) is
                ' used.
                Call PlotRenderer3.DrawLinePreview(ID, LineButton, _dendro.Line(CheckedListFourth().SelectedIndex + 1).Line)
                SplitButtonA = LineButton

        End Select

        ' Every click redraws, including clicks from a button whose name matches no case.
        Call RunAnalysis()
    End Sub

End Class
End Namespace
