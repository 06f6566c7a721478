''' <summary>
''' The set-up the procedure, plot and data window tests share: what the start sets, with an empty
''' data window or a new data file, the report windows a run writes to, a procedure window's panel
''' with every slot 0 (and a group-sequential design's, one whose first look holds data, and the
''' two-sample t test's with its data), and the plot defaults the start sets.
''' </summary>
Friend Module ProcedureRun

    ''' <summary>
    ''' What the start sets: the data window's sheets, the message table's size, the precision
    ''' exponent of the options window, the report font and the screen's units per inch (by which
    ''' a report measures its tables); then the data window with its sheets made and emptied, as a
    ''' new data file opens, since other tests type into the same window. Gives the data window.
    ''' </summary>
    Friend Function StartWithEmptySheet() As ZENDEZO.GrdFrm
        GlobalSettings.FirstRowIndex = 10
        ReDim GlobalSettings.UpdateMessages(1000)
        GlobalSettings.PlotTop = -12
        GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
        GlobalSettings.CurrentTextLine.Font.FontName = System.Drawing.SystemFonts.DefaultFont.Name
        GlobalSettings.CurrentTextLine.Font.Size = 10
        Using screen As System.Drawing.Graphics = AppHost.Forms.GetPanelForm().CreateGraphics()
            GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX = screen.DpiX
            GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY = screen.DpiY
        End Using
        Dim grid As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        grid.WorkBooks_Init()
        grid.Sheet.ClearRange(0, 0, grid.Sheet.RowCount, grid.Sheet.ColumnCount, True)
        Return grid
    End Function

    ''' <summary>
    ''' The data window as a new data file opens it (File > New and the window's load reset it
    ''' through ResetWorkbook): 5 variables by 10 rows, the size the start reads from the settings,
    ''' emptied and named X1 to X5 (the set-up names them from the blank store, so they are named
    ''' here as a user would). An edit keeps the cells it replaces for its undo in the temporary
    ''' folder, and lists are split at the culture's list separator, as the start sets them.
    ''' </summary>
    Friend Function NewDataFile() As ZENDEZO.GrdFrm
        Dim grd As ZENDEZO.GrdFrm = StartWithEmptySheet()
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
        For i As Integer = 1 To 5
            ProcDataHelpers.UpdateVariableCell(i, True, True, "X" & i, False, True)
        Next
        GlobalSettings.YAxisLabel = IO.Path.GetTempPath()
        Values.PrimaryText = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator
        Return grd
    End Function

    ''' <summary>
    ''' The report windows as AutoReportModule.InitializeOutputFrames makes them, not shown (their
    ''' Load stops at menu names kept in the blank string store), and the run marked so that
    ''' RestoreOutputView leaves the window hidden.
    ''' </summary>
    Friend Sub OpenReportWindows()
        GlobalSettings.LastOutputForm = New ZENDEZO.OutputFrm(ImageFactory.OutputKind.opStandardPrint, 0)
        GlobalSettings.ActiveOutputForm = New ZENDEZO.OutputFrm(ImageFactory.OutputKind.opGenerateOutput, 0)
        GlobalSettings.IsProbabilityCalculated = True
    End Sub

    ''' <summary>A procedure window's panel with slots 0 to lastSlot, each holding 0.</summary>
    Friend Function NewPanel(ByVal lastSlot As Integer) As ZENDEZO.PanelFrm
        Dim panel As New ZENDEZO.PanelFrm
        ReDim panel.PanelObjects(lastSlot)
        For slot As Integer = 0 To lastSlot
            ReDim panel.PanelObjects(slot).V(0)
            panel.PanelObjects(slot).V(0) = 0
        Next
        Return panel
    End Function

    ''' <summary>
    ''' A group-sequential design's panel: every slot 0 to 340 holding 0, the text slots empty, data
    ''' column 1 by stage column 2.
    ''' </summary>
    Friend Function NewDesignPanel() As ZENDEZO.PanelFrm
        Dim panel As ZENDEZO.PanelFrm = NewPanel(340)
        For Each textSlot As Integer In {5, 7, 8, 20, 21, 58, 59, 60, 61, 316, 317, 318, 319}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(63).V(0) = "1"
        panel.PanelObjects(121).V(0) = "2"
        Return panel
    End Function

    ''' <summary>
    ''' Procedure 414's data and panel: the data window emptied as the start leaves it, group 1 (4 to
    ''' 8) and group 2 (1 to 5) typed into columns 1 and 2, the report windows, and the slots its
    ''' panel (DialogLayoutBuilder, Case 414) fills and its entry reads: response column 1 grouped
    ''' by column 2, 95% limits, alpha 0.05, the two-tailed choice, the statistics and t-test
    ''' sections, no plots, the first entry of each number format list.
    ''' </summary>
    Friend Function TwoSampleTTestPanel() As ZENDEZO.PanelFrm
        Dim grid As ZENDEZO.GrdFrm = StartWithEmptySheet()
        For row As Integer = 0 To 4
            grid.Sheet.SetValue(row, 0, CDbl(row + 4))
            grid.Sheet.SetValue(row, 1, 1.0)
            grid.Sheet.SetValue(row + 5, 0, CDbl(row + 1))
            grid.Sheet.SetValue(row + 5, 1, 2.0)
        Next
        OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = NewPanel(156)
        panel.PanelObjects(122).V(0) = ZENDEZO.Enums._InputType.RespColGrpCol
        panel.PanelObjects(63).V(0) = "1"
        panel.PanelObjects(126).V(0) = "2"
        panel.PanelObjects(127).V(0) = 1
        panel.PanelObjects(129).V(0) = 1
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(70).V(0) = "0.05"
        panel.PanelObjects(149).V(0) = "0.05"
        Return panel
    End Function

    ''' <summary>
    ''' What the start sets before any plot: the number format, the default colours, fills and lines,
    ''' and the symbols.
    ''' </summary>
    Friend Sub SetPlotDefaults()
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        GlobalSettings.DefaultMargin.Initialize(0)
        GlobalSettings.DefaultPadding.Reset()
        GlobalSettings.TitleAlignment.ResetLines()
        GlobalSettings.PageDimension.FillSymbols()
    End Sub

    ''' <summary>
    ''' The data window emptied as the start leaves it, each array typed into its own column from
    ''' row 1, and the report windows a run writes to.
    ''' </summary>
    Friend Sub TypeColumns(ParamArray columns()() As Double)
        Dim grid As ZENDEZO.GrdFrm = StartWithEmptySheet()
        For col As Integer = 0 To columns.Length - 1
            For row As Integer = 0 To columns(col).Length - 1
                grid.Sheet.SetValue(row, col, columns(col)(row))
            Next
        Next
        OpenReportWindows()
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action raises it, through its protected On method
    ''' (OnGotFocus, OnKeyPress, OnClick): a window that is not shown takes no focus, keys or clicks.
    ''' </summary>
    Friend Sub RaiseControlEvent(ByVal control As Object, ByVal onMethod As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' A group-sequential design whose first look holds data: the values typed into column 1 with
    ''' stage 1 in column 2 and, for two-sample designs, the group in column 3 (126); two equally
    ''' spaced looks, design 1 (41 = 0) with the upper alternative (64 = 1), O'Brien-Fleming-type
    ''' spending (85 = 1) of a one-sided alpha 0.025 (70), beta 0.1 (71), sigma 1 (114, 115), the
    ''' short report (315 = 1), the planned values (69, 74) and N a group (116, 117).
    ''' </summary>
    Friend Function FirstLookDesignPanel(ByVal values() As Double, ByVal groups() As Double, ByVal planned1 As String, ByVal planned2 As String, ByVal n As String) As ZENDEZO.PanelFrm
        Dim grid As ZENDEZO.GrdFrm = StartWithEmptySheet()
        For row As Integer = 0 To values.Length - 1
            grid.Sheet.SetValue(row, 0, values(row))
            grid.Sheet.SetValue(row, 1, 1.0)
            If groups IsNot Nothing Then grid.Sheet.SetValue(row, 2, groups(row))
        Next
        OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = NewDesignPanel()
        panel.PanelObjects(126).V(0) = "3"
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = planned1
        panel.PanelObjects(74).V(0) = planned2
        panel.PanelObjects(114).V(0) = "1"
        panel.PanelObjects(115).V(0) = "1"
        panel.PanelObjects(116).V(0) = n
        panel.PanelObjects(117).V(0) = n
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(315).V(0) = 1
        Return panel
    End Function

    ''' <summary>
    ''' Runs showDialog, a call that makes and shows one of the program's modal dialogs of type T, and
    ''' once that dialog is on screen (and ready says it is filled) runs act on it as the user would.
    ''' Faults that the program's own handlers raise meanwhile (a list painting a blank icon) are kept
    ''' rather than shown, and given; a fault of act closes the dialog and is thrown after the call.
    ''' </summary>
    Friend Function WithDialog(Of T As System.Windows.Forms.Form)(ByVal showDialog As Action, ByVal act As Action(Of T), Optional ByVal ready As Func(Of T, Boolean) = Nothing) As List(Of Exception)
        Dim faults As New List(Of Exception)
        Dim actFault As Exception = Nothing
        Dim keep As Threading.ThreadExceptionEventHandler = Sub(sender, e) faults.Add(e.Exception)
        Dim wait As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler wait.Tick,
            Sub()
                Dim dialog As T = System.Windows.Forms.Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If dialog Is Nothing OrElse (ready IsNot Nothing AndAlso Not ready(dialog)) Then Return
                wait.Stop()
                Try
                    act(dialog)
                Catch ex As Exception
                    actFault = ex
                    dialog.Close()
                End Try
            End Sub
        AddHandler System.Windows.Forms.Application.ThreadException, keep
        Try
            wait.Start()
            showDialog()
        Finally
            wait.Dispose()
            RemoveHandler System.Windows.Forms.Application.ThreadException, keep
        End Try
        If actFault IsNot Nothing Then Throw New InvalidOperationException("In the dialog: " & actFault.Message, actFault)
        Return faults
    End Function

    ''' <summary>
    ''' Runs act, answering the message box it raises with the box's first button (Yes, or OK on an
    ''' error message); gives whether a box came up.
    ''' </summary>
    Friend Function AnswerFirstButton(ByVal act As Action) As Boolean
        Dim answered As Boolean = False
        Dim answer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler answer.Tick,
            Sub()
                Dim box As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box Is Nothing Then Return
                answer.Stop()
                answered = True
                box.Controls.OfType(Of System.Windows.Forms.Button)().First().PerformClick()
            End Sub
        answer.Start()
        Try
            act()
        Finally
            answer.Dispose()
        End Try
        Return answered
    End Function

    ''' <summary>
    ''' The report that run writes. Rows are listed only up to the options window's row limit,
    ''' which the start leaves 0 (its default is kept in the blank string store), so the limit
    ''' is set here as a user sets it in that window.
    ''' </summary>
    Friend Function ListedReport(ByVal run As Action) As String
        Dim rowLimit As Integer = GlobalSettings.DefaultRowHeight
        GlobalSettings.DefaultRowHeight = 100
        Try
            run()
        Finally
            GlobalSettings.DefaultRowHeight = rowLimit
        End Try
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

End Module
