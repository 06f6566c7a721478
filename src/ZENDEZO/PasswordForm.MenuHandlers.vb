' Wires the form's main menu and fills a grid workbook from the current panel state.
' InitializeMenus sets which menu items are visible from the license and activation state, and the
' click handlers open help, show the options dialog, shut down, toggle the panel, switch the list
' kind or expand and collapse the variable tree. ToggleRecentItem keeps
' GlobalSettings.SingleIndexBuffer, where slot 0 holds a count and slots from 1 hold form numbers,
' and reloads the outline after each change. FillWorkbook builds a two-dimensional string table
' column by column, filters some of its columns by substring keys, and then writes the whole table
' into the grid form's active sheet.
Imports System.Windows.Forms
Imports System.Math
Imports System.IO
Imports System.Drawing
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

    ' This file contains code for the main menu.

    ' ====================================================================================================================
    ' WINDOW MENU
    ' ====================================================================================================================

    Public WithEvents Menu_Help_PASSHomeHelp As ToolStripMenuItem
    Public WithEvents Menu_Help_PurchaseInfo As ToolStripMenuItem
    Public WithEvents Menu_Window_PASSHome As ToolStripMenuItem
    Public WithEvents Menu_Help_DemoVideo As ToolStripMenuItem
    Public WithEvents Menu_Help_FeaturesVideo As ToolStripMenuItem
    ' ------------------------------------------------------------------------------------------------
    Private Sub ToggleRecentItem(ByVal FormNumber As Integer)
        ' Form numbers outside 1..MaxProcedureCount are ignored, so the buffer only ever holds
        ' numbers in that range.
        If FormNumber > GlobalSettings.MaxProcedureCount Or FormNumber <= 0 Then Exit Sub

        Dim FrmNum As Integer
        Dim Pos As Integer

        ' When the first 19 characters of the rate label match this table string, the call only
        ' removes FormNumber and never adds it, so it is not a toggle in that mode.
        If Strings.Left(CType(RateLabel, Label).Text, 19) = StringTable.ReadString(302266) Then
            ' Remove the entry from the list but don't add another entry.

            Pos = 0
            ' Compacts the buffer in place: Pos trails FrmNum, so each kept entry moves down into
            ' a slot that has already been read. For example, buffer {2,5,7} with FormNumber 5
            ' skips 5, copies 7 into slot 1, and ends with Pos = 1.
            For FrmNum = 1 To GlobalSettings.SingleIndexBuffer.Length - 1
                If FormNumber <> GlobalSettings.SingleIndexBuffer(FrmNum) Then
                    Pos = Pos + 1

                    GlobalSettings.SingleIndexBuffer(Pos) = GlobalSettings.SingleIndexBuffer(FrmNum)
                End If
            Next

            ' Removed is true when at least one slot was dropped. In the example, Pos = 1 is less
            ' than 2, so it is true.
            Dim Removed As Boolean = Pos < GlobalSettings.SingleIndexBuffer.Length - 1
            ' Preserve keeps slots 0..Pos, which cuts off the stale tail left by the compaction,
            ' so {2,7,7} becomes {2,7}.
            ReDim Preserve GlobalSettings.SingleIndexBuffer(Pos)

            ' The count in slot 0 is lowered by one, turning the example into {1,7}.
            If Removed Then GlobalSettings.SingleIndexBuffer(0) = GlobalSettings.SingleIndexBuffer(0) - 1

            ' The outline is reloaded so the display follows the shortened list.
            OutlineUpdater.LoadOutline()

            Exit Sub
        End If

        ' Does this list contain the current entry?
        Pos = 0
        ' Pos is reused here as a found flag: it is 1 once FormNumber is seen in slots 1 and up.
        For FrmNum = 1 To GlobalSettings.SingleIndexBuffer.Length - 1
            If FormNumber = GlobalSettings.SingleIndexBuffer(FrmNum) Then
                Pos = 1 : Exit For
            End If
        Next

        ' A number that is already present leaves the buffer untouched and skips the outline
        ' reload.
        If Pos = 0 Then
            ' It is not in the list, so add it.

            ' Update the list
            ReDim Preserve GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length)

            ' The array has just grown by one slot, and the new number goes into that last slot.
            ' For example, {1,7} with FormNumber 3 becomes {2,7,3} once the count is raised.
            GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length - 1) = FormNumber

            GlobalSettings.SingleIndexBuffer(0) = GlobalSettings.SingleIndexBuffer(0) + 1

            OutlineUpdater.LoadOutline()
        End If
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub InitializeMenus()
        ' Menu item images are scaled to 16x16 pixels.
        Me.MainMenu.ImageScalingSize = New System.Drawing.Size(16, 16)

        ' MnuWindow gets indexes 0..16, so 17 slots.
        ReDim MnuWindow(16)

        Call HelpMenuHandlers.AttachMenuHandlers(Me)

        Me.Menu_Window_PASSHome.Visible = False

        ' This handler is attached in code rather than with Handles, after the shared help
        ' handlers are attached by the call above.
        AddHandler Me.Menu_Help_PASSHomeHelp.Click, AddressOf Me.OnPassHomeHelpClick

        ' The File menu appears only when the project license equals the Test value.
        Me.FileMenuItem.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

        ' The purchase and both video items appear only while the project is not active, and all
        ' three follow the same flag.
        Me.Menu_Help_PurchaseInfo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
        Me.Menu_Help_DemoVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
        Me.Menu_Help_FeaturesVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnPassHomeHelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Pending window messages are processed before the handler runs its work.
        Application.DoEvents()

        Dim ItemName As String

        ItemName = CType(sender, ToolStripMenuItem).Name

        ' The handler dispatches on the sender's Name, so only the home help item opens a topic,
        ' and any other sender falls through with no effect.
        Select Case ItemName
            Case Menu_Help_PASSHomeHelp.Name
                HelpLauncher.OpenHelpTopic("Home.html", 0)
        End Select
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnOptionsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.DoEvents()

        ' The value 1 is cast to a ChartHelpers.WindowTarget below to choose how the options form
        ' is placed against this form.
        Dim HomeForm As Integer = 1

        Dim CallingForm As Form = Me
        Dim Factory As AppHost.FormFactory = AppHost.Forms
        ' The options form is taken from the shared factory, aligned to this form, and stored
        ' back. The cast to OptionsFrm throws if the stored form is of another type.
        Dim OptionsForm As Form = Factory.GetOptionsForm()
        Call ChartHelpers.AlignFormTo(CType(HomeForm, ChartHelpers.WindowTarget), CallingForm, OptionsForm)
        Factory.SetOptionsForm(CType(OptionsForm, OptionsFrm))

        ' The dialog runs modally and blocks until it closes. The form is then disposed through
        ' the factory getter.
        Dim Result As DialogResult = AppHost.Forms.GetOptionsForm().ShowDialog()
        AppHost.Forms.GetOptionsForm().Dispose()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.DoEvents()

        ' The layout-suspended flag is cleared before the application shutdown starts.
        _isLayoutSuspended = False
        Call Startup.ShutdownApplication()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.DoEvents()

        ' Refresh and reload both go through TogglePanel, so the two menu items behave the same.
        Call TogglePanel()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnNavigateFirstClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCat_ChkBx.Click
        ' SetListKind runs only while _isInitializing is True, so clicks at any other time change
        ' nothing. The Second and Third handlers follow the same rule.
        If _isInitializing Then
            SetListKind(FormState.First)
        End If
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnNavigateSecondClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCat_LinkRadbtn.Click
        If _isInitializing Then
            SetListKind(FormState.Second)
        End If
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnNavigateThirdClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadCat_WebRadBtn.Click
        If _isInitializing Then
            SetListKind(FormState.Third)
        End If
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnExpandAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandItem.Click
        tvVariables.ExpandAll()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnCollapseAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseItem.Click
        tvVariables.CollapseAll()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnReloadClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        Call TogglePanel()
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Private Sub OnPassCheckClick(ByVal Sender As Object, ByVal e As EventArgs)
        ' Panel ID 66 is passed to RangeSolver.OpenPanel.
        Dim MenuID As Integer = 66
        Dim Success As Boolean = RangeSolver.OpenPanel(MenuID)
    End Sub
    ' ------------------------------------------------------------------------------------------------
    Friend Sub FillWorkbook()
        Dim VarInfo As AppEnums.VarInfoType
        Dim ProcList As String
        Dim MaxRow As Integer = 0
        Dim NumCols As Integer
        Dim NumItems As Integer = 0

        ' The columns are laid out as follows: 0 holds procedures, 1..Depth hold node 1's
        ' sections, and then come destinations (NumCols-2), sections (NumCols-1) and the last
        ' column (NumCols). With Depth 4, NumCols is 7 and the columns run 0..7.
        NumCols = GlobalSettings.CurrentPanelState.Nodes(1).Depth + 3

        ' The table has rows 0..10000 and columns 0..NumCols. The writing loop at the end treats
        ' row 0 as the header row and rows from 1 as data.
        Dim Table(10000, NumCols) As String

        ProcList = ""
        ' Builds "1", separator, "2", …, "N", where the separator string comes after every number
        ' but the last. With MaxProcedureCount 3, this gives "1" sep "2" sep "3".
        For ProcNum As Integer = 1 To GlobalSettings.MaxProcedureCount
            ProcList = ProcList & CStr(ProcNum) & If(ProcNum >= GlobalSettings.MaxProcedureCount, "", StringTable.ReadString(37484))
        Next

        Me.FillUniqueSortedItems(0, StringTable.ReadString(302322), ProcList, NumItems, MaxRow, Table)

        With GlobalSettings.CurrentPanelState.Nodes(1)
            For Sect As Integer = 1 To .Depth
                ' A section whose upper-cased title matches this string is filled from a fixed
                ' list instead of from its Target. The first string lands in row 0, the header
                ' row, and 37 more fill rows 1..37, leaving NumItems at 38. MaxRow is not changed
                ' in this branch.
                If UCase(.Sections(Sect).Title) = StringTable.ReadString(302351) Then
                    NumItems = 0
                    Table(NumItems, Sect) = StringTable.ReadString(204259) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302378) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302411) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302512) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302605) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302706) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302739) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(227184) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302826) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302881) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(302970) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303041) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303092) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303179) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303250) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303349) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303456) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303535) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303600) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303689) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303782) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303875) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(303986) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304095) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304188) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304265) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304334) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(204513) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304411) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304470) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304521) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304600) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304693) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304816) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(304921) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(305034) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(305119) : NumItems = NumItems + 1
                    Table(NumItems, Sect) = StringTable.ReadString(305210) : NumItems = NumItems + 1
                Else
                    FillUniqueSortedItems(Sect, .Sections(Sect).Title, .Sections(Sect).Target, NumItems, MaxRow, Table)
                End If
            Next
        End With

        Dim ColDest As Integer
        ' The destination column is filled from node 2's Destination data.
        With GlobalSettings.CurrentPanelState.Nodes(2)
            ColDest = NumCols - 2
            Me.FillUniqueSortedItems(ColDest, StringTable.ReadString(203474), .Destination, NumItems, MaxRow, Table)
        End With

        ' The column is copied into DestItems(1..NumItems) before it is cleared, because the
        ' filter below rewrites the same cells.
        Dim DestItems(NumItems) As String
        For Item As Integer = 1 To NumItems
            DestItems(Item) = Table(Item, ColDest)
        Next

        Dim DestKeys() As String = {StringTable.ReadString(131610), StringTable.ReadString(305293), StringTable.ReadString(39448), _
                                    StringTable.ReadString(305304), StringTable.ReadString(13947), StringTable.ReadString(305315), _
                                    StringTable.ReadString(305344), StringTable.ReadString(305367), StringTable.ReadString(305402), _
                                    StringTable.ReadString(305425), StringTable.ReadString(144779), StringTable.ReadString(11812), _
                                    StringTable.ReadString(305452), StringTable.ReadString(92070), StringTable.ReadString(13791), _
                                    StringTable.ReadString(305465), StringTable.ReadString(10785), StringTable.ReadString(305496)}
        Dim DestCount As Integer = 0

        ' Clearing first means rows that the filter does not refill end up empty instead of
        ' keeping stale values.
        For Item As Integer = 1 To NumItems
            Table(Item, ColDest) = ""
        Next

        ' The filter keeps only items that contain at least one of the 18 keys, packed upward from
        ' row 1 in their original order. Exit For stops at the first matching key, so each item is
        ' written once.
        For Item As Integer = 1 To NumItems
            For Each Key As String In DestKeys
                If InStr(DestItems(Item), Key) > 0 Then
                    DestCount = DestCount + 1
                    Table(DestCount, ColDest) = DestItems(Item)
                    Exit For
                End If
            Next
        Next

        Dim ColSections As Integer
        With GlobalSettings.CurrentPanelState.Nodes(3)
            ColSections = NumCols - 1
            ' The section column is filled from Sections(2).Target of node 3.
            Me.FillUniqueSortedItems(ColSections, StringTable.ReadString(201744), .Sections(2).Target, NumItems, MaxRow, Table)
        End With

        ' The array has two extra slots for fixed entries. Element 0 is never assigned, so it
        ' stays Nothing, and Array.Sort orders Nothing before any string, which keeps the sorted
        ' data at indexes from 1.
        Dim SectionItems(NumItems + 2) As String
        For Item As Integer = 1 To NumItems
            SectionItems(Item) = Table(Item, ColSections)
        Next
        SectionItems(NumItems + 1) = StringTable.ReadString(305531)
        SectionItems(NumItems + 2) = StringTable.ReadString(305640)
        Array.Sort(SectionItems)
        ' NumItems is raised by two so the exclusion pass below also covers the two added entries.
        NumItems = NumItems + 2

        Dim SectionKeys() As String = {StringTable.ReadString(203591), StringTable.ReadString(305753), _
                                       StringTable.ReadString(305760), StringTable.ReadString(301191)}
        Dim SectionCount As Integer = 0
        Dim Excluded As Boolean

        For Item As Integer = 1 To NumItems
            Table(Item, ColSections) = ""
        Next

        ' This filter works the other way round from the destination one: an item containing any
        ' of the four keys is dropped, and the rest are packed upward in sorted order.
        For Item As Integer = 1 To NumItems
            Excluded = False
            For Each Key As String In SectionKeys
                If InStr(SectionItems(Item), Key) > 0 Then
                    Excluded = True
                    Exit For
                End If
            Next
            If Not Excluded Then
                SectionCount = SectionCount + 1
                Table(SectionCount, ColSections) = SectionItems(Item)
            End If
        Next

        Dim ColLast As Integer
        With GlobalSettings.CurrentPanelState.Nodes(3)
            ColLast = NumCols
            ' The last column is filled from Sections(1) and Sections(3) of node 3, joined by the
            ' same separator string used for the procedure list.
            Me.FillUniqueSortedItems(NumCols, StringTable.ReadString(305773), .Sections(1).Target & StringTable.ReadString(37484) & .Sections(3).Target, NumItems, MaxRow, Table)
        End With

        Dim LastItems(NumItems) As String
        For Item As Integer = 1 To NumItems
            LastItems(Item) = Table(Item, ColLast)
        Next

        ' Only this one key excludes entries from the last column.
        Dim LastKeys() As String = {StringTable.ReadString(305784)}
        Dim LastCount As Integer = 0

        For Item As Integer = 1 To NumItems
            Table(Item, ColLast) = ""
        Next

        ' The same exclude-and-compact pattern as the section column is applied, and LastCount
        ' ends as the number of kept rows.
        For Item As Integer = 1 To NumItems
            Excluded = False
            For Each Key As String In LastKeys
                If InStr(LastItems(Item), Key) > 0 Then
                    Excluded = True
                    Exit For
                End If
            Next
            If Not Excluded Then
                LastCount = LastCount + 1
                Table(LastCount, ColLast) = LastItems(Item)
            End If
        Next

        ' In kept entries that lack the first string, every occurrence of the second string is
        ' replaced by the third. Entries that contain the first string stay as they are.
        For Item As Integer = 1 To LastCount
            If InStr(Table(Item, ColLast), StringTable.ReadString(305837)) <= 0 Then
                Table(Item, ColLast) = Replace(Table(Item, ColLast), StringTable.ReadString(305858), StringTable.ReadString(305881))
            End If
        Next

        ' The workbook is reset first so that cells from an earlier fill do not remain.
        AppHost.Forms.GetGrdForm().ResetWorkbook()

        ' The table is written column by column, with table column c going to sheet column c+1.
        ' Row 0 becomes the header through VarInfo.Name, and rows 1..MaxRow become cells,
        ' including the rows that the filters cleared.
        For Col As Integer = 0 To NumCols
            For Row As Integer = 0 To MaxRow
                If Row = 0 Then
                    VarInfo.Name = Table(Row, Col)
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Zero, Col + 1, VarInfo)
                Else
                    ProcDataHelpers.WriteActiveSheetCell(Table(Row, Col), Row, Col + 1)
                End If
            Next
        Next
    End Sub
End Class
End Namespace
