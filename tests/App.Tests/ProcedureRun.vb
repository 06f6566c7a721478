''' <summary>
''' The set-up the procedure tests share: what the start sets, with an empty data window, the
''' report windows a run writes to, and a procedure window's panel with every slot 0.
''' </summary>
Friend Module ProcedureRun

    ''' <summary>
    ''' What the start sets: the data window's sheets, the message table's size, the precision
    ''' exponent of the options window and the report font; then the data window with its sheets
    ''' made and emptied, as a new data file opens, since other tests type into the same window.
    ''' Gives the data window.
    ''' </summary>
    Friend Function StartWithEmptySheet() As ZENDEZO.GrdFrm
        GlobalSettings.FirstRowIndex = 10
        ReDim GlobalSettings.UpdateMessages(1000)
        GlobalSettings.PlotTop = -12
        GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
        GlobalSettings.CurrentTextLine.Font.FontName = System.Drawing.SystemFonts.DefaultFont.Name
        GlobalSettings.CurrentTextLine.Font.Size = 10
        Dim grid As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        grid.WorkBooks_Init()
        grid.Sheet.ClearRange(0, 0, grid.Sheet.RowCount, grid.Sheet.ColumnCount, True)
        Return grid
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

End Module
