' Wires the tool-panel and recent buttons to one click dispatcher that forwards each click to a
' menu item, builds a three-level tree from the current panel state, and refills the procedure
' list when a tree node, tab item or button picks a key. NavigateToKey is the common entry point:
' keys starting with the string-table prefix that AddChildNode puts in node tags load a single
' procedure, and any other key is read as a top-level outline number and handed to
' FillListBoxfromNode. FillListBoxfromNode turns a delimited list of procedure indices into one
' category button per distinct procedure, then updates the rate label and help menu item.
' BuildTreeNodes must call AddRootNode before AddChildNode, because children attach to the most
' recent root and level-1 node passed back ByRef.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

#Region " Globally used Variables and arrays "
#End Region
#Region " My defined controls found in grp_Buttons "
    Public WithEvents CurrentButton As DropDownButtonOrange
#End Region
#Region " My defined controls found in menus "
    Public WithEvents Menu_Help_Support As ToolStripMenuItem
    Public WithEvents Menu_Window_Output As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputGallery As ToolStripMenuItem
    Public WithEvents Menu_Window_Spreadsheet As ToolStripMenuItem
#End Region
#Region " Misc "
    ''' <summary>
    ''' Splits CatString into procedure indices and collects, for each procedure with a non-empty
    ''' HeaderText, its Title followed by each non-empty header part. It then sorts them and writes
    ''' the case-insensitively distinct ones into column BtnNumber of ButtonCats, with BtnText in
    ''' row 0. CatFound returns the distinct count, and MaxCatFound only ever grows across calls.
    ''' </summary>
    Private Sub FillUniqueSortedItems(ByVal BtnNumber As Integer, ByVal BtnText As String,
        ByVal CatString As String, ByRef CatFound As Integer, ByRef MaxCatFound As Integer,
        ByRef ButtonCats(,) As String)
        Dim Cats() As String = New String(0) {}
        Dim CatTitles() As String = New String(0) {}
        ' Filled from index 1 up to J2, leaving slot 0 empty, with room for 10000 entries; it is
        ' trimmed to J2 after collection.
        Dim CatList() As String = New String(10000) {}
        Dim LastRec As String

        ' SplitByAnyChar returns a count, and the loops read its parts from index 1; each part
        ' must parse with CInt as an index into ProcedureEntries.
        Dim NumSubs As Integer = SeriesModule.SplitByAnyChar(CatString, StringTable.ReadString(37484), Cats)
        Dim NumCat As Integer
        Dim J2 As Integer

        For X As Integer = 1 To NumSubs
            With GlobalSettings.ProcedureEntries(CInt(Cats(X)))
                If .HeaderText <> "" Then
                    J2 = J2 + 1
                    CatList(J2) = .Title
                    NumCat = SeriesModule.SplitByAnyChar(.HeaderText, StringTable.ReadString(37484), CatTitles)
                    For Y As Integer = 1 To NumCat
                        If CatTitles(Y) <> "" Then
                            J2 = J2 + 1
                            CatList(J2) = CatTitles(Y)
                        End If
                    Next
                End If
            End With
        Next
        ReDim Preserve CatList(J2)
        Array.Sort(CatList)                                         ' extra blank on top
        ButtonCats(0, BtnNumber) = BtnText
        LastRec = ""
        CatFound = 0
        ' Because sorting puts equal strings next to each other, comparing with the last kept
        ' entry is enough to drop repeats. Example: sorted "Alpha","alpha","Beta" gives CatFound =
        ' 2, with row 1 = "Alpha" and row 2 = "Beta".
        For X As Integer = 1 To J2
            If UCase(CatList(X)) <> UCase(LastRec) Then
                LastRec = CatList(X)
                CatFound += 1
                ButtonCats(CatFound, BtnNumber) = LastRec
            End If
        Next
        ' Running maximum over every button processed, so callers can size the category rows to
        ' the longest column.
        If CatFound > MaxCatFound Then MaxCatFound = CatFound
    End Sub

    ''' <summary>
    ''' Enter and leave handlers keep ToolTipHelper.MouseInside true only while the pointer is over
    ''' the control they are attached to.
    ''' </summary>
    Private Sub HandleEnterSetFlag(ByVal S As Object, ByVal e As EventArgs)
        ToolTipHelper.MouseInside = True
    End Sub

    Private Sub HandleLeaveClearFlag(ByVal S As Object, ByVal e As EventArgs)
        ToolTipHelper.MouseInside = False
    End Sub

    ''' <summary>
    ''' Clears the check marks on all three tab items together, so none of them stays shown as
    ''' selected.
    ''' </summary>
    Private Sub UncheckSubButtons()
        TabOneItem.Checked = False
        TabTwoItem.Checked = False
        TabThreeItem.Checked = False
    End Sub

#End Region
#Region " Initialize "
    Private Sub InitializeButtons()
        ' Every ButtonOrange directly inside ToolPanel gets the shared click handler and a
        ' brightened image; buttons outside that panel are wired one by one below.
        For Each BTN As Control In ToolPanel.Controls
            If TypeOf BTN Is ButtonOrange Then
                With CType(BTN, ButtonOrange)
                    AddHandler .Click, AddressOf OnButtonClick
                    If .Image IsNot Nothing Then
                        .Image = ImageFactory.ChangeBrightness(.Image, 1, True)
                    End If
                End With
            End If
        Next
        AddHandler RecentButton_AllProcs.Click, AddressOf OnButtonClick
        AddHandler RecentButton_1.Click, AddressOf OnButtonClick
        AddHandler RecentButton_2.Click, AddressOf OnButtonClick
        AddHandler RecentButton_3.Click, AddressOf OnButtonClick
        AddHandler RecentButton_4.Click, AddressOf OnButtonClick
        RecentButton_AllProcs.Image = ImageFactory.ChangeBrightness(RecentButton_AllProcs.Image, 1, True)
        RecentButton_1.Image = ImageFactory.ChangeBrightness(RecentButton_1.Image, 1, True)
        RecentButton_2.Image = ImageFactory.ChangeBrightness(RecentButton_2.Image, 1, True)
        AddHandler SaveButton.Click, AddressOf OnButtonClick
        SaveButton.Image = ImageFactory.ChangeBrightness(SaveButton.Image, 1, True)
        ' ButtonSlot01 is hidden whenever the current project is in testing-language mode.
        ButtonSlot01.Visible = Not GlobalSettings.CurrentProjectInfo.TestingLanguage
        ButtonSlot01.Image = ImageFactory.ChangeBrightness(ButtonSlot01.Image, 1, True)
        ExportButton.Image = ImageFactory.ChangeBrightness(ExportButton.Image, 1, True)
        AddHandler ButtonSlot01.Click, AddressOf OnButtonClick
        AddHandler ExportButton.Click, AddressOf OnButtonClick
        RecentButton.Image = ImageFactory.ChangeBrightness(RecentButton.Image, 1, True)
        FavoritesButton.Image = ImageFactory.ChangeBrightness(FavoritesButton.Image, 1, True)
        CurrentButton.Image = ImageFactory.ChangeBrightness(CurrentButton.Image, 1, True)
        OpenButton.Image = ImageFactory.ChangeBrightness(OpenButton.Image, 1, True)
        ' Runs after the images are replaced, so the panel buttons are set up with their final
        ' images.
        ImageFactory.InitPanelButtons(ToolPanel)
    End Sub

#End Region
#Region " Menus and button click "
    ''' <summary>
    ''' Matches the sender's Name against each button's Name; the first matching Case wins and
    ''' forwards the click to a menu item's PerformClick, so menu and button share one handler. The
    ''' sender must be a Button for the cast to succeed.
    ''' </summary>
    Private Sub OnButtonClick(ByVal S As Object, ByVal e As EventArgs)
        Dim BtnName As String = CType(S, Button).Name
        Select Case BtnName
            Case OpenButton.Name
                Menu_Window_Output.PerformClick()
            Case SaveButton.Name
                Menu_Help_PASSHomeHelp.PerformClick()
            Case NewButton.Name
                Menu_Window_Spreadsheet.PerformClick()
            Case ButtonSlot01.Name
                Menu_Help_PurchaseInfo.PerformClick()
            Case ExportButton.Name
                AboutMenuItem.PerformClick()
            Case SaveButton.Name
                Menu_Window_OutputGallery.PerformClick()
            Case RecentButton_AllProcs.Name
                ' Focus moves to the content panel before the tab switch; the Boolean result is
                ' not used.
                Dim X As Boolean = ContentPanel.Focus()
                TabOneItem.PerformClick()
            Case RecentButton_1.Name
                Dim X As Boolean = ContentPanel.Focus()
                TabTwoItem.PerformClick()
            Case RecentButton_2.Name
                Dim X As Boolean = ContentPanel.Focus()
                TabThreeItem.PerformClick()
            Case RecentButton_3.Name
                ' Expand and collapse act first, then focus goes back to the tree's navigation
                ' panel.
                ExpandItem.PerformClick()
                Dim X As Boolean = NavigationPanel.Focus()
            Case RecentButton_4.Name
                CollapseItem.PerformClick()
                Dim X As Boolean = NavigationPanel.Focus()
            Case PrintButton.Name
                ViewMenuItem.PerformClick()
            Case NextButton.Name
                Menu_Help_Support.PerformClick()
        End Select
        ' Resets the cursor after any branch, including NavigateToKey, which sets the wait cursor.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Forwards to AboutMenuItem, whose check mark SetPanelVisible keeps in step with the panel.
    ''' </summary>
    Private Sub OnPanelToggleClick(ByVal S As Object, ByVal e As EventArgs)
        AboutMenuItem.PerformClick()
    End Sub

    Private Sub OnServiceMenuClick(ByVal S As Object, ByVal e As EventArgs)
        AppHost.Forms.ServiceForm.ShowService()
    End Sub

#End Region
#Region " Left Panel Buttons "
    ''' <summary>
    ''' Navigates to outline number 1 as an unprefixed key, then clears the tree selection so no
    ''' stale node stays highlighted.
    ''' </summary>
    Private Sub OnTabOneClick(ByVal S As Object, ByVal e As EventArgs) Handles TabOneItem.Click
        NavigateToKey(CStr(1))
        TreeViewNC1.SelectedNode = Nothing
    End Sub

    Private Sub OnTabTwoClick(ByVal S As Object, ByVal e As EventArgs) Handles TabTwoItem.Click
        NavigateToKey(CStr(2))
        TreeViewNC1.SelectedNode = Nothing
        ' Restores the help item text that FillListBoxfromNode changes when showing Favorites.
        HelpMenuItem.Text = StringTable.ReadString(305926)
    End Sub

    Private Sub OnTabThreeClick(ByVal S As Object, ByVal e As EventArgs) Handles TabThreeItem.Click
        NavigateToKey(CStr(3))
        TreeViewNC1.SelectedNode = Nothing
        HelpMenuItem.Text = StringTable.ReadString(305926)
    End Sub

    ''' <summary>
    ''' Flips visibility based on _isFavoritesVisible, which SetPanelVisible keeps equal to
    ''' ToolPanel.Visible.
    ''' </summary>
    Private Sub TogglePanel()
        If _isFavoritesVisible Then
            SetPanelVisible(False)
        Else
            SetPanelVisible(True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps panel visibility, the flag, the menu check, the OpenButton icon (collapse when shown,
    ''' expand when hidden) and its tooltip consistent.
    ''' </summary>
    Private Sub SetPanelVisible(ByVal Show As Boolean)
        ToolPanel.Visible = Show
        _isFavoritesVisible = Show
        AboutMenuItem.Checked = Show
        If Show Then
            ImageFactory.InitPanelButtons(ToolPanel)
            OpenButton.Image = ImageFactory.ChangeBrightness(ImageResources.Panel_Collapse_Dark, 1, True)
        Else
            OpenButton.Image = ImageFactory.ChangeBrightness(ImageResources.Panel_Expand_Dark, 1, True)
        End If
        ToolTipHelper.SetToolTip(HelpToolTip, OpenButton, If(Show, StringTable.ReadString(279826), StringTable.ReadString(279791)))
    End Sub

#End Region
#Region " TreeView and other Controls "
    ''' <summary>
    ''' Each panel-state node becomes a root tagged with its Level. Each of its Depth sections
    ''' becomes a level-1 child, and each of a section's Level items becomes a level-2 child. J
    ''' counts across the whole tree, so tags are sequential. Example: a first root with two
    ''' sections, the first holding one item, tags section 1 as prefix&amp;1, its item as
    ''' prefix&amp;2 and section 2 as prefix&amp;3.
    ''' </summary>
    Private Sub BuildTreeNodes()
        Dim NodeTOPParent As TreeNode = Nothing
        Dim NodeLastLEVEL1 As TreeNode = Nothing
        Dim J As Integer = 0

        For X3 As Integer = 1 To GlobalSettings.CurrentPanelState.Count
            With GlobalSettings.CurrentPanelState.Nodes(X3)
                AddRootNode(CInt(.Level), .Title, NodeTOPParent)

                For X As Integer = 1 To .Depth

                    J += 1
                    AddChildNode(1, J, .Sections(X).Title, NodeTOPParent, NodeLastLEVEL1)
                    For Y As Integer = 1 To .Sections(X).Level
                        J += 1
                        AddChildNode(2, J, .Sections(X).Items(Y).Title, NodeTOPParent, NodeLastLEVEL1)
                    Next
                Next
            End With
        Next
    End Sub

    Private Sub AddRootNode(Num As Integer, CatName As String, ByRef NodeTOPParent As TreeNode)
        Dim NewNode As New TreeNode()
        NewNode.Text = CatName
        NewNode.Name = CatName
        ' The Integer tag becomes the outline-number key when the root is clicked, because CStr
        ' gives an unprefixed string.
        NewNode.Tag = Num
        Dim SpareVar As Integer = TreeViewNC1.Nodes.Add(NewNode)
        NodeTOPParent = NewNode
    End Sub

    Private Sub OnTreeSelectByMouse(ByVal sender As System.Object,
        ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' Only mouse selections navigate; keyboard changes and code setting SelectedNode do not.
        If e.Action = TreeViewAction.ByMouse Then
            NavigateToKey(CStr(e.Node.Tag))
        End If
    End Sub

#End Region

    Public Sub FillListBoxfromNode(ByVal NodeNum As Enums._OutLineTop)
        Cursor.Current = Cursors.WaitCursor
        ResetPanelLayout()
        ' Discards any earlier ButtonCats contents, leaving a single element.
        ReDim ButtonCats(0)
        Dim List As String = ""
        Dim NodeName As String
        ' Picks the label and the delimited index list. Search uses MatchList, the three outline
        ' entries use the Destination of panel-state nodes 1 to 3, and the rest pass List to
        ' builder methods. An unmatched NodeNum leaves List empty and goes to the no-items text.
        Select Case NodeNum
            Case Enums._OutLineTop.Search
                NodeName = ResultMessage
                List = MatchList
            Case Enums._OutLineTop.Analysis
                NodeName = StringTable.ReadString(305991)
                List = GlobalSettings.CurrentPanelState.Nodes(1).Destination
            Case Enums._OutLineTop.Graphics
                NodeName = StringTable.ReadString(306038)
                List = GlobalSettings.CurrentPanelState.Nodes(2).Destination
            Case Enums._OutLineTop.Tools
                NodeName = StringTable.ReadString(306085)
                List = GlobalSettings.CurrentPanelState.Nodes(3).Destination
            Case Enums._OutLineTop.Favorites
                NodeName = StringTable.ReadString(302266)
                BuildSelectionText(List)
            Case Enums._OutLineTop.Recent
                NodeName = StringTable.ReadString(306104)
                BuildDetailText(List)
            Case Enums._OutLineTop.AllProcs
                NodeName = StringTable.ReadString(302322)
                BuildIndexList(List)
        End Select
        If List <> "" Then
            Dim Cats() As String
            Dim NumCat As Integer = SeriesModule.SplitByAnyChar(List, StringTable.ReadString(37484), Cats)
            _recentFiles = New String(NumCat) {}
            ' Maps display position to position in Cats. Favorites and Recent keep their given
            ' order through an identity map, while other lists are ranked by the titles in
            ' _recentFiles.
            Dim ProcListNumToItemNum(NumCat) As Integer        'maps prodlist item numbers to itemnums
            For X As Integer = 1 To NumCat
                _recentFiles(X) = GlobalSettings.ProcedureEntries(CInt(Cats(X))).Title
            Next
            Select Case NodeNum
                Case Enums._OutLineTop.Favorites, Enums._OutLineTop.Recent
                    For X As Integer = 1 To NumCat
                        ProcListNumToItemNum(X) = X
                    Next
                Case Else
                    ArraySorter.RankMixedStrings(1, NumCat, _recentFiles, ProcListNumToItemNum)
            End Select

            ' Holds procedure indices already added so each gets one button. Its unused slots are
            ' 0, so an index of 0 always counts as present. Example: Favorites "5","3","5" adds
            ' buttons for 5 and 3, and ActualNumCats = 2.
            Dim ArrayedTemp(NumCat) As Integer                                   'check procedures may be listed twice due to multilisting in categories
            Dim ActualNumCats As Integer = 0
            For X As Integer = 1 To NumCat
                If Not ArrayedTemp.Contains(CInt(Cats(ProcListNumToItemNum(X)))) Then
                    AddCategoryButton(GlobalSettings.ProcedureEntries(CInt(Cats(ProcListNumToItemNum(X)))).Title, CInt(Cats(ProcListNumToItemNum(X))))
                    ActualNumCats += 1
                    ArrayedTemp(ActualNumCats) = CInt(Cats(ProcListNumToItemNum(X)))
                End If
            Next X
            ReDim ArrayedTemp(0)
            RateLabel.Text = NodeName & StringTable.ReadString(49839) & ActualNumCats & StringTable.ReadString(37224)
            RateLabel.Refresh()
            ' Stored only when items were found; otherwise _currentProcedure keeps whatever
            ' NavigateToKey set.
            _currentProcedure = CStr(NodeNum)
        Else 'no Items found exit
            RateLabel.Text = NodeName & StringTable.ReadString(306139)
            RateLabel.Refresh()
        End If
        UpdateSideControls()
        ' Favorites gets its own help text and no image, while every other list shows the
        ' add-to-favorites image.
        If NodeNum = Enums._OutLineTop.Favorites Then
            HelpMenuItem.Text = StringTable.ReadString(306148)
            HelpMenuItem.Image = Nothing
        Else
            HelpMenuItem.Text = StringTable.ReadString(305926)
            HelpMenuItem.Image = ImageResources.Procs_Favorites_Add_Narrow
        End If
    End Sub

    Private Sub NavigateToKey(ByVal NodeNumString As String)
        Cursor.Current = Cursors.WaitCursor
        ' Suspends layout on the list so it is refilled without intermediate redraws.
        ListBoxNC1.SuspendLayout()
        System.Windows.Forms.Application.DoEvents()             'do whatever is on the queue first before changing proc list
        ' Stored before the prefix is stripped, so procedure keys stay prefixed here, while
        ' FillListBoxfromNode may overwrite outline keys.
        _currentProcedure = NodeNumString
        ' A key starting with the 3-character prefix is a tree leaf; its remaining digits are the
        ' J position given in AddChildNode and are passed to LoadProcedure.
        If Strings.Left(NodeNumString, 3) = StringTable.ReadString(306223) Then
            NodeNumString = Strings.Right(NodeNumString, NodeNumString.Length - 3)
            LoadProcedure(CInt(NodeNumString))
        Else
            FillListBoxfromNode(CType(CInt(NodeNumString), Enums._OutLineTop))
        End If
        ListBoxNC1.ResumeLayout()
        ' Resets the step counter before starting TickTimer, so its handler begins from step 0 on
        ' every navigation.
        _layoutStep = 0
        TickTimer.Start()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Logs the key after stripping, so procedure keys are recorded without the prefix.
        GlobalSettings.CurrentLicenseInfo.ErrorLog.Record(NodeNumString)
    End Sub

    'Add chilld node
    Private Sub AddChildNode(LevelNum As Integer, ArrayPos As Integer, ch As String,
        ByRef NodeTOPParent As TreeNode, ByRef NodeLastLEVEL1 As TreeNode)
        ' Level 1 nodes attach under the current root and become NodeLastLEVEL1, and level 2 nodes
        ' attach under that node. Any other LevelNum builds a node that is never added. The tag
        ' combines the prefix that NavigateToKey checks with the running position.
        Dim NewNode As New TreeNode
        With NewNode
            .Text = ch
            .Name = ch
            .Tag = StringTable.ReadString(306223) & ArrayPos.ToString
            Select Case LevelNum
                Case 1
                    .ImageIndex = 3
                    Dim SpareVar As Integer = NodeTOPParent.Nodes.Add(NewNode)
                    NodeLastLEVEL1 = NewNode
                Case 2
                    .ImageIndex = 2
                    Dim SpareVar As Integer = NodeLastLEVEL1.Nodes.Add(NewNode)
            End Select
        End With
    End Sub

End Class
End Namespace
