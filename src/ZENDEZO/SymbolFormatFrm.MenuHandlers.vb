' Event handlers for a symbol-format form that move symbol and fill settings between the form's
' SymbolGroups and the global defaults, built-in defaults or enciphered files. OnMenuItemClick
' picks a branch by the clicked item's Name, and UseAltImages decides in each branch the file
' extensions, the source catalog and whether DrawClonedSymbol or DrawSymbolImage paints the
' previews. Every branch that replaces groups walks indices 0 to DefaultEndIndex but repaints
' split-button images only for 0 to DefaultStartIndex, then calls RefreshState. The handlers here
' act only while _isLoading is True, except SymbolButtonClick and CloseButtonClick.
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The whole menu handler is skipped unless _isLoading is True.
        If Not _isLoading Then Exit Sub
        Dim I As Integer
        Dim SymbolGroupsName As String

        ' The branch is chosen by comparing the sender's Name with each menu item's Name, so a
        ' sender that is not a ToolStripMenuItem throws here.
        SymbolGroupsName = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
        If SymbolGroupsName = ExportMenuItem.Name Then
            ' Reloads every group from the global catalog for the current mode. Grp is set on each
            ' pass, so it is left at DefaultEndIndex afterwards.
            For I = 0 To GlobalSettings.DefaultEndIndex
                SymbolGroups.Grp = I
                If UseAltImages Then
                    SymbolGroups.Group(I) = GlobalSettings.ChartDimension.Symbols2(I).Clone
                    ' Only groups up to DefaultStartIndex have a split button image repainted;
                    ' higher groups change in data only.
                    If I <= GlobalSettings.DefaultStartIndex Then PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                Else
                    SymbolGroups.Group(I) = GlobalSettings.PageDimension.Symbols2(I).Clone
                    If I <= GlobalSettings.DefaultStartIndex Then PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                End If
            Next
            RefreshState()
        ElseIf SymbolGroupsName = PrintMenuItem.Name Then       'Open
            Dim OFD As System.Windows.Forms.OpenFileDialog
            OFD = New System.Windows.Forms.OpenFileDialog
            With OFD
                ' Alternate mode reads *.sy7 files, normal mode reads *.ses files.
                If UseAltImages Then
                    .Filter = "RENLEVO format (*.sy7)|*.sy7"
                    .Title = "Select file containing the name colors to copy"
                Else
                    .Filter = "RENLEVO format (*.ses)|*.ses"
                    .Title = "Select file containing the default format files for symbols"
                End If
                .InitialDirectory = GlobalSettings.CategoryNameFormat
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The chosen folder is stored back so that the next open or save dialog starts
                    ' there.
                    GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                    Using SR As System.IO.StreamReader = New System.IO.StreamReader(.FileName)
                        Dim SymbolGroupsData As String
                        Dim LoadedSymbols As SymbolCatalog
                        SymbolGroupsData = SR.ReadToEnd()
                        ' The file text is deciphered before it is deserialized, matching the
                        ' Encipher step used when saving.
                        LoadedSymbols.Deserialize(FormatTextConverter.Decipher(SymbolGroupsData))
                        For I = 0 To GlobalSettings.DefaultEndIndex
                            SymbolGroups.Grp = I
                            SymbolGroups.Group(I) = LoadedSymbols.Symbols2(I).Clone
                            If I <= GlobalSettings.DefaultStartIndex Then
                                If UseAltImages Then
                                    PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                                Else
                                    PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                                End If
                            End If
                        Next
                        RefreshState()
                    End Using
                End If
            End With
        ElseIf SymbolGroupsName = ExitMenuItem.Name Then       'Save
            Dim SFD As System.Windows.Forms.SaveFileDialog
            SFD = New System.Windows.Forms.SaveFileDialog
            With SFD
                If UseAltImages Then
                    .Filter = "RENLEVO format (*.sy7)|*.sy7"
                    .Title = "Select file to hold the name colors to copy"
                    ' The suggested name ends with MinimumTrialCount. For example, a count of 4
                    ' suggests "Colors4" or "SymbolFormats4", and a confirmed save raises the
                    ' count to 5.
                    .FileName = "Colors" & GlobalSettings.MinimumTrialCount
                Else
                    .Filter = "RENLEVO format (*.ses)|*.ses"
                    .Title = "Select file to hold the user default format files for symbols"
                    .FileName = "SymbolFormats" & GlobalSettings.MinimumTrialCount
                End If
                .InitialDirectory = GlobalSettings.CategoryNameFormat
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                    GlobalSettings.MinimumTrialCount += 1
                    ' Passing False makes an existing file be overwritten rather than appended to.
                    Using SW As System.IO.StreamWriter = New System.IO.StreamWriter(SFD.FileName, False)
                        ' In both modes the saved catalog starts from a clone of PageDimension,
                        ' and its symbols are then overwritten with clones of the form's groups.
                        Dim SymbolGroupsSave As SymbolCatalog = GlobalSettings.PageDimension.Clone
                        ' The loop runs from 0 through Count inclusive.
                        For I = 0 To SymbolGroupsSave.Count
                            SymbolGroupsSave.Symbols2(I) = SymbolGroups.Group(I).Clone
                        Next
                        SW.Write(FormatTextConverter.Encipher(SymbolGroupsSave.Serialize()))
                    End Using
                End If
            End With
        ElseIf SymbolGroupsName = HelpMenuItem.Name Then
            ' Resets the groups to built-in defaults: AssignShapes fills the catalog in alternate
            ' mode, FillSymbols in normal mode.
            Dim DefaultSymbols As SymbolCatalog
            If UseAltImages Then
                DefaultSymbols.AssignShapes()
            Else
                DefaultSymbols.FillSymbols()
            End If
            For I = 0 To GlobalSettings.DefaultEndIndex
                SymbolGroups.Grp = I
                SymbolGroups.Group(I) = DefaultSymbols.Symbols2(I).Clone
                If I <= GlobalSettings.DefaultStartIndex Then
                    If UseAltImages Then
                        PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                    Else
                        PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                    End If
                End If
            Next
            RefreshState()
        ElseIf SymbolGroupsName = OpenMenuItem.Name Then       'OpenF
            Dim OFD As System.Windows.Forms.OpenFileDialog
            OFD = New System.Windows.Forms.OpenFileDialog
            With OFD
                If UseAltImages Then
                    .Filter = "RENLEVO format (*.sf7)|*.sf7"
                    .Title = "Select file containing the fill colors to copy"
                Else
                    .Filter = "RENLEVO format (*.sfs)|*.sfs"
                    .Title = "Select file containing the default format files for fill colors"
                End If
                .InitialDirectory = GlobalSettings.CategoryNameFormat
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                    Using SR As System.IO.StreamReader = New System.IO.StreamReader(.FileName)
                        Dim FillGroupsData As String
                        Dim LoadedFills As FillList
                        FillGroupsData = SR.ReadToEnd()
                        ' Only fills are loaded here (*.sf7 or *.sfs). Each group keeps its other
                        ' symbol settings and has just its Fill replaced.
                        LoadedFills.Parse(FormatTextConverter.Decipher(FillGroupsData))
                        For I = 0 To GlobalSettings.DefaultEndIndex
                            SymbolGroups.Grp = I
                            SymbolGroups.Group(I).Fill = LoadedFills.Fills(I).Clone
                            If I <= GlobalSettings.DefaultStartIndex Then
                                If UseAltImages Then
                                    PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                                Else
                                    PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(I).Image)
                                End If
                            End If
                        Next
                        RefreshState()
                    End Using
                End If
            End With
        ElseIf SymbolGroupsName = SaveMenuItem.Name Then       'SaveF
            Dim SFD As System.Windows.Forms.SaveFileDialog
            SFD = New System.Windows.Forms.SaveFileDialog
            With SFD
                If UseAltImages Then
                    .Filter = "RENLEVO format (*.sf7)|*.sf7"
                    .Title = "Select file to hold the fill colors to copy"
                    .FileName = "FillColors" & GlobalSettings.MinimumTrialCount
                Else
                    .Filter = "RENLEVO format (*.sfs)|*.sfs"
                    .Title = "Select file to hold the user default format files for fill colors"
                    .FileName = "FillFormats" & GlobalSettings.MinimumTrialCount
                End If
                .InitialDirectory = GlobalSettings.CategoryNameFormat
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                    GlobalSettings.MinimumTrialCount += 1
                    Using SW As System.IO.StreamWriter = New System.IO.StreamWriter(SFD.FileName, False)
                        ' The saved fill list starts from a clone of DefaultPadding and takes each
                        ' group's Fill for indices 0 through LastIndex.
                        Dim FillGroupsSave As FillList = GlobalSettings.DefaultPadding.Clone
                        For I = 0 To FillGroupsSave.LastIndex
                            FillGroupsSave.Fills(I) = SymbolGroups.Group(I).Fill.Clone
                        Next
                        SW.Write(FormatTextConverter.Encipher(FillGroupsSave.Serialize()))
                    End Using
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Sets a spin box value. When not loading, OnRadiusValueChanged is attached first so that this
    ''' assignment raises it. While loading, the value changes without attaching the handler.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef spinBox As RenlevoControls.SpinBoxNC, ByVal newValue As Integer)
        If Not _isLoading Then
            AddHandler spinBox.ValueChanged, AddressOf OnRadiusValueChanged
        End If
        spinBox.Value = newValue
    End Sub
    Private Sub FormatSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _isLoading Then
            ' Radio buttons raise this event both when they gain and when they lose the check, so
            ' only the newly checked one does the work.
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                ' All three panels are hidden first so that only the panel for the chosen source
                ' stays visible. If the name matches no case, all stay hidden and FormatSource is
                ' left unchanged.
                FooterPanel.Visible = False
                FormatPanel.Visible = False
                ButtonPanel.Visible = False
                Select Case CType(sender, System.Windows.Forms.RadioButton).Name
                    ' RadioTwo shows FooterPanel with SingleBase, RadioOne shows FormatPanel with
                    ' Multiple, and RadioThree shows ButtonPanel with Group.
                    Case RadioTwo.Name
                        FooterPanel.Visible = True
                        SymbolGroups.FormatSource = Enums._ObjectFormatSource.SingleBase

                    Case RadioOne.Name
                        FormatPanel.Visible = True
                        SymbolGroups.FormatSource = Enums._ObjectFormatSource.Multiple

                    Case RadioThree.Name
                        ButtonPanel.Visible = True
                        SymbolGroups.FormatSource = Enums._ObjectFormatSource.Group
                End Select
                RefreshState()
            End If
        End If
    End Sub
    Private Sub SymbolButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Sb As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim Groupname As String = ""
        With Sb
            ' The button's name and SymbolGroups.Grp are passed together so the trailing integer
            ' of the name can select the group. Every line below then indexes by Grp.
            SeriesModule.SplitTrailingInteger(.Name, Groupname, SymbolGroups.Grp)
        End With
        If UseAltImages Then
            ' SelectedIndex counts from zero while the template index counts from one, so the
            ' first dropdown entry loads template 1.
            AxisHelper.LoadSymbolTemplate(Sb.SelectedIndex + 1, SymbolGroups.Group(SymbolGroups.Grp))
            PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(SymbolGroups.Grp).Image)
        Else
            AxisHelper.LoadSymbolStructureByIndex(Sb.SelectedIndex + 1, SymbolGroups.Group(SymbolGroups.Grp))
            PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(SymbolGroups), Me._splitButtons(SymbolGroups.Grp).Image)
        End If
        RefreshState()
    End Sub
    Private Sub CloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' _isLoaded is set before Close so it already holds True while the form's closing events
        ' run.
        _isLoaded = True
        Me.Close()
    End Sub
End Class
End Namespace
