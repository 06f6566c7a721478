''' <summary>
''' A report that a procedure writes shows its numbers in the report window (the text control of
''' GlobalSettings.LastOutputForm, set up by AutoReportModule.InitializeOutputFrames) and is saved
''' through the window's file handler: procedure 172, the 2 x 2 table of counts typed into its panel.
''' The window's View menu and toolbar step through the report's pages and set its zoom.
''' </summary>
Public Class ReportWindowTests

    <Fact>
    Public Sub TwoByTwoTableReportShowsItsNumbersAndIsSaved()
        ' The window's Load stops at HelpMenuHandlers.AttachMenuHandlers (menu items the window
        ' lacks, names from the blank string store); Mono then closes every form unless the
        ' application handles the fault, as .NET lets the user go on.
        Dim loadFaults As New List(Of Exception)
        Dim keepFault As Threading.ThreadExceptionEventHandler = Sub(sender, e) loadFaults.Add(e.Exception)
        AddHandler System.Windows.Forms.Application.ThreadException, keepFault
        Try
            AutoReportModule.InitializeOutputFrames()
            ' The start reads the report font from the settings.
            GlobalSettings.CurrentTextLine.Font.FontName = "Arial"
            GlobalSettings.CurrentTextLine.Font.Size = 10
            Dim panel As New ZENDEZO.PanelFrm()
            Dim objects(60) As Reporting2.PanelObjType
            For i As Integer = 0 To 60
                objects(i).V = New Object() {0}
            Next
            ' Cells a = 30, c = 20 (first column), b = 10, d = 40 (second column), 95 % level, the
            ' count table (34) and the rate table (37).
            objects(1).V(0) = "30"
            objects(2).V(0) = "20"
            objects(3).V(0) = "10"
            objects(4).V(0) = "40"
            objects(5).V(0) = "95"
            objects(34).V(0) = 1
            objects(37).V(0) = 1
            Dim procId As Integer = 172
            Dim newProc As New ReportLayout2
            newProc.BuildPanel(procId, objects, panel)

            ' The blank store's column separator is empty, so the cells of a row run together.
            ' Counts: a, b, a + b = 30 10 40; c, d, c + d = 20 40 60; 50 50 100. Rates: a / (a + c)
            ' = 0.6, b / (b + d) = 0.2, (a + b) / n = 0.4; c / (a + c) = 0.4, d / (b + d) = 0.8,
            ' (c + d) / n = 0.6.
            Dim rows() As String = {"301040", "204060", "5050100", "0.60.20.4", "0.40.80.6"}
            Dim shown As String = GlobalSettings.LastOutputForm.textControl1.Text
            For Each row As String In rows
                Assert.Contains(row, shown)
            Next

            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ReportWindowTests.rtf")
            GlobalSettings.LastOutputForm._outputFileHandler.DocumentFileName = path
            Assert.Equal(System.Windows.Forms.DialogResult.OK, GlobalSettings.LastOutputForm._outputFileHandler.FileSave(False))
            Dim saved As String = IO.File.ReadAllText(path)
            For Each row As String In rows
                Assert.Contains(row, saved)
            Next
        Finally
            RemoveHandler System.Windows.Forms.Application.ThreadException, keepFault
        End Try
    End Sub

    ''' <summary>
    ''' A table row written with a wrap width whose first cell is empty (Nothing) and whose next
    ''' cell holds text, as a procedure's WriteValues call gives it: the row lands in the report's
    ''' table with its text in column 2.
    ''' </summary>
    <Fact>
    Public Sub RowWithAnEmptyFirstCellAndAWidthIsWritten()
        Dim report As New Reporting2.HeType
        AutoReportModule.WriteValues(Nothing, "mean", report, "", 40)
        Assert.Equal(1, report.AutoReport.NumRows)
        Assert.Contains("mean", CStr(report.AutoReport.TableData(1, 2)))
    End Sub

    ''' <summary>
    ''' View > Next page steps the caret a page on through a report of several pages, and the
    ''' toolbar's previous-page button (CopyButton, through DispatchToolbarClick) steps it back.
    ''' </summary>
    <Fact>
    Public Sub PageStepsMoveTheCaretAPageAtATime()
        Dim frm As ZENDEZO.OutputFrm = ShownReportWindow()
        frm.textControl1.Text = String.Join(vbLf, Enumerable.Range(1, 300).Select(Function(i) "line " & i))
        Assert.True(frm.textControl1.Pages >= 3)
        Dim nextPage As System.Windows.Forms.ToolStripItem = frm.PrintMenuItem
        Assert.Contains(nextPage, frm.Menu_View.DropDownItems.Cast(Of System.Windows.Forms.ToolStripItem)())

        nextPage.PerformClick()
        nextPage.PerformClick()
        Assert.Equal(3, frm.textControl1.InputPosition.Page)
        ProcedureRun.RaiseControlEvent(frm.CopyButton, "OnClick", EventArgs.Empty)
        Assert.Equal(2, frm.textControl1.InputPosition.Page)
    End Sub

    ''' <summary>
    ''' The zoom buttons beside the zoom box step the zoom by 10 % (a press and release of the
    ''' plus button, then of the minus button), the box showing it; View > Fit to width sizes the
    ''' page to the text control's width at the screen's pixels per inch, and its toolbar button is
    ''' then off.
    ''' </summary>
    <Fact>
    Public Sub ZoomButtonsStepTheZoomAndFitToWidthFitsThePage()
        ' The start reads the screen's pixels per inch from the procedure window; the paper is A4
        ' upright, the settings' first choice.
        Using screen As System.Drawing.Graphics = AppHost.Forms.GetPanelForm().CreateGraphics()
            GlobalSettings.CurrentUserInfo.DpiX = screen.DpiX
        End Using
        GlobalSettings.CurrentTemplate = AutoReportModule.ReportSettings.A4
        GlobalSettings.CurrentTemplateStyle = AutoReportModule.Orientation2.Portrait
        Dim frm As ZENDEZO.OutputFrm = ShownReportWindow()

        PressAndRelease(frm, frm.SettingsButton)
        Assert.Equal(110, frm.textControl1.ZoomFactor)
        Assert.Equal("110%", frm.FormatComboBox.Text)
        PressAndRelease(frm, frm.NavButton)
        Assert.Equal(100, frm.textControl1.ZoomFactor)
        Assert.Equal("100%", frm.FormatComboBox.Text)

        frm.textControl1.Width = 800
        frm.SettingsMenuItem.PerformClick()
        ' The window shows an A4 page 9.7 inches across.
        Assert.Equal(CInt(800 / (0.097 * GlobalSettings.CurrentUserInfo.DpiX)), frm.textControl1.ZoomFactor)
        Assert.False(frm.BrowseButton.Enabled)
    End Sub

    ''' <summary>
    ''' The report window as the start makes it (AutoReportModule.InitializeOutputFrames), its Load
    ''' stopped at HelpMenuHandlers.AttachMenuHandlers; the fault is handled, as .NET lets the user
    ''' go on.
    ''' </summary>
    Private Shared Function ShownReportWindow() As ZENDEZO.OutputFrm
        Dim keepFault As Threading.ThreadExceptionEventHandler = Sub(sender, e) Return
        AddHandler System.Windows.Forms.Application.ThreadException, keepFault
        Try
            AutoReportModule.InitializeOutputFrames()
        Finally
            RemoveHandler System.Windows.Forms.Application.ThreadException, keepFault
        End Try
        Return GlobalSettings.LastOutputForm
    End Function

    ''' <summary>
    ''' A press of a zoom button, released before its repeat starts: the release is queued, and the
    ''' press handler's loop takes it in (Application.DoEvents) and stops.
    ''' </summary>
    Private Shared Sub PressAndRelease(ByVal frm As ZENDEZO.OutputFrm, ByVal button As System.Windows.Forms.Control)
        Dim raise = Sub(name As String) ProcedureRun.RaiseControlEvent(button, name, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 1, 1, 0))
        frm.BeginInvoke(Sub() raise("OnMouseUp"))
        raise("OnMouseDown")
    End Sub

    ''' <summary>
    ''' A spanned title's tag that holds no column part (it splits into one part at the tag
    ''' separator) leaves the span that the caller passed.
    ''' </summary>
    <Fact>
    Public Sub SpanTagWithoutItsColumnPartLeavesTheSpan()
        Dim first As Integer = 2
        Dim last As Integer = 4
        AutoReportModule.ParseColumnSpan("3", 2, first, last, 10)
        Assert.Equal(2, first)
        Assert.Equal(4, last)
    End Sub

End Class
