' Helpers shared by the report and chart windows: they place and restore forms, switch docked
' picture and chart panes, collapse split panels, and move or fill list and combo items. Several
' routines read or write GlobalSettings fields that others depend on; for example,
' TogglePanelCollapse sets PlotWidth and ApplyToggleButtonStyle later picks its icon from that
' value. Pane and panel toggles are stored through ImageFactory.WriteValue, with StringTable
' entries as their string arguments. The numeric routines work on 1-based arrays whose element 0
' is unused: they rank and de-duplicate values, group cross-tab rows and turn fixed-layout date
' strings into day numbers through GregorianToJulianDay. The cancel polls pump messages and raise
' error 32000 when GlobalSettings.UpdateVersionMajor is 2, so callers need an error handler to
' unwind a long loop.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Module ChartHelpers

    ''' <summary>
    ''' The window handle is declared as a 32-bit Integer, so callers narrow Form.Handle with
    ''' ToInt32 before passing it.
    ''' </summary>
    Public Declare Function ShowWindow Lib "user32" (ByVal Handle As Integer, ByVal nCmdShow As Integer) As Integer

    ''' <summary>
    ''' Shows the form, restores it if it is minimized and then raises it above its siblings, in
    ''' that order, so the restore acts on a form that already has a window.
    ''' </summary>
    Public Sub ShowAndRestoreForm(ByRef f As Form)
        f.Show()
        ' Show only makes the form visible and does not change a Minimized WindowState, so without
        ' this step the form would stay an icon.
        If f.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            RestoreMinimizedForm(f)
        End If
        f.BringToFront()
    End Sub

    Public Sub RestoreMinimizedForm(ByVal f As Form)
        ' The form is restored through the Win32 call with show command 9, not by setting
        ' WindowState, and the return value is ignored.
        Dim i As Integer = ShowWindow(f.Handle.ToInt32(), 9)
    End Sub

    ''' <summary>
    ''' Makes a deep copy by serializing the whole object graph into memory and deserializing it
    ''' again. Nothing comes back as Nothing, but every type reached from o must be serializable, or
    ''' Serialize throws before any result is assigned.
    ''' </summary>
    Public Function DeepCloneObject(ByRef o As Object) As Object
        Dim stream As System.IO.MemoryStream
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim context As System.Runtime.Serialization.StreamingContext
        If o Is Nothing Then
            DeepCloneObject = Nothing
            Exit Function
        End If
        ' 5000 is only the starting capacity, and the MemoryStream grows as the graph needs.
        stream = New System.IO.MemoryStream(5000)
        ' The Clone state lets serialization callbacks and ISerializable types see that this round
        ' trip is a copy and not a save to storage.
        context = New System.Runtime.Serialization.StreamingContext(System.Runtime.Serialization.StreamingContextStates.Clone)
        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter(Nothing, context)
        formatter.Serialize(stream, o)
        ' The stream is rewound so that Deserialize reads from the first byte; otherwise it would
        ' start at the end that Serialize left.
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        DeepCloneObject = formatter.Deserialize(stream)
        stream.Close()
    End Function

    ''' <summary>
    ''' Places Subject relative to Anker or the screen, but only while Subject is in Normal state. A
    ''' maximized Subject is left alone, and a minimized one is only restored. Positions are
    ''' computed in Double and then assigned to Integer properties, so they are rounded to even: a
    ''' Top of 150.5 becomes 150.
    ''' </summary>
    Public Sub AlignFormTo(ByVal WinPos As WindowTarget, ByRef Anker As Form, ByRef Subject As Form)
        With Subject
            Select Case .WindowState
                Case FormWindowState.Normal
                    Select Case WinPos
                        Case WindowTarget.KeepPosition
                            ' KeepPosition copies Anker's top-left corner, so the two forms
                            ' overlap at that corner.
                            .Left = Anker.Left
                            .Top = Anker.Top
                        Case WindowTarget.CenterOverParent
                            ' Worked example: Anker at (100,100) and 800x600 with Subject 400x300
                            ' gives Top = (600-300)/2+100 = 250 and Left = (800-400)/2+100 = 300.
                            .Top = ((Anker.Height - .Height) / 2) + Anker.Top
                            .Left = ((Anker.Width - .Width) / 2) + Anker.Left
                            ' When Subject is larger than Anker the centred offset goes negative,
                            ' so the top-left is clamped to Anker's corner. A 1000-wide Subject
                            ' over an 800-wide Anker at Left 100 would get Left 0, which is then
                            ' raised to 100. The right and bottom edges may still overhang.
                            If .Top < Anker.Top Then .Top = Anker.Top
                            If .Left < Anker.Left Then .Left = Anker.Left
                        Case WindowTarget.CenterOnScreen
                            ' This uses the full bounds of the primary screen measured from (0,0),
                            ' not the working area and not the screen that Anker is on.
                            .Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - .Height) / 2
                            .Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - .Width) / 2
                        Case WindowTarget.CascadeOffset
                            ' The 40-unit cascade offset is passed through ImageFactory.GetScaled
                            ' before it is added to Anker's position.
                            .Top = Anker.Top + ImageFactory.GetScaled(40)
                            .Left = Anker.Left + ImageFactory.GetScaled(40)
                    End Select
                ' A minimized Subject is only restored here and gets no position on this call, so
                ' the caller must call again to place it.
                Case FormWindowState.Minimized
                    RestoreMinimizedForm(Subject)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' StartPosition only takes effect the next time the form is shown, so this has no visible
    ''' effect on a form that is already on screen.
    ''' </summary>
    Public Sub CenterFormOnScreen(ByRef f As Form)
        f.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Public Sub ApplyFormScale(ByRef f As Form, ByRef FontSize As Double)
    End Sub

    ''' <summary>
    ''' This overload compares the two arguments with each other, not with the container's size.
    ''' When MinWidth is less than MinHeight, Panel2 is hidden and Panel1 takes the whole container.
    ''' Otherwise Panel2 is shown and Panel1 keeps its size while the container resizes.
    ''' </summary>
    Friend Sub SetSplitPanelCollapse(ByVal MinWidth As Integer, ByVal MinHeight As Integer, ByRef Sc As SplitContainer)
        If MinWidth < MinHeight Then
            Sc.FixedPanel = FixedPanel.None
            Sc.Panel2Collapsed = True
        Else
            Sc.FixedPanel = FixedPanel.Panel1
            Sc.Panel2Collapsed = False
        End If
    End Sub

    ''' <summary>
    ''' Hides Panel2 when the container is narrower than MinWidth. For example, a Width of 500 with
    ''' a MinWidth of 600 collapses it. Otherwise Panel2 is shown again and Panel1 is fixed, so any
    ''' later resize goes to Panel2.
    ''' </summary>
    Friend Sub SetSplitPanelCollapse(ByVal MinWidth As Integer, ByRef Sc As SplitContainer)
        If Sc.Width < MinWidth Then
            Sc.FixedPanel = FixedPanel.None
            Sc.Panel2Collapsed = True
        Else
            Sc.FixedPanel = FixedPanel.Panel1
            Sc.Panel2Collapsed = False
        End If
    End Sub

    ''' <summary>
    ''' When bImage is True the picture keeps its natural size and is undocked. When it is False the
    ''' picture is zoomed to fill its parent. PictureNum chooses which GlobalSettings flag mirrors
    ''' bImage and which StringTable key it is stored under: 0 sets ShowLegend and 1 sets ShowXAxis.
    ''' Any other PictureNum leaves UAString unassigned, yet the WriteValue call below still runs
    ''' with it.
    ''' </summary>
    Friend Sub ApplyPictureDisplayMode(ByVal bImage As Boolean, ByRef Pic As PictureBox, Optional ByVal PictureNum As Integer = 0)
        Dim UAString As String
        With Pic
            If bImage Then
                .SizeMode = PictureBoxSizeMode.AutoSize
                .Dock = DockStyle.None
            Else
                .SizeMode = PictureBoxSizeMode.Zoom
                .Dock = DockStyle.Fill
            End If
        End With
        Select Case PictureNum
            Case 0
                UAString = StringTable.ReadString(526140)
                GlobalSettings.ShowLegend = bImage
            Case 1
                UAString = StringTable.ReadString(526173)
                GlobalSettings.ShowXAxis = bImage
        End Select
        ' The setting is stored as CStr(bImage), the text of the Boolean. StringTable entry 47435
        ' and the key chosen above are passed as its string arguments.
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), UAString, CStr(bImage), True)
    End Sub

    ''' <summary>
    ''' Docks or undocks the chart like ApplyPictureDisplayMode but leaves the size mode alone. When
    ''' bResetFill is False only Dock changes, and no GlobalSettings flag is set and nothing is
    ''' stored. ChartNum 0 mirrors bImage into ShowYAxis and 1 into ShowTicks.
    ''' </summary>
    Friend Sub ApplyChartDock(ByVal bImage As Boolean, ByRef cht As Nevron.Chart.WinForm.NChartControl, Optional ByVal bResetFill As Boolean = True, Optional ByVal ChartNum As Integer = 0)
        Dim UAString As String
        With cht
            If bImage Then
                .Dock = DockStyle.None
            Else
                .Dock = DockStyle.Fill
            End If
        End With
        If bResetFill Then
            Select Case ChartNum
                Case 0
                    UAString = StringTable.ReadString(526212)
                    GlobalSettings.ShowYAxis = bImage
                Case 1
                    UAString = StringTable.ReadString(526249)
                    GlobalSettings.ShowTicks = bImage
            End Select
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), UAString, CStr(bImage), True)
        End If
    End Sub

    ''' <summary>
    ''' FileMode.Open throws when the file is missing, before the picture or the meta display window
    ''' is touched. After loading, a PlotHeight of 0 closes the meta display form and any other
    ''' value shows it for the same path.
    ''' </summary>
    Friend Sub LoadImageFile(ByVal RootPath As String, ByRef Pic As PictureBox)
        Dim fs As New System.IO.FileStream(RootPath, IO.FileMode.Open)
        Pic.Image = Image.FromStream(fs)
        fs.Close()
        Select Case GlobalSettings.PlotHeight
            Case 0
                AppHost.Forms.GetMetaDisplayFrm().Close()
            Case Else
                ShowMetaDisplay(RootPath)
        End Select

    End Sub

    ''' <summary>
    ''' MetaFilePath is assigned before Show or ResetDisplay, so either call runs with the new path
    ''' already in place. An already displayed form is reset rather than shown a second time.
    ''' </summary>
    Friend Sub ShowMetaDisplay(ByVal RootPath As String)
        With AppHost.Forms.GetMetaDisplayFrm()
            .MetaFilePath = RootPath
            If Not .IsDisplayed Then
                .Show()
            Else
                .ResetDisplay()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Switches the plot area between its expanded and collapsed layout and records the choice.
    ''' LeftFull sets PlotWidth to 1, shows the collapse icon, uses a panel height of 32 and makes
    ''' MainPanel 6 shorter, and shows Panel1. Otherwise PlotWidth is 0, the expand icon is shown,
    ''' the height is 27, MainPanel is 5 taller and Panel1 is collapsed. Every size goes through
    ''' ImageFactory.Get.
    ''' </summary>
    Friend Sub TogglePanelCollapse(ByVal LeftFull As Boolean, ByRef cmdLeftFull As Button, ByRef pnlGraph As Panel, ByRef MainPanel As Panel, ByRef OutputSplitContainer As SplitContainer)

        If LeftFull Then
            GlobalSettings.PlotWidth = 1
            cmdLeftFull.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Light, 1, True)
            pnlGraph.Height = ImageFactory.Get(32)
            ' MainPanel's height is derived from the pnlGraph height just set, so pnlGraph must be
            ' assigned first.
            MainPanel.Height = pnlGraph.Height - ImageFactory.Get(6)
            OutputSplitContainer.Panel1Collapsed = False
        Else
            GlobalSettings.PlotWidth = 0
            cmdLeftFull.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Light, 1, True)
            pnlGraph.Height = ImageFactory.Get(27)
            MainPanel.Height = pnlGraph.Height + ImageFactory.Get(5)
            OutputSplitContainer.Panel1Collapsed = True
        End If
        ' The PlotWidth value just assigned is stored as text, so the next ApplyToggleButtonStyle
        ' and the stored setting agree with the layout.
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526292), CStr(GlobalSettings.PlotWidth), True)

    End Sub

    ''' <summary>
    ''' bTheme chooses the light colour and icon set, and False chooses the dark set. Within each
    ''' set the icon follows GlobalSettings.PlotWidth, so this must run after TogglePanelCollapse
    ''' has set PlotWidth, or the icon shows the previous state.
    ''' </summary>
    Friend Sub ApplyToggleButtonStyle(ByVal bTheme As Boolean, ByRef cmdLeftFull As Button)

        With cmdLeftFull
            If bTheme Then
                .ForeColor = Color.FromArgb(82, 129, 188)
                ' PlotWidth is used as a condition, so any nonzero value shows the collapse icon
                ' and 0 shows the expand icon.
                If GlobalSettings.PlotWidth Then
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Light, 1, True)
                Else
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Light, 1, True)
                End If
            Else
                .ForeColor = Color.FromArgb(48, 82, 124)
                If GlobalSettings.PlotWidth Then
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
                Else
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' When Panel1's height equals GlobalSettings.DefaultUpdateCheckDays, neither panel is fixed
    ''' and both share a resize. Otherwise Panel2 keeps its size and Panel1 absorbs the change.
    ''' </summary>
    Friend Sub UpdateSplitFixedPanel(ByRef mainSplitContainer As SplitContainer)

        With mainSplitContainer
            If .Panel1.Height = GlobalSettings.DefaultUpdateCheckDays Then 'when on panel is not displayed
                .FixedPanel = FixedPanel.None
            Else
                .FixedPanel = FixedPanel.Panel2
            End If
        End With

    End Sub

    ''' <summary>
    ''' Controls that are not TextBoxes are ignored. Editable gives the window background, an I-beam
    ''' cursor and a tab stop. ReadOnly gives a tinted background, the default cursor and removes
    ''' the box from tab order. Any other enum value changes nothing.
    ''' </summary>
    Friend Sub SetTextBoxMode(ByRef ctl As Control, ByVal EnabledState As TextBoxMode)

        If TypeOf ctl Is TextBox Then
            With CType(ctl, TextBox)
                Select Case EnabledState
                    Case TextBoxMode.Editable
                        .BackColor = System.Drawing.SystemColors.Window
                        .ReadOnly = False
                        .Cursor = System.Windows.Forms.Cursors.IBeam
                        .TabStop = True

                    Case TextBoxMode.ReadOnly
                        .BackColor = Color.FromArgb(238, 242, 248)
                        .ReadOnly = True
                        .Cursor = System.Windows.Forms.Cursors.Default
                        ' ctl and the With target are the same TextBox, so this clears the same
                        ' TabStop property.
                        ctl.TabStop = False
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' DoEvents runs pending window messages before the check, so any handler that sets
    ''' UpdateVersionMajor to 2 during that pump takes effect in this same call. The abort writes a
    ''' red message from StringTable entry 526317 over the current selection of LastOutputForm's
    ''' text control and records red as the highlight colour.
    ''' </summary>
    Public Sub PollForCancel()
        ' does check abort
        Call RangeSolver.ShowWaitCursor()
        Application.DoEvents()
        If GlobalSettings.UpdateVersionMajor = 2 Then
            GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = Color.Red
            GlobalSettings.HighlightColor = Color.Red
            GlobalSettings.LastOutputForm.textControl1.Selection.Text = StringTable.ReadString(526317)
            ' Error 32000 raises a run-time error that unwinds the caller, so a long loop that
            ' calls this needs On Error or Try to catch it. LastOutputForm must be set, or the
            ' lines above fail first.
            Error 32000
        End If

    End Sub

    ''' <summary>
    ''' The counter is ByRef, so the caller's value advances on every call. Messages are only pumped
    ''' and the abort only checked on every 1000th call. A counter starting at 0 first polls on the
    ''' 1000th call, when n goes from 999 to 1000. No wait cursor is shown here.
    ''' </summary>
    Public Sub TickProgressCounter(ByRef n As Integer)
        n = n + 1
        If n Mod 1000 = 0 Then
            Application.DoEvents()
            If GlobalSettings.UpdateVersionMajor = 2 Then
                GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = Color.Red
                GlobalSettings.HighlightColor = Color.Red
                GlobalSettings.LastOutputForm.textControl1.Selection.Text = StringTable.ReadString(526317)
                Error 32000
            End If
        End If
    End Sub

    ''' <summary>
    ''' The flag only controls the wait cursor. The message pump and the abort check run whatever
    ''' the flag is.
    ''' </summary>
    Public Sub PollForCancel(ByVal bDoCheckForAbort As Boolean)
        If bDoCheckForAbort Then
            Call RangeSolver.ShowWaitCursor()
        End If
        Application.DoEvents()
        If GlobalSettings.UpdateVersionMajor = 2 Then
            GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = Color.Red
            GlobalSettings.HighlightColor = Color.Red
            GlobalSettings.LastOutputForm.textControl1.Selection.Text = StringTable.ReadString(526317)
            Error 32000
        End If
    End Sub

    ''' <summary>
    ''' Reads X(1..N), skips every entry exactly equal to -1.7E+308, and writes the distinct
    ''' remaining values to Y(1..m) in the order Rank gives. When N is below 1, or every entry is
    ''' skipped, m is 0 and Y is left untouched. Example, with Rank listing ascending values: X =
    ''' {3, -1.7E+308, 1, 3} leaves S = {3, 1, 3} and k = 3, so Y = {1, 3} and m = 2.
    ''' </summary>
    Public Sub ExtractDistinctValues(ByRef N As Integer, ByRef X() As Double, ByRef m As Integer, ByRef Y() As Double)

        ' rank values removing duplicates

        Dim S() As Double

        If N < 1 Then
            m = 0
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Rank() As Integer
        Dim Val, VLast As Double

        ' S gets an upper bound of N so that any index up to N is valid, but only S(1..k) is
        ' filled.
        ReDim S(N)

        k = 0
        For j = 1 To N
            If X(j) <> -1.7E+308 Then
                k = k + 1
                S(k) = X(j)
            End If
        Next j

        If k = 0 Then
            m = 0
            Exit Sub
        End If

        ' The loop below keeps a value only when it differs from the one before it, so duplicates
        ' are removed only because Rank lists equal values next to each other.
        Call ArraySorter.ArgSortDoubles(k, S, Rank)

        ' k is the largest possible count of distinct values, so Y is sized to k first and trimmed
        ' to m afterwards.
        ReDim Y(k)

        i = Rank(1)
        VLast = S(i)
        m = 1
        Y(m) = S(i)
        For j = 2 To k
            i = Rank(j)
            Val = S(i)
            ' This is an exact Double comparison, so values that differ only by rounding stay as
            ' separate entries.
            If Val <> VLast Then
                m = m + 1
                VLast = Val
                Y(m) = Val
            End If
        Next j

        'resize array
        If m > 0 Then
            ' m is at least 1 by this point, so Y always ends with an upper bound equal to the
            ' distinct count.
            ReDim Preserve Y(m)
        End If

        S = Nothing

    End Sub

    ''' <summary>
    ''' Turns one coordinate of the points into a list of distinct values. WhichVar chooses the
    ''' coordinate: 1 is X, 2 is Y and any other value is Z. Each value goes through the late-bound
    ''' Strings member named by StringTable entry 456682, and the results are ranked into RowLabel.
    ''' The points are then walked in ranked order and each new value is appended to VList(1..m).
    ''' When AssignMode is -1, each point's coordinate is replaced with the ordinal of its value,
    ''' turning values into category codes.
    ''' </summary>
    Public Sub FillSeriesValues(ByRef WhichVar As Integer, ByRef AssignMode As Integer, ByRef VarDataType As Integer, ByRef N As Integer, ByRef PtArray() As LegendStructures.PlotArrayType, ByRef m As Integer, ByRef VList() As Object)
        If N < 1 Then
            m = 0
            Exit Sub
        End If
        Dim PtValue As Object
        Dim ival As Integer
        Dim RowLabel(N) As Integer
        Dim VSize As Integer
        Dim SPA() As Object
        Dim VLast As Object
        Dim LateArgs() As Object
        Dim LateCopyBack() As Boolean
        Dim LateResult As Object

        Select Case VarDataType
            ' For VarDataType 0 and 1, every value is converted through the late-bound member
            ' before ranking. The converted values in SPA are used only for ranking, and VList
            ' later stores the raw PtArray values.
            Case 0, 1
                ReDim SPA(N)
                Select Case WhichVar
                    Case 1
                        For ival = 1 To N
                            SPA(ival) = PtArray(ival).X
                            LateArgs = New Object() {SPA(ival)}
                            LateCopyBack = New Boolean() {True}
                            ' The copy-back of the ByRef argument is applied and then overwritten
                            ' by the result, so SPA(ival) always ends as the value returned by the
                            ' member.
                            LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                            If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                            SPA(ival) = LateResult
                        Next ival
                    Case 2
                        For ival = 1 To N
                            SPA(ival) = PtArray(ival).Y
                            LateArgs = New Object() {SPA(ival)}
                            LateCopyBack = New Boolean() {True}
                            LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                            If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                            SPA(ival) = LateResult
                        Next ival
                    Case Else
                        For ival = 1 To N
                            SPA(ival) = PtArray(ival).Z
                            LateArgs = New Object() {SPA(ival)}
                            LateCopyBack = New Boolean() {True}
                            LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                            If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                            SPA(ival) = LateResult
                        Next ival
                End Select
                Call ArraySorter.RankObjectCore(1, N, SPA, RowLabel, VarDataType)
            ' For VarDataType 2, values that ProcDataHelpers.IsDateValue accepts are round-tripped
            ' through an OLE date so that they rank as numbers. Other values take the same
            ' late-bound path as above.
            Case 2
                ReDim SPA(N)
                Select Case WhichVar
                    Case 1
                        For ival = 1 To N
                            If ProcDataHelpers.IsDateValue(PtArray(ival).X) Then
                                ' Date.FromOADate throws for numbers outside the OLE date range,
                                ' which ends the whole routine.
                                SPA(ival) = Date.FromOADate(PtArray(ival).X).ToOADate()
                            Else
                                SPA(ival) = PtArray(ival).X
                                LateArgs = New Object() {SPA(ival)}
                                LateCopyBack = New Boolean() {True}
                                LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                                If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                                SPA(ival) = LateResult
                            End If
                        Next ival
                    Case 2
                        For ival = 1 To N
                            If ProcDataHelpers.IsDateValue(PtArray(ival).Y) Then
                                SPA(ival) = Date.FromOADate(PtArray(ival).Y).ToOADate()
                            Else
                                SPA(ival) = PtArray(ival).Y
                                LateArgs = New Object() {SPA(ival)}
                                LateCopyBack = New Boolean() {True}
                                LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                                If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                                SPA(ival) = LateResult
                            End If
                        Next ival
                    Case Else
                        For ival = 1 To N
                            If ProcDataHelpers.IsDateValue(PtArray(ival).Z) Then
                                SPA(ival) = Date.FromOADate(PtArray(ival).Z).ToOADate()
                            Else
                                SPA(ival) = PtArray(ival).Z
                                LateArgs = New Object() {SPA(ival)}
                                LateCopyBack = New Boolean() {True}
                                LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                                If LateCopyBack(0) Then SPA(ival) = LateArgs(0)
                                SPA(ival) = LateResult
                            End If
                        Next ival
                End Select
                Call ArraySorter.RankObjectCore(1, N, SPA, RowLabel, VarDataType)
            Case Else
                ' Any other VarDataType leaves before anything is written, so m and VList keep the
                ' caller's values.
                Exit Sub
        End Select

        ' The first point is compared with an empty string, so it starts a new entry unless
        ' ValuesEqual treats the two as equal.
        VLast = ""
        m = 0
        VSize = 0
        For ival = 1 To N
            Select Case WhichVar
                Case 1
                    PtValue = PtArray(RowLabel(ival)).X
                Case 2
                    PtValue = PtArray(RowLabel(ival)).Y
                Case Else
                    PtValue = PtArray(RowLabel(ival)).Z
            End Select
            ' If different, move on
            If Not DuplicateChecker.ValuesEqual(Values.DataKind.Secondary, PtValue, VLast) Then
                m = m + 1
                ' VList grows in steps of 10. For example, 23 distinct values resize it to 10,
                ' then 20, then 30, and the final trim leaves 23.
                If m > VSize Then
                    VSize = VSize + 10
                    ReDim Preserve VList(VSize)
                End If
                VLast = PtValue
                VList(m) = VLast
            End If
            ' Each point is read before it is overwritten in the same pass, so replacing its
            ' coordinate with the ordinal m does not disturb the values still to be compared.
            If AssignMode = -1 Then
                Select Case WhichVar
                    Case 1
                        PtArray(RowLabel(ival)).X = m
                    Case 2
                        PtArray(RowLabel(ival)).Y = m
                    Case Else
                        PtArray(RowLabel(ival)).Z = m
                End Select
            End If
        Next ival
        ' Trims VList to exactly m entries. When N is at least 1 this always runs, because the
        ' first point always adds an entry.
        If m > 0 Then
            ReDim Preserve VList(m)
        End If
    End Sub

    ''' <summary>
    ''' Works like ExtractDistinctValues but carries Y as a weight for each X. SX receives the
    ''' distinct X values, SY the sum of Y for each of them, and SWT the total Y over all entries
    ''' that are kept. Example: X = {2, 1, 2} and Y = {5, 1, 3} give SX = {1, 2}, SY = {1, 8}, SWT =
    ''' 9 and m = 2. When N is below 1, SWT is left unchanged; when every X is skipped, SWT is 0.
    ''' </summary>
    Public Sub AggregateWeightedValues(ByRef N As Integer, ByRef X() As Double, ByRef Y() As Double, ByRef m As Integer, ByRef SX() As Double, ByRef SY() As Double, ByRef SWT As Double)
        ' Sorts the X data, summing the Y values of equal X values
        Dim S() As Double
        Dim WY() As Double
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Val, VLast As Double
        Dim Rank() As Integer

        If N < 1 Then
            m = 0
            Exit Sub
        End If

        ReDim S(N)
        ReDim WY(N)
        k = 0
        SWT = 0
        For j = 1 To N
            ' The weight is skipped together with its X value, so SWT counts only the kept
            ' entries.
            If X(j) <> -1.7E+308 Then
                k = k + 1
                S(k) = X(j)
                WY(k) = Y(j)
                SWT = SWT + Y(j)
            End If
        Next j
        If k = 0 Then
            m = 0
            Exit Sub
        End If

        Call ArraySorter.ArgSortDoubles(k, S, Rank)

        ReDim SX(k)
        ReDim SY(k)

        ' The first ranked entry starts the first group, and every later entry either starts a new
        ' group or adds its weight to the current one.
        i = Rank(1)
        VLast = S(i)
        m = 1
        SX(m) = S(i)
        SY(m) = WY(i)
        For j = 2 To k
            i = Rank(j)
            Val = S(i)
            If Val <> VLast Then
                m = m + 1
                VLast = Val
                SX(m) = Val
                SY(m) = WY(i)
            Else
                ' An equal neighbour in ranked order adds its weight to the current group and does
                ' not create a new entry.
                SY(m) = SY(m) + WY(i)
            End If
        Next j
        If m > 0 Then

            ' Resize the Arrays
            ReDim Preserve SX(m)
            ReDim Preserve SY(m)

        End If
        S = Nothing
        WY = Nothing

    End Sub


    ''' <summary>
    ''' Fills Ivals(1..N) with random integers from 1 to N. Values can repeat, so the result is not
    ''' a permutation. When N is 1 or less the routine returns and Ivals is unchanged.
    ''' </summary>
    Public Sub GenerateRandomIndices(ByRef N As Integer, ByRef Ivals() As Integer)

        Dim IVALS2() As Integer
        Dim i As Integer
        Dim Val As Double

        If N <= 1 Then Exit Sub

        ' VB identifiers ignore case, so IVALS here is the caller's ByRef Ivals array being
        ' resized.
        ReDim IVALS(N)

        For i = 1 To N
            Val = TextBuilder.NextDouble()
            ' Example with N = 5: a random value of 0 gives Int(1) = 1, and 0.999 gives Int(5.995)
            ' = 5.
            IVALS(i) = Int(N * Val + 1)
            ' This clamp keeps a random value of exactly 1 from producing N+1.
            If IVALS(i) > N Then IVALS(i) = N
        Next i
        Call ArraySorter.ArgSortInts(0, N, IVALS, IVALS2)

    End Sub


    ''' <summary>
    ''' Mode 0 moves the item at CurSel one place down, 1 moves it one place up, 2 moves it to the
    ''' top and 3 to the bottom. Any other Mode leaves j at 0 and so also moves it to the top. It
    ''' then reselects the item at its new index. The function assigns no return value, so it
    ''' returns Nothing.
    ''' </summary>
    Public Function MoveListItem(ByRef ctl As ListBox, ByVal CurSel As Integer, ByVal Mode As Integer) As Object
        Dim OldSel As String
        Dim j As Integer

        If CurSel = -1 Then Exit Function

        Select Case Mode
            Case 0
                j = CurSel + 1
            Case 1
                j = CurSel - 1
            Case 2
                ' top
                j = 0
            Case 3
                ' bottom
                j = ctl.Items.Count - 1
        End Select

        ' A target one past the end or below 0 ends the call without any change. For example, with
        ' 5 items, CurSel 4 and Mode 0, j is 5, which equals Count.
        If ctl.Items.Count = j Or j < 0 Then Exit Function
        OldSel = ctl.Items(CurSel)
        ' Remove takes out the first item equal to OldSel, so when the list holds duplicate
        ' strings an earlier copy may be removed instead of the one at CurSel.
        ctl.Items.Remove(OldSel)
        ctl.Items.Insert(j, OldSel)
        ctl.SelectedIndex = j

    End Function

    ''' <summary>
    ''' Copies the selected strings into Selected(1..j) in selection order, clears the selection,
    ''' moves each item, and then selects it again. Mode 0 works from the last selected item to the
    ''' first; the other modes work from first to last. CanMoveSelection can be checked first to
    ''' avoid moving when a selected item is already at the edge.
    ''' </summary>
    Public Sub MoveSelectedItems(ByRef ctl As ListBox, ByVal Mode As Integer)

        Dim Selected() As String
        Dim j, m As Integer

        With ctl
            If .SelectedItems.Count > 0 Then

                ReDim Selected(.SelectedItems.Count)
                Dim item As String
                For Each item In .SelectedItems
                    j = j + 1
                    Selected(j) = item
                Next item

                .SelectedItems.Clear()
                Dim sel_index As Integer
                Select Case Mode
                    Case 0
                        ' Moving down from the bottom-most selection first means a lower item is
                        ' settled before the one above it moves.
                        For n As Integer = j To 1 Step -1
                            sel_index = .Items.IndexOf(Selected(n))
                            m = sel_index + 1
                            ' A target index equal to Count means the item is already last, so it
                            ' stays where it is but is still reselected.
                            If .Items.Count <> m And m >= 0 Then
                                .Items.Remove(Selected(n))
                                .Items.Insert(m, Selected(n))
                            End If
                            .SelectedItems.Add(Selected(n))
                        Next n
                    Case Else
                        For n As Integer = 1 To j
                            sel_index = .Items.IndexOf(Selected(n))
                            Select Case Mode
                                Case 1
                                    m = sel_index - 1
                                Case 2
                                    ' move to first
                                    m = n - 1
                                Case 3
                                    ' move to last
                                    m = .Items.Count - 1
                            End Select
                            If .Items.Count <> m And m >= 0 Then
                                .Items.Remove(Selected(n))
                                .Items.Insert(m, Selected(n))
                            End If
                            .SelectedItems.Add(Selected(n))
                        Next n

                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Remove and Insert create a new entry that is unchecked, so the check state of the selected
    ''' item is saved first and applied again at the new SelectedIndex. If MoveListItem makes no
    ''' move, the same state is written back to the same index.
    ''' </summary>
    Public Function MoveCheckedItem(ByRef ctl As CheckedListBox, ByVal CurSel As Integer, ByVal Mode As Integer) As Object
        Dim NewSel As Boolean
        Dim j As Object

        If ctl.SelectedIndex >= 0 Then
            NewSel = ctl.GetItemChecked(ctl.SelectedIndex)
            j = MoveListItem(ctl, CurSel, Mode)
            ctl.SetItemChecked(ctl.SelectedIndex, NewSel)
        End If

    End Function

    ''' <summary>
    ''' Multiplies by ScreenTwipsPerInchX and rounds with CInt, which rounds halves to even, so 2.5
    ''' becomes 2. FromScreenUnits is its inverse without rounding. The Print variants use the Y
    ''' value in the same way.
    ''' </summary>
    Public Function ToScreenUnitsRounded(ByVal PrintUnitSize As Double) As Integer
        ToScreenUnitsRounded = CInt(((PrintUnitSize * GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX)))
    End Function
    Public Function ToPrintUnitsRounded(ByVal PrintUnitSize As Double) As Integer
        ToPrintUnitsRounded = CInt(((PrintUnitSize * GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY)))
    End Function
    Public Function FromScreenUnits(ByVal TwipUnitSize As Integer) As Double
        FromScreenUnits = ((TwipUnitSize / GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX))
    End Function
    Public Function FromPrintUnits(ByVal TwipUnitSize As Integer) As Double
        FromPrintUnits = ((TwipUnitSize / GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY))
    End Function
    ''' <summary>
    ''' Scales by ScreenTwipsPerInchY over 1440 and rounds. For example, if the setting were 96, a
    ''' PU of 1440 would give 96. The Screen variant uses the X value.
    ''' </summary>
    Public Function MinutesToPrintUnits(ByVal PU As Integer) As Integer
        MinutesToPrintUnits = CInt(((PU * GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY) / 1440))
    End Function
    Public Function MinutesToScreenUnits(ByVal PU As Integer) As Integer
        MinutesToScreenUnits = CInt(((PU * GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX) / 1440))
    End Function
    ''' <summary>
    ''' This is the inverse of MinutesToPrintUnits, using the same Y setting, and it is also rounded
    ''' with CInt.
    ''' </summary>
    Public Function PrintUnitsToMinutes(ByVal PU As Integer) As Integer
        PrintUnitsToMinutes = CInt(((PU * 1440) / GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY))
    End Function
    Public Function ScreenUnitsToMinutes(ByVal PU As Integer) As Integer
        ScreenUnitsToMinutes = CInt(((PU * 1440) / GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX))
    End Function
    ''' <summary>
    ''' DaysToMinutes and MinutesToDays scale by 1440 in opposite directions, with no rounding.
    ''' </summary>
    Public Function DaysToMinutes(ByVal InchSize As Double) As Double
        DaysToMinutes = InchSize * 1440
    End Function
    Public Function MinutesToDays(ByVal MinutesSize As Double) As Double
        MinutesToDays = MinutesSize / 1440
    End Function
    ''' <summary>
    ''' ToJulianDay and FromJulianDay are exact inverses, and ParseOleDate uses the same 2415019
    ''' offset in its case 0.
    ''' </summary>
    Public Function ToJulianDay(ByVal MDate As Double) As Double
        ToJulianDay = MDate + 2415019
    End Function
    Public Function FromJulianDay(ByVal JulianDate As Double) As Double
        FromJulianDay = JulianDate - 2415019
    End Function

    ''' <summary>
    ''' DateTimeType chooses the input layout. Case 0 parses a date string or a number through an
    ''' OLE date. Cases 1 to 9, 12 and any other value read digits at fixed positions and call
    ''' GregorianToJulianDay. Cases 10 and 11 return the number unchanged. Two-digit years pivot on
    ''' GlobalSettings.ScreenScale: values at or above it are put in the 1900s and lower values in
    ''' the 2000s. Invalid parts yield 0.
    ''' </summary>
    Public Function ParseOleDate(ByRef DateStr As String, ByRef DateTimeType As Integer) As Double
        Dim test As Double

        Dim tmonth As Double
        Dim tday As Double
        Dim tyear As Double

        Dim NewDate As System.DateTime
        Dim jdate As Integer
        Dim pstr As Object
        Dim ErrFlag As Integer
        'test input
        Select Case DateTimeType
            Case 0
                If ProcDataHelpers.IsDateValue(DateStr) Then
                    NewDate = CDate(DateStr)
                    ' jdate is an Integer, so the OLE value loses its time of day by
                    ' round-half-to-even. For example, 45000.5 gives 45000 but 45001.5 gives
                    ' 45002, so an afternoon time can move the result to the next day.
                    jdate = NewDate.ToOADate()
                    ParseOleDate = jdate + 2415019
                ElseIf IsNumeric(DateStr) Then
                    ' VariableToDouble takes its argument ByRef, and DateStr is reassigned from
                    ' pstr afterwards, so the caller's string can change here.
                    pstr = DateStr
                    SpecialFunctions.VariableToDouble(pstr, test, ErrFlag)
                    DateStr = pstr
                    ' Only numbers strictly between 0 and 1234325 are treated as OLE dates, and
                    ' anything else gives 0.
                    If test < 1234325 And test > 0 Then
                        NewDate = DateTime.FromOADate(test)
                        jdate = NewDate.ToOADate()
                        ParseOleDate = jdate + 2415019
                    Else
                        ParseOleDate = 0
                    End If
                Else
                    ParseOleDate = 0
                End If
            ' For example, if ScreenScale were 30, the string "45" would give 1 January 1945 and
            ' "12" would give 1 January 2012.
            Case 1 ' YY
                tyear = SpecialFunctions.ParseDouble(DateStr)
                If tyear >= GlobalSettings.ScreenScale Then
                    ParseOleDate = GregorianToJulianDay(1, 1, (1900 + tyear))
                Else
                    ParseOleDate = GregorianToJulianDay(1, 1, (2000 + tyear))
                End If
            Case 2 ' YYYY
                tyear = SpecialFunctions.ParseDouble(DateStr)
                ParseOleDate = GregorianToJulianDay(1, 1, tyear)
            Case 3
                ' The positions read digits with no separators. For example, "10599" gives month
                ' 1, day 05 and year 99, and "121599" gives month 12, day 15 and year 99. Any
                ' other length sets all three parts to 0, and year 0 or 2000 then meets month 0,
                ' so the result is 0.
                Select Case Len(DateStr)
                    Case 5  'M/D/YY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 4, 2))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 1))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 2, 2))
                    Case 6  'MM/DD/YY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 2))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 3, 2))
                    Case Else
                        tyear = 0
                        tday = 0
                        tmonth = 0
                End Select
                If tyear >= GlobalSettings.ScreenScale Then
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (1900 + tyear))
                Else
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (2000 + tyear))
                End If
            Case 4
                ' For example, "1051999" gives 5 January 1999 and "12151999" gives 15 December
                ' 1999. Any other length sets only tyear to 0, which is enough to make
                ' GregorianToJulianDay return 0.
                Select Case Len(DateStr)
                    Case 7 'M/D/YYYY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 4, 4))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 1))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 2, 2))
                    Case 8 ' MM/DD/YYYY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 4))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 3, 2))
                    Case Else
                        tyear = 0
                End Select
                ParseOleDate = GregorianToJulianDay(tmonth, tday, tyear)
            Case 5
                'DD/MM/YY
                Select Case Len(DateStr)
                    Case 5 'D/M/YY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 4, 2))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 2, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 1))
                    Case 6 ' DD/MM/YY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 2))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 3, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
                    Case Else
                        tyear = 0
                        tday = 0
                        tmonth = 0
                End Select
                If tyear >= GlobalSettings.ScreenScale Then
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (1900 + tyear))
                Else
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (2000 + tyear))
                End If
            Case 6
                ' Four-digit year with the day first. For example, "5121999" gives 5 December
                ' 1999.
                Select Case Len(DateStr)
                    Case 7  ' D/M/YYYY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 4, 4))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 2, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 1))
                    Case 8 ' DD/MM/YYYY
                        tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 4))
                        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 3, 2))
                        tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
                    Case Else
                        tyear = 0
                        tday = 0
                        tmonth = 0
                End Select
                ParseOleDate = GregorianToJulianDay(tmonth, tday, tyear)
            Case 7
                ' Year from the first two characters and month from the last two, with day 1. For
                ' example, "9912" gives 1 December in the pivoted century.
                tyear = SpecialFunctions.ParseDouble(Left$(DateStr, 2))
                tmonth = SpecialFunctions.ParseDouble(Right$(DateStr, 2))
                If tyear >= GlobalSettings.ScreenScale Then
                    ParseOleDate = GregorianToJulianDay(tmonth, 1, (1900 + tyear))
                Else
                    ParseOleDate = GregorianToJulianDay(tmonth, 1, (2000 + tyear))
                End If
            Case 8
                ' YYMMDD at fixed positions. For example, "991231" gives 31 December in the
                ' pivoted century.
                tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
                tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 3, 2))
                tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 2))
                If tyear >= GlobalSettings.ScreenScale Then
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (1900 + tyear))
                Else
                    ParseOleDate = GregorianToJulianDay(tmonth, tday, (2000 + tyear))
                End If
            Case 9
                'YYYYMMDD
                tyear = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 4))
                tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 5, 2))
                tday = SpecialFunctions.ParseDouble(Mid$(DateStr, 7, 2))
                ParseOleDate = GregorianToJulianDay(tmonth, tday, tyear)
            Case 10
                ParseOleDate = SpecialFunctions.ParseDouble(DateStr)
            Case 11
                ParseOleDate = SpecialFunctions.ParseDouble(DateStr)
            Case 12
                ' Only the first four and the last two characters are read, so "199912" and
                ' "1999-12" both give 1 December 1999. Any unlisted DateTimeType is parsed the
                ' same way.
                tyear = SpecialFunctions.ParseDouble(Left$(DateStr, 4))
                tmonth = SpecialFunctions.ParseDouble(Right$(DateStr, 2))
                ParseOleDate = GregorianToJulianDay(tmonth, 1, tyear)
            Case Else
                tyear = SpecialFunctions.ParseDouble(Left$(DateStr, 4))
                tmonth = SpecialFunctions.ParseDouble(Right$(DateStr, 2))
                ParseOleDate = GregorianToJulianDay(tmonth, 1, tyear)
        End Select

    End Function

    ''' <summary>
    ''' Returns 0 unless Year is at least 1, Mon is 1 to 12 and Day is 1 to 31. There is no check
    ''' for month length, so 31 February passes. JD starts as an estimate from an average year of
    ''' 365.2422 days and month of 30.44 days. It is then corrected to the day in that week whose
    ''' weekday matches the one computed exactly below.
    ''' </summary>
    Public Function GregorianToJulianDay(ByRef Mon As Double, ByRef Day As Double, ByRef Year As Double) As Double
        ' Converts (YY, MM, DD) into a Julian day number (JD)

        Dim JD As Double
        Dim Q As Double
        Dim m As Double
        Dim j As Double
        Dim D As Double
        If Year >= 1 And Mon >= 1 And Mon <= 12 And Day <= 31 And Day >= 1 Then

            JD = Int((365.2422 * Year) + (30.44 * (Mon - 1)) + Day + 1)
            ' A true comparison is -1 in VB, so January and February become months 11 and 12 of
            ' the previous year, and March becomes 1. For example, Mon 1 gives Q = 1 - 2 + 12 =
            ' 11.
            Q = Mon - 2 - (12 * (Mon < 3))
            ' This also subtracts 1 from the year for January and February, because Mon < 3 is -1.
            m = Year + (Mon < 3)
            j = Int(m / 100)
            ' j holds the century and m the year within it. For example, 1999 splits into j = 19
            ' and m = 99.
            m = m - (100 * j)
            D = Int((2.61 * Q) - 0.2) + Day + m + Int(m / 4)
            '----------------------------------------------------------------------------
            D = (D + Int(j / 4) - j - j + 77) Mod 7 + 1
            '----------------------------------------------------------------------------
            m = JD - (7 * (Int(JD / 7)))
            ' Adding D picks the matching weekday within that block. When m < D - 1 the comparison
            ' adds 7 × -1 and steps back one week, so the result stays near the estimate and is
            ' not pushed past it.
            GregorianToJulianDay = JD - m + D + (7 * (m < D - 1)) + 1721060
        Else
            GregorianToJulianDay = 0
        End If
    End Function

    ''' <summary>
    ''' Finds the date by search. It estimates the year and steps back until 1 January is not after
    ''' the target. It then estimates the month from 29-day months, capped at 12, and steps back
    ''' until the first of that month is not after the target. The day is the distance from that
    ''' first of the month plus 1. JD is ByRef and ends holding the day number of that first of the
    ''' month, not the value passed in.
    ''' </summary>
    Public Sub JulianDayToGregorian(ByRef JD As Double, ByRef Mon As Double, ByRef Day As Double, ByRef Year As Double)
        Dim j As Double
        j = JD
        Year = Int(((JD - 1721061) / 365.25) + 1)
        Mon = 1
        Day = 1
        JD = GregorianToJulianDay(Mon, Day, Year)
        Do While JD > j
            Year = Year - 1
            JD = GregorianToJulianDay(Mon, Day, Year)
        Loop
        ' Dividing by 29, which is less than any month's length, makes the estimate at or above
        ' the true month, so the loop below only needs to step down.
        Mon = Int(((j - JD) / 29) + 1)
        If Mon > 12 Then
            Mon = 12
        End If
        JD = GregorianToJulianDay(Mon, Day, Year)
        Do While JD > j
            Mon = Mon - 1
            JD = GregorianToJulianDay(Mon, Day, Year)
        Loop
        Day = (j - JD) + 1
    End Sub

    ''' <summary>
    ''' Strings go through Int, which rounds toward minus infinity, so "3.7" gives 3 and "-0.5"
    ''' gives -1. Other numeric types go through CShort, which rounds halves to even, so 3.7 gives
    ''' 4. A string that is not numeric assigns nothing, so the function returns 0 rather than
    ''' MissingVal.
    ''' </summary>
    Public Function CoerceToShortInRange(ByRef MV As Object, ByRef MinVal As Integer, ByRef MaxVal As Integer, ByRef MissingVal As Integer) As Integer
        ' this function evaluates the passed variant to see that it is a number
        '  and is within Min and Max bounds.  If the value does not fall into the
        '  specified bounds, it is set to the specified MissingVal

        Dim NumType As Double

        Select Case VarType(MV)
            Case VariantType.Empty, VariantType.Null, VariantType.Object
                CoerceToShortInRange = MissingVal
            Case VariantType.String
                If IsNumeric(MV) Then
                    NumType = Int(SpecialFunctions.ToDouble2(MV))
                    If NumType < MinVal Then
                        CoerceToShortInRange = MissingVal
                    ElseIf NumType > MaxVal Then
                        CoerceToShortInRange = MissingVal
                    Else
                        CoerceToShortInRange = CShort(NumType)
                    End If
                End If
            Case Else
                ' The comparison is late-bound on the Object, so Booleans and other non-string
                ' variants are compared numerically here.
                If MinVal <= MV And MV <= MaxVal Then
                    CoerceToShortInRange = CShort(MV)
                Else
                    CoerceToShortInRange = MissingVal
                End If
        End Select

    End Function

    ''' <summary>
    ''' Reads MMDDYY with a fixed pivot of 30: "123199" gives 31 December 1999 and "010105" gives 1
    ''' January 2005. The month goes through SpecialFunctions.ParseDouble, but the day and year use
    ''' CDbl, which throws on text that is not numeric.
    ''' </summary>
    Public Function ParseCompactDate(ByRef DateStr As String) As Double
        Dim tday As Double
        Dim tmonth As Double
        Dim tyear As Double

        tmonth = SpecialFunctions.ParseDouble(Mid$(DateStr, 1, 2))
        tday = CDbl(Mid$(DateStr, 3, 2))
        tyear = CDbl(Mid$(DateStr, 5, 2))
        If tyear >= 30 Then
            tyear = tyear + 1900
        Else
            tyear = tyear + 2000
        End If
        ParseCompactDate = GregorianToJulianDay(tmonth, tday, tyear)
    End Function

    ''' <summary>
    ''' Every array gets an upper bound of 5, so a record holds at most 5 variables, at indices 1 to
    ''' 5. The record is ByRef, so the caller's arrays are replaced.
    ''' </summary>
    Public Sub InitializeCrossTabSlice(ByRef r As Reporting2.GroupRecord)
        ' init this empirical data list
        ReDim r.ValueListDupFlag(5)
        ReDim r.ValueList(5)
        ReDim r.ValueListStrip(5)
    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the group whose active values (those where VarIndex(n) &gt; 0)
    ''' match Current, and appends a new group when none matches. It returns 0 and adds nothing when
    ''' an active value is a string not sorting after StringTable entry 50523, or a number equal to
    ''' -1.7E+308. Empty, Null and Object values are stored as empty strings. nActive must equal the
    ''' number of active variables, or no existing group can ever match.
    ''' </summary>
    Public Function FindOrAddSeriesGroup(ByRef nGroups As Integer, ByRef nVars As Integer, ByRef VarIndex() As Integer, ByRef nActive As Integer, ByRef Groups() As Reporting2.GroupRecord, ByRef Current As Reporting2.GroupRecord) As Integer
        Dim NewRec As Reporting2.GroupRecord
        Dim n, r As Integer
        Dim GroupIndex As Integer = 0
        Dim nMatched As Integer
        Dim LateArgs() As Object
        Dim LateCopyBack() As Boolean
        Dim NewValue As Object
        Dim OldValue As Object

        InitializeCrossTabSlice(NewRec)
        For n = 1 To nVars
            If VarIndex(n) > 0 Then
                Select Case VarType(Current.ValueList(n))
                    Case VariantType.Empty, VariantType.Null, VariantType.Object
                        NewRec.ValueList(n) = ""
                    Case VariantType.String
                        If Current.ValueList(n) > StringTable.ReadString(50523) Then
                            NewRec.ValueList(n) = Current.ValueList(n)
                        Else
                            Return GroupIndex
                        End If
                    Case Else
                        NewRec.ValueList(n) = Current.ValueList(n)
                        If Current.ValueList(n) = -1.7E+308 Then
                            Return GroupIndex
                        End If
                End Select
            End If
        Next n

        ' The first group is written into Groups(1) without ReDim, so the caller must already have
        ' allocated Groups(1) and its value arrays.
        If nGroups = 0 Then
            nGroups = 1
            For n = 1 To nVars
                If VarIndex(n) > 0 Then
                    Groups(nGroups).ValueList(n) = NewRec.ValueList(n)
                    Groups(nGroups).ValueListStrip(n) = ProcDataHelpers.FormatValue(NewRec.ValueList(n), VarIndex(n))
                    ' Only this first group sets DupFlag here. ComputeGroupRanks later overwrites
                    ' DupFlag for every active variable of every group.
                    Groups(nGroups).ValueListDupFlag(n) = 1
                End If
            Next n
            GroupIndex = 1
        Else
            GroupIndex = 0
            For r = 1 To nGroups
                nMatched = 0
                For n = 1 To nVars
                    If VarIndex(n) > 0 Then
                        If VarType(Current.ValueList(n)) = VariantType.String Then
                            ' String values on both sides go through the same late-bound Strings
                            ' member before they are compared. With copy-back, that member can
                            ' rewrite the stored values in NewRec and in Groups(r).
                            LateArgs = New Object() {NewRec.ValueList(n)}
                            LateCopyBack = New Boolean() {True}
                            NewValue = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                            If LateCopyBack(0) Then NewRec.ValueList(n) = LateArgs(0)
                            LateArgs = New Object() {Groups(r).ValueList(n)}
                            LateCopyBack = New Boolean() {True}
                            OldValue = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
                            If LateCopyBack(0) Then Groups(r).ValueList(n) = LateArgs(0)
                            ' The first mismatch leaves the inner loop with nMatched below
                            ' nActive, so this group is rejected.
                            If Not (NewValue = OldValue) Then Exit For
                            nMatched = nMatched + 1
                        Else
                            If Not DuplicateChecker.ValuesEqual(Values.DataKind.Secondary, NewRec.ValueList(n), Groups(r).ValueList(n)) Then Exit For
                            nMatched = nMatched + 1
                        End If
                    End If
                Next n
                ' For example, VarIndex = {2, 0, 1} has two active variables, so a match needs
                ' nActive = 2 and two equal values.
                If nMatched = nActive Then
                    GroupIndex = r
                    Exit For
                End If
            Next r
            If GroupIndex = 0 Then
                nGroups = nGroups + 1
                GroupIndex = nGroups
                ' A new group's value arrays get an upper bound of 5, the same as
                ' InitializeCrossTabSlice gives.
                ReDim Preserve Groups(nGroups)
                ReDim Preserve Groups(nGroups).ValueListDupFlag(5)
                ReDim Preserve Groups(nGroups).ValueList(5)
                ReDim Preserve Groups(nGroups).ValueListStrip(5)
                For n = 1 To nVars
                    If VarIndex(n) > 0 Then
                        Groups(GroupIndex).ValueList(n) = NewRec.ValueList(n)
                        Groups(GroupIndex).ValueListStrip(n) = ProcDataHelpers.FormatValue(NewRec.ValueList(n), VarIndex(n))
                    End If
                Next n
            End If
        End If
        Return GroupIndex
    End Function

    ''' <summary>
    ''' For each active variable, ranks the groups by their value for it and stores dense ranks in
    ''' ValueListDupFlag, so equal values share a rank and no numbers are skipped. For example, if
    ''' RankObjectCore lists ascending order, values {"b", "a", "b"} give flags {2, 1, 2}.
    ''' </summary>
    Public Sub ComputeGroupRanks(ByRef nGroups As Integer, ByRef nVars As Integer, ByRef VarIndex() As Integer, ByRef nActive As Integer, ByRef Groups() As Reporting2.GroupRecord)
        Dim m, n, GroupRank As Integer
        Dim LastValue As String
        Dim Rank() As Integer
        Dim SortVals() As Object

        For m = 1 To nVars
            If VarIndex(m) > 0 Then
                ReDim SortVals(nGroups)
                ReDim Rank(nGroups)
                For n = 1 To nGroups
                    SortVals(n) = Groups(n).ValueList(m)
                Next n
                Call ArraySorter.RankObjectCore(0, nGroups, SortVals, Rank, Values.DataKind.Primary)
                LastValue = ""
                GroupRank = 0
                For n = 1 To nGroups
                    ' Values are compared as text, so 1 and "1" count as equal. Because LastValue
                    ' starts as an empty string, a first group whose value is an empty string
                    ' keeps rank 0.
                    If CStr(SortVals(Rank(n))) <> LastValue Then
                        LastValue = CStr(SortVals(Rank(n)))
                        GroupRank = GroupRank + 1
                    End If
                    Groups(Rank(n)).ValueListDupFlag(m) = GroupRank
                Next n
                Array.Clear(SortVals, 0, SortVals.Length)
                Array.Clear(Rank, 0, Rank.Length)
            End If
        Next m
    End Sub

    ''' <summary>
    ''' Appends Items(StartIndex) through Items(StartIndex + Count - 1) without clearing the combo
    ''' box. A Count of 0 adds nothing.
    ''' </summary>
    Public Sub AddItemsToComboBox(ByRef cbo As ComboBox, ByRef Items() As String, ByRef StartIndex As Integer, ByRef Count As Integer)
        Dim j As Integer
        With cbo
            For j = StartIndex To StartIndex + Count - 1
                .Items.Add(Items(j))
            Next j
        End With
    End Sub

    ''' <summary>
    ''' Appends the same range to a ListBox, without clearing it.
    ''' </summary>
    Public Sub AddItemsToListBox(ByRef lst As ListBox, ByRef Items() As String, ByRef StartIndex As Integer, ByRef Count As Integer)
        Dim j As Integer
        With lst
            For j = StartIndex To StartIndex + Count - 1
                .Items.Add(Items(j))
            Next j
        End With
    End Sub

    ''' <summary>
    ''' ListText is ByVal, so normalizing the separator does not change the caller's string. It is
    ''' split on any character of StringTable entry 78222. Items is passed ByRef so the splitter can
    ''' resize it, and entries are read from index 1 to n. Entries that are Nothing are skipped.
    ''' </summary>
    Public Sub FillComboFromDelimited(ByRef cbo As ComboBox, ByVal ListText As String)
        Dim n As Integer
        Dim Items(1) As String
        PanelLoader.NormalizeSeparator(ListText)
        n = SeriesModule.SplitByAnyChar(ListText, StringTable.ReadString(78222), Items)
        cbo.Items.Clear()
        Dim j As Integer
        With cbo
            For j = 1 To n
                If Not IsNothing(Items(j)) Then
                    .Items.Add(Items(j))
                End If
            Next j
        End With
    End Sub

    ''' <summary>
    ''' The tokens come from the resource ResId. Unlike FillComboFromDelimited, there is no check
    ''' for Nothing, so every one of the n tokens is added.
    ''' </summary>
    Public Sub FillComboFromResource(ByRef cbo As ComboBox, ByVal ResId As Integer)
        Dim n As Integer
        Dim Items(1) As String
        n = SeriesModule.SplitEntryTokens(ResId, Items)
        cbo.Items.Clear()
        Dim j As Integer
        With cbo
            For j = 1 To n
                .Items.Add(Items(j))
            Next j
        End With
    End Sub

    ''' <summary>
    ''' Replaces the list's items with the n tokens of the resource ResId, read from Items(1) to
    ''' Items(n).
    ''' </summary>
    Public Sub FillListFromResource(ByRef lst As ListBox, ByVal ResId As Integer)
        Dim n As Integer
        Dim Items(1) As String
        n = SeriesModule.SplitEntryTokens(ResId, Items)
        lst.Items.Clear()
        For j As Integer = 1 To n
            lst.Items.Add(Items(j))
        Next j
    End Sub

    ''' <summary>
    ''' Fills the list with the resource's tokens. MaxWidth adds up each item's measured width plus
    ''' 25 scaled units, so ColumnWidth ends as the total over all items, not the widest item.
    ''' </summary>
    Public Sub FillCheckedListColumns(ByRef clb As CheckedListBox, ByVal ResId As Integer)
        Dim MaxWidth As Integer
        Dim g As Graphics
        Dim n As Integer
        Dim Items(1) As String
        n = SeriesModule.SplitEntryTokens(ResId, Items)
        clb.Items.Clear()
        MaxWidth = 0
        g = clb.CreateGraphics()
        For j As Integer = 1 To n
            clb.Items.Add(Items(j))
            MaxWidth = CInt(SpecialFunctions.Add(MaxWidth, g.MeasureString(Items(j), clb.Font).Width + ImageFactory.GetScaled(25)))
        Next j
        clb.ColumnWidth = MaxWidth
    End Sub

    ''' <summary>
    ''' Index is zero-based and maps to the 1-based token array, so Index 0 gives the first token.
    ''' An index past the last token throws.
    ''' </summary>
    Public Function GetResourceItem(ByVal ResId As Integer, ByVal Index As Integer) As String
        Dim n As Integer
        Dim Items(1) As String
        n = SeriesModule.SplitEntryTokens(ResId, Items)
        GetResourceItem = Items(Index + 1)
    End Function

    ''' <summary>
    ''' Order is sorted with ArraySorter.ArgSortInts over indices 0 to its upper bound, and items
    ''' are added in the sequence given by Rank(1..n). An item is checked when its CheckedFlags
    ''' entry is 1. The width sum uses 19 scaled units per item, against 25 in the other overload.
    ''' </summary>
    Public Sub FillCheckedListColumns(ByRef clb As CheckedListBox, ByVal ResId As Integer, ByVal CheckedFlags() As Integer, ByVal Order() As Integer)
        Dim MaxWidth As Integer
        Dim g As Graphics
        Dim n, nCols As Integer
        Dim Rank() As Integer
        Dim Items(1) As String
        n = SeriesModule.SplitEntryTokens(ResId, Items)
        clb.Items.Clear()
        MaxWidth = 0
        g = clb.CreateGraphics()
        ReDim Rank(0)
        Dim y As Integer
        Call ArraySorter.ArgSortInts(0, Order.GetUpperBound(0), Order, Rank)
        For y = 1 To n
            clb.Items.Add(Items(Rank(y)))
            clb.SetItemChecked(y - 1, CheckedFlags(Rank(y)) = 1)
            MaxWidth = CInt(SpecialFunctions.Add(MaxWidth, g.MeasureString(Items(Rank(y)), clb.Font).Width + ImageFactory.GetScaled(19)))
        Next y
        ' Worked example: Width 300 and MaxWidth 120 give Floor(2.5) = 2 columns. With no tokens
        ' MaxWidth stays 0, the division gives infinity, and CInt throws.
        nCols = CInt(Math.Max(1, Math.Floor(clb.Width / MaxWidth)))
        Select Case nCols
            Case 1
                ' For example, 2 columns in a Width of 300 give Ceiling(150) minus 3 scaled units.
                ' Cases 1 and 3 subtract 2 scaled units and every other count subtracts 3.
                clb.ColumnWidth = CInt(Math.Ceiling(clb.Width / nCols) - ImageFactory.GetScaled(2))
            Case 2
                clb.ColumnWidth = CInt(Math.Ceiling(clb.Width / nCols) - ImageFactory.GetScaled(3))
            Case 3
                clb.ColumnWidth = CInt(Math.Ceiling(clb.Width / nCols) - ImageFactory.GetScaled(2))
            Case 4
                clb.ColumnWidth = CInt(Math.Ceiling(clb.Width / nCols) - ImageFactory.GetScaled(3))
            Case Else
                clb.ColumnWidth = CInt(Math.Ceiling(clb.Width / nCols) - ImageFactory.GetScaled(3))
        End Select
    End Sub

    ''' <summary>
    ''' Saves the current selection, refills the list from one of the two arrays, and selects the
    ''' saved items again. The refill is limited to GlobalSettings.FirstRowIndex entries starting at
    ''' index 1. UseThousandSeparator is set to match the chosen array.
    ''' </summary>
    Public Sub RefillListPreservingSelection(ByRef lst As ListBox, ByRef PrimaryItems() As String, ByRef AlternateItems() As String, ByVal bUseAlternate As Boolean)
        Dim j As Integer
        Dim Selected(0) As Object
        ' Selected gets one slot per selected item, filled from index 1, and index 0 stays
        ' Nothing.
        ReDim Selected(lst.SelectedItems.Count)
        j = 1
        For Each item As Object In lst.SelectedItems
            Selected(j) = item
            j = j + 1
        Next item
        lst.Items.Clear()
        If bUseAlternate Then
            AddItemsToListBox(lst, AlternateItems, 1, GlobalSettings.FirstRowIndex)
            GlobalSettings.UseThousandSeparator = True
        Else
            AddItemsToListBox(lst, PrimaryItems, 1, GlobalSettings.FirstRowIndex)
            GlobalSettings.UseThousandSeparator = False
        End If
        For Each sel As Object In Selected
            lst.SelectedItems.Add(sel)
        Next sel
    End Sub

    ''' <summary>
    ''' Up fails when any selected index is 0, and Down fails when any selected index is the last
    ''' one. An empty selection returns False, and so does any other Direction value, because that
    ''' path assigns no value.
    ''' </summary>
    Public Function CanMoveSelection(ByVal Direction As ZENDEZO.Enums._UpDown, ByRef lst As ListBox) As Boolean
        Dim i, j As Integer
        With lst
            If .SelectedItems.Count > 0 Then
                Select Case Direction
                    Case ZENDEZO.Enums._UpDown.Up
                        For i = 1 To .SelectedItems.Count
                            If .SelectedIndices(i - 1) = 0 Then
                                Return False
                            End If
                        Next i
                        Return True
                    Case ZENDEZO.Enums._UpDown.Down
                        For j = .SelectedItems.Count To 1 Step -1
                            If .SelectedIndices(j - 1) = .Items.Count - 1 Then
                                Return False
                            End If
                        Next j
                        Return True
                End Select
            Else
                Return False
            End If
        End With
    End Function

    Public Function GetVisibleBottomIndex(ByRef lst As ListBox) As Integer
        Dim BottomIndex As Object
        Dim LateArgs() As Object
        Dim LateCopyBack() As Boolean
        Dim LateResult As Object
        With lst
            ' Worked example: TopIndex 10, Height 100 and ItemHeight 16 give 10 + 6 - 1 = 15. The
            ' result is then limited against Items.Count through the late-bound Math member named
            ' by StringTable entry 526372.
            BottomIndex = .TopIndex + Math.Floor(.Height / .ItemHeight) - 1
            LateArgs = New Object() {.Items.Count, BottomIndex}
            LateCopyBack = New Boolean() {False, True}
            LateResult = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(526372), LateArgs, Nothing, Nothing, LateCopyBack)
            If LateCopyBack(1) Then BottomIndex = LateArgs(1)
            BottomIndex = LateResult
        End With
        GetVisibleBottomIndex = CInt(BottomIndex)
    End Function

    Public Sub ScrollToItem(ByVal Index As Integer, ByRef lv As ListView)
        ' Scrolling to the last item first means that setting TopItem afterwards scrolls back up,
        ' so the target item ends at the top. This step throws when the list is empty.
        lv.EnsureVisible(lv.Items.Count - 1)
        Try
            lv.TopItem = lv.Items(Index)
        Catch ex As Exception
            ' The TopItem setter throws in views that do not support it, so the fallback only
            ' makes sure the item is visible.
            lv.EnsureVisible(Index)
        End Try
    End Sub

    ''' <summary>
    ''' NameMode 0 gives only the variable name. NameMode 1 gives the label, or the name when the
    ''' label is empty. Any other mode gives the label with the name as SubLabel when a label
    ''' exists, and otherwise only the name.
    ''' </summary>
    Public Sub ResolveFactorLabel(ByRef NameMode As Integer, ByRef Factor As Factors.FactorType, ByRef Label As Object, ByRef SubLabel As Object)
        Select Case NameMode
            Case 0
                SubLabel = ""
                Label = Factor.VarName
            Case 1
                SubLabel = ""
                Label = Factor.VarLabel
                If Label = "" Then
                    Label = Factor.VarName
                End If
            Case Else
                If Factor.VarLabel > "" Then
                    SubLabel = Factor.VarName
                    Label = Factor.VarLabel
                Else
                    SubLabel = ""
                    Label = Factor.VarName
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Months 1 to 12 each have their own StringTable entry. Any other number, including 0, returns
    ''' the entry 526539.
    ''' </summary>
    Public Function GetMonthName(ByRef MonthNum As Integer) As String
        Select Case MonthNum
            Case 1
                GetMonthName = StringTable.ReadString(526379)
            Case 2
                GetMonthName = StringTable.ReadString(526394)
            Case 3
                GetMonthName = StringTable.ReadString(526411)
            Case 4
                GetMonthName = StringTable.ReadString(526422)
            Case 5
                GetMonthName = StringTable.ReadString(526433)
            Case 6
                GetMonthName = StringTable.ReadString(526440)
            Case 7
                GetMonthName = StringTable.ReadString(526449)
            Case 8
                GetMonthName = StringTable.ReadString(526458)
            Case 9
                GetMonthName = StringTable.ReadString(526471)
            Case 10
                GetMonthName = StringTable.ReadString(526490)
            Case 11
                GetMonthName = StringTable.ReadString(526505)
            Case 12
                GetMonthName = StringTable.ReadString(526522)
            Case Else
                GetMonthName = StringTable.ReadString(526539)
        End Select
    End Function

    ''' <summary>
    ''' The width is split with CInt, which rounds halves to even, and reduced by 1 when rounding
    ''' would overflow the width. For example, 299 over 2 gives 149.5, which rounds to 150; 300 is
    ''' more than 299, so the width becomes 149. But 301 over 2 gives 150, which fits.
    ''' </summary>
    Public Sub SetMultiColumnCount(ByRef lst As ListBox, ByVal nCols As Integer)
        If nCols <= 1 Then
            lst.MultiColumn = False
        Else
            lst.MultiColumn = True
            Dim TotalWidth As Integer = lst.DisplayRectangle.Width
            Dim ColWidth As Integer = CInt(TotalWidth / nCols)
            If ColWidth * nCols > TotalWidth Then
                ColWidth = ColWidth - 1
            End If
            lst.ColumnWidth = ColWidth
        End If
    End Sub

    ''' <summary>
    ''' Text longer than MaxLen is cut to MaxLen characters and StringTable entry 526554 is
    ''' appended, so the result can be longer than MaxLen by that suffix. In VB, Nothing compares
    ''' equal to an empty string, so both are returned unchanged.
    ''' </summary>
    Public Function TruncateWithEllipsis(ByVal Text As String, ByVal MaxLen As Integer) As String
        Dim Result As String = Text
        If Result <> "" Then
            If Result.Length > MaxLen Then
                Result = Left(Result, MaxLen) & StringTable.ReadString(526554)
            End If
        End If
        TruncateWithEllipsis = Result
    End Function

    ''' <summary>
    ''' Uses the same truncation with a default limit of 20 characters.
    ''' </summary>
    Public Function TruncateToDefaultLength(ByVal Text As String, Optional ByVal MaxLen As Integer = 20) As String
        TruncateToDefaultLength = TruncateWithEllipsis(Text, MaxLen)
    End Function

    ''' <summary>
    ''' Lists every installed font family by name, using the first of the Regular, Bold or Italic
    ''' styles that the family supports. It then disposes the fonts and families and hooks
    ''' DrawFontItem to draw each entry. Setting OwnerDrawFixed first is what makes the DrawItem
    ''' handler run.
    ''' </summary>
    Friend Sub InitFontComboBox(ByRef Ctl As RENLEVO1.ComboBoxNC)
        Ctl.DrawMode = DrawMode.OwnerDrawFixed
        Dim myTextFont As Font

        Dim pfc As New System.Drawing.Text.InstalledFontCollection
        Dim ffs() As FontFamily

        'get a list of all fonts on the system
        ffs = pfc.Families

        Dim ff As FontFamily
        Dim Made As New List(Of IDisposable)
        'loop the fonts
        For i As Integer = 0 To ffs.Length - 1
            ff = ffs(i)
            If ff.IsStyleAvailable(FontStyle.Regular) Then
                myTextFont = New Font(ff, Ctl.Font.Size, FontStyle.Regular)
            ElseIf ff.IsStyleAvailable(FontStyle.Bold) Then
                myTextFont = New Font(ff, Ctl.Font.Size, FontStyle.Bold)
            ElseIf ff.IsStyleAvailable(FontStyle.Italic) Then
                myTextFont = New Font(ff, Ctl.Font.Size, FontStyle.Italic)
            End If
            ' Only the name string is stored, so disposing the Font afterwards leaves the list
            ' intact. DrawFontItem builds a new Font from the name each time.
            Ctl.Items.Add(myTextFont.Name)
            Made.Add(myTextFont)
        Next
        ' The fonts and families are freed here: under Mono one left to the finalizer thread is freed
        ' while this thread draws text, which corrupts the native font cache.
        Made.AddRange(ffs)
        For Each Item As IDisposable In Made
            Item.Dispose()
        Next

        AddHandler Ctl.DrawItem, AddressOf DrawFontItem

    End Sub

    ''' <summary>
    ''' The background and focus rectangle are drawn before the index check, so the edit area with
    ''' no item still gets a cleared background. Each item is drawn in a Font made from its own text
    ''' at the combo's size, so every entry previews its typeface.
    ''' </summary>
    Friend Sub DrawFontItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim strr As String
        e.DrawBackground()
        If (e.State And DrawItemState.Focus) <> 0 Then
            e.DrawFocusRectangle()
        End If
        If e.Index < 0 Then Exit Sub
        Dim brush As System.Drawing.Brush = Nothing

        Try
            'create a new brush
            brush = New System.Drawing.SolidBrush(e.ForeColor)
            'get the font name
            strr = CType(sender, System.Windows.Forms.ComboBox).Items(e.Index).ToString()
            'draw the string called fontName using a new font of type fontName, in the dropdown - this is actually the code that puts everything together
            e.Graphics.DrawString(strr, New Font(strr, CType(sender, System.Windows.Forms.ComboBox).Font.Size), brush, e.Bounds)
        Finally
            'make sure we dispose the brush it is (technically) a resource
            If Not brush Is Nothing Then
                brush.Dispose()
            End If
            brush = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' When IsActiveSource is False the font list is rebuilt and the drop-down height is passed
    ''' through ImageFactory.Get. Either way, the text is set and FName is written to the ByRef
    ''' ltFontName.
    ''' </summary>
    Friend Sub SetComboText(ByRef cbFont As RENLEVO1.ComboBoxNC, ByVal FName As String, ByRef ltFontName As String, ByVal IsActiveSource As Boolean)

        If Not IsActiveSource Then
            InitFontComboBox(cbFont)
            cbFont.DropDownHeight = ImageFactory.Get(cbFont.DropDownHeight)
        End If
        cbFont.Text = FName
        ltFontName = FName

    End Sub

    ''' <summary>
    ''' Line is ByRef, so the caller's structure takes the new font. Serialize runs after both
    ''' assignments, so LineText holds the updated line.
    ''' </summary>
    Friend Sub ApplyFontToLine(ByVal FontName As String, ByVal FontSize As Integer, ByRef LineText As String, ByRef Line As LegendStructures.TextLineStructure)
        Line.Font.FontName = FontName
        Line.Font.Size = FontSize
        LineText = Line.Serialize()
    End Sub

    ''' <summary>
    ''' Placement modes read by AlignFormTo's Select Case, whose cases cover values 0 to 3.
    ''' </summary>
    Friend Enum WindowTarget As Integer
        KeepPosition = 0
        CenterOverParent = 1
        CenterOnScreen = 2
        CascadeOffset = 3
        ' Named by the data window's side dialogs; AlignFormTo has no case for them and leaves
        ' the form where it is.
        RightOf = 4
        VarsInfo = 5
    End Enum

    ''' <summary>
    ''' Modes for SetTextBoxMode. ReadOnly is bracketed because it is a VB keyword.
    ''' </summary>
    Friend Enum TextBoxMode As Integer
        Editable = 0
        [ReadOnly] = 1
    End Enum

End Module
End Namespace
