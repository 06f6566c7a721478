' Constructs and tears down a selection form whose list holds variable names and labels, loaded
' either from shared application data or from a supplied row-values string. The main constructor
' reads global settings and saved layout values, sizes and places the form, fills parallel 1-based
' name and label arrays with upper-case copies, sets several feature flags, and finally calls
' InitializeSpreadSheet once that state exists. A second constructor chains to the main one in
' compact mode and then records a filter type. Dispose releases the component container before the
' base form.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
    Inherits System.Windows.Forms.Form

    Private _isAddingVars As Boolean = True
    Private LastDisplayedItem As String = ""
    ''' <summary>
    ''' Receives the WindowText argument at construction and is otherwise set only by code outside
    ''' this constructor.
    ''' </summary>
    Friend SelectionSpec As String = ""
    ''' <summary>
    ''' True when the constructor gets a non-empty row-values string; that mode loads items from the
    ''' string instead of shared data and hides the layout panels.
    ''' </summary>
    Private IsUpdating As Boolean = False
    Friend _isCancelled As Boolean = False

    ''' <summary>
    ''' Numeric becomes IsInitialized, which picks multi-select versus single-select, the
    ''' saved-position keys and the default column count; TwoSelect only seeds _isInitialized, which
    ''' is forced True later when no non-empty columns exist.
    ''' </summary>
    Friend Sub New(ByRef WindowText As String,
                        ByVal Numeric As Boolean,
                        ByVal TwoSelect As Boolean,
                        ByVal WFrm_Text As String,
                        ByVal Properties_Row_Values As String,
                        ByVal Owner As Object,
            Optional ByVal xQuestionMode As Boolean = False,
            Optional ByVal SelectionType As AppEnums.SettingKey = AppEnums.SettingKey.One)

        Dim varData() As String

        InitializeComponent()

        IsInitialized = Numeric
        _isInitialized = TwoSelect
        IsUpdating = Properties_Row_Values <> ""

        _isCompact = xQuestionMode
        _filterOptions = SelectionType
        ' Compact mode always turns on check-all and suffix display and hides the context menu;
        ' otherwise both flags come from global settings.
        If _isCompact Then
            _allowCheckAll = True
            ShowSuffix = True
            ContextMenuStrip.Visible = False
        Else
            _allowCheckAll = GlobalSettings.UseScientificNotation
            ShowSuffix = GlobalSettings.AllowSorting
        End If

        Dim r, y As Integer

        'Rescale the icons when the display is scaled.
        If GlobalSettings.CurrentUserInfo.IsScaled Then
            ' Menu and button images are rescaled here only when the user's display is scaled.
            ImageFactory.ScaleForm(Me, False)
            ViewMenuItem.Image = ImageFactory.ScaleImage(ViewMenuItem.Image, 1.0, True)
            Menu_Columns_Down.Image = ImageFactory.ScaleImage(Menu_Columns_Down.Image, 1.0, True)
            FileMenu.Image = ImageFactory.ScaleImage(FileMenu.Image, 1.0, True)
            Menu_View_ShowEmpty.Image = ImageFactory.ScaleImage(Menu_View_ShowEmpty.Image, 1.0, True)
            OpenMenuItem.Image = ImageFactory.ScaleImage(OpenMenuItem.Image, 1.0, True)
            SaveMenuItem.Image = ImageFactory.ScaleImage(SaveMenuItem.Image, 1.0, True)
            ExportMenuItem.Image = ImageFactory.ScaleImage(ExportMenuItem.Image, 1.0, True)
            PrintMenuItem.Image = ImageFactory.ScaleImage(PrintMenuItem.Image, 1.0, True)
            CloseMenuItem.Image = ImageFactory.ScaleImage(CloseMenuItem.Image, 1.0, True)
            ExitMenuItem.Image = ImageFactory.ScaleImage(ExitMenuItem.Image, 1.0, True)
            CloseButton.Image = ImageFactory.ScaleImage(CloseButton.Image, 1.0, True)
            SelectButton().Image = ImageFactory.ScaleImage(SelectButton().Image, 1.0, True)
            DropDownMenuItem.Image = ImageFactory.ScaleImage(DropDownMenuItem.Image, 1.0, True)
            Menu_Edit_SelectAll.Image = ImageFactory.ScaleImage(Menu_Edit_SelectAll.Image, 1.0, True)
            Menu_Edit_Clear.Image = ImageFactory.ScaleImage(Menu_Edit_Clear.Image, 1.0, True)
            Menu_Edit_ClearAll.Image = ImageFactory.ScaleImage(Menu_Edit_ClearAll.Image, 1.0, True)
            Menu_Edit_Sort123.Image = ImageFactory.ScaleImage(Menu_Edit_Sort123.Image, 1.0, True)
            Menu_Edit_SortABC.Image = ImageFactory.ScaleImage(Menu_Edit_SortABC.Image, 1.0, True)
            NextButton.Image = ImageFactory.ScaleImage(NextButton.Image, 1.0, True)
            ApplyButton.Image = ImageFactory.ScaleImage(ApplyButton.Image, 1.0, True)
            ResetButton.Image = ImageFactory.ScaleImage(ResetButton.Image, 1.0, True)
            CancelButton.Image = ImageFactory.ScaleImage(CancelButton.Image, 1.0, True)
            HelpButton.Image = ImageFactory.ScaleImage(HelpButton.Image, 1.0, True)
            BackButton.Image = ImageFactory.ScaleImage(BackButton.Image, 1.0, True)
            ViewMenu.Image = ImageFactory.ScaleImage(ViewMenu.Image, 1.0, True)
        End If

        ' These images are rebuilt whether or not the display is scaled, and the apply item alone
        ' uses a 0.8 factor.
        ApplyMenuItem().Image = ImageFactory.ScaleImage(ApplyMenuItem().Image, 0.8, True)
        _checkTrueEmpty = ImageFactory.ScaleImage(ImageResources.Checkbox_True_Empty, 1.0, True)
        NormalIcon = ImageFactory.ScaleImage(ImageResources.Checkbox_False_Data, 1.0, True)
        SelectedIcon = ImageFactory.ScaleImage(ImageResources.Checkbox_True_Data_Highlight, 1.0, True)
        BlankIcon = ImageFactory.ScaleImage(ImageResources.Checkbox_False_Empty, 1.0, True)

        ' With a Manual start position, Windows Forms keeps the location set by LoadFormPosition
        ' and AlignFormTo instead of choosing its own.
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        If IsInitialized Then
            ' Each mode reads its saved position under its own key, so numeric and non-numeric
            ' windows remember separate placements.
            ImageFactory.LoadFormPosition(Me, 890, 732, 609, 646, StringTable.ReadString(492899))
        Else
            ImageFactory.LoadFormPosition(Me, 890, 732, 609, 646, StringTable.ReadString(492975))
        End If

        ChartHelpers.AlignFormTo(3, Owner, Me)
        Me.MinimumSize = New System.Drawing.Size(ImageFactory.ScaleWidth(646), ImageFactory.[Get](646))

        ' Panel minimum sizes are set before the splitter distance is restored. The fallback
        ' distance is the container height minus the scaled DefaultPanelHeight: with a height of
        ' 600 and a scaled value of 200, the default string "400" is parsed back to 400.
        If Not IsUpdating Then
            MainSplitContainer.Panel1MinSize = ImageFactory.[Get](320)
            MainSplitContainer.Panel2MinSize = ImageFactory.[Get](146)
            If IsInitialized Then
                MainSplitContainer.SplitterDistance = CInt(SpecialFunctions.ParseDouble(ImageFactory.ReadSetting(ImageFactory.GridArea.Layout, Me.Name, StringTable.ReadString(492848), CStr(MainSplitContainer.Height - ImageFactory.[Get](DefaultPanelHeight)), 500)))
            Else
                MainSplitContainer.SplitterDistance = CInt(SpecialFunctions.ParseDouble(ImageFactory.ReadSetting(ImageFactory.GridArea.Layout, Me.Name, StringTable.ReadString(492928), CStr(MainSplitContainer.Height - ImageFactory.[Get](DefaultPanelHeight)), 500)))
            End If
            ' The collapsed flag is stored as text and defaults to True when nothing is saved.
            Me.SetPanelCollapsed(CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Layout, Me.Name, StringTable.ReadString(492825), CStr(True), 500)))
        Else
            'expand data panel
            SetPanelCollapsed(False)
            CurvedPanel.Visible = False
            MainPanel.Visible = False
        End If

        ' An explicit caption wins, with its trailing character removed; otherwise the caption
        ' depends on Numeric.
        If WFrm_Text <> "" Then
            Me.Text = SeriesModule.StripTrailingCharacter(WFrm_Text)
        ElseIf Numeric Then
            Me.Text = StringTable.ReadString(493491)
        Else
            Me.Text = StringTable.ReadString(493524)
        End If

        ' A non-numeric form allows a single selection and hides the footer and the detail panel.
        If IsInitialized Then
            SelectionListBox.SelectionMode = SelectionMode.MultiExtended
            CurvedDetailPanel.Visible = True
            _columnCount = GlobalSettings.CurrencyIndex
        Else
            SelectionListBox.SelectionMode = SelectionMode.One
            CurvedDetailPanel.Visible = False
            _columnCount = GlobalSettings.NegativeStyleIndex
            FooterPanel.Visible = False
            CurvedDetailPanel.Visible = False
        End If

        SelectionListBox.ItemHeight = ImageFactory.[Get](20)
        SecondaryListBox.ItemHeight = SelectionListBox.ItemHeight
        ' Keeps the column count within 1 to 15. A stored value of 0 becomes 3 for a numeric form
        ' and 5 otherwise.
        If _columnCount < 1 Or _columnCount > 15 Then
            If IsInitialized Then
                _columnCount = 3
            Else
                _columnCount = 5
            End If
        End If

        SelectionSpec = WindowText

        If Not IsUpdating Then
            ColumnTotal = GlobalSettings.FirstRowIndex
            ' BuildValueLabels fills ItemKeys and VariableLabels, and the arrays are read from
            ' index 1, so index 0 is never filled here.
            ProcDataHelpers.BuildValueLabels(ItemKeys, VariableLabels, True, AppEnums.SettingKey.Zero)

            ReDim CleanNames(ColumnTotal), CleanLabels(ColumnTotal), ColumnNames(ColumnTotal), UpperLabels(ColumnTotal)
            ReDim SuffixTexts(ColumnTotal)
            For r = 1 To ColumnTotal
                SuffixTexts(r) = GetValueText(r)
                ' Each key and label has a fixed string removed, and upper-case copies are kept
                ' for sorting that ignores case.
                CleanNames(r) = Replace(ItemKeys(r), StringTable.ReadString(195739), "")
                CleanLabels(r) = Replace(VariableLabels(r), StringTable.ReadString(195739), "")
                ColumnNames(r) = UCase(CleanNames(r))
                UpperLabels(r) = UCase(CleanLabels(r))
            Next
        Else
            ' LoadVarFile returns the item count and fills varData and SuffixTexts. A count of
            ' zero ends construction at once, so the flags below and InitializeSpreadSheet are
            ' never reached.
            ColumnTotal = LoadVarFile(Properties_Row_Values, varData, SuffixTexts)
            If ColumnTotal = 0 Then
                Exit Sub
            End If

            ' The same varData fills both the raw and the cleaned name and label pairs.
            InitVarArrays(ItemKeys, VariableLabels, varData)
            InitVarArrays(CleanNames, CleanLabels, varData)
            ReDim ColumnNames(ColumnTotal)
            ReDim UpperLabels(ColumnTotal)

            ' Change variable labels to upper case so sorting is case insensitive
            For y = 1 To ColumnTotal
                ColumnNames(y) = UCase(CleanNames(y))
                UpperLabels(y) = UCase(CleanLabels(y))
            Next
        End If

        ' With no non-empty columns, filters are off and _isInitialized is forced True, so the
        ' next block turns redo off and takes undo from AutoScaleAxes.
        If ProcDataHelpers.GetNonEmptyColumnCount() > 0 Then
            _hasFilters = True
            _canRedo = GlobalSettings.ShowNegativeInRed
        Else
            _hasFilters = False
            _isInitialized = True
        End If

        If _isInitialized Then
            _canRedo = False
            _canUndo = GlobalSettings.AutoScaleAxes
        Else
            _canUndo = False
        End If

        ' A numeric form hides the apply item; otherwise the title follows _filterOptions, and the
        ' second constructor always passes Nine.
        If IsInitialized Then
            ApplyMenuItem().Visible = False
            _isFiltering = GlobalSettings.AutoFitColumns
        Else
            _isFiltering = False
            Select Case _filterOptions
                Case AppEnums.SettingKey.Six
                    TitleLabel.Text = StringTable.ReadString(493555)
                Case AppEnums.SettingKey.Twenty
                    TitleLabel.Text = StringTable.ReadString(493632)
                Case AppEnums.SettingKey.Nine
                    TitleLabel.Text = StringTable.ReadString(493685)
                Case Else
                    TitleLabel.Text = StringTable.ReadString(493744)
            End Select
        End If
        ' The offset is the width of a fixed prefix plus ColumnTotal, measured in the list font,
        ' so it grows with the number of digits in the count.
        SecondLineOffset = Me.CreateGraphics().MeasureString(StringTable.ReadString(50523) & ColumnTotal, SelectionListBox.Font).Width

        ' Runs last, after the arrays, the column count and all flags are set.
        InitializeSpreadSheet()
    End Sub

    Friend Sub New(ByRef WindowText As String, ByRef SelectinoType As AppEnums.FilterType,
                        ByVal Numeric As Boolean,
                        ByVal TwoSelect As Boolean,
                        ByVal WFrm_Text As String,
                        ByVal Owner As Object)

        ' Passes an empty row-values string, so items come from shared data in compact mode.
        ' _filterType is assigned only after the chained call, including InitializeSpreadSheet,
        ' has finished.
        Me.New(WindowText, Numeric, TwoSelect, WFrm_Text, "", Owner, True, AppEnums.SettingKey.Nine)
        _filterType = SelectinoType
    End Sub

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so it still runs if disposing the components throws.
        ' Components are released only on an explicit dispose, not during finalization.
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
End Namespace
