''' <summary>
''' The procedure window's Run (PanelFrm.RunProcedure): the licence check, the guide and menu
''' reset, the output setup, the dispatch by procedure id, the outcome branches and the cleanup
''' that hands the window back to the user.
''' </summary>
Public Class RunProcedureTests

    <Fact>
    Public Sub RunDispatchesTheTwoSampleTTestAndGivesTheWindowBack()
        ' Group 1 holds 4 to 8 and group 2 holds 1 to 5: N 5, means 6 and 3, standard deviations
        ' 1.5811, t 3 on 8 df and the probability 0.0085 (worked out in ProcedureTests).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        panel.ProcIdNum = 414
        ' The plain trial state, a fresh licence record's own, is one the licence check lets run.
        GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Trial

        KeepingFaults(AddressOf panel.RunProcedure)

        ' The cells of a row stand side by side (their separators are blank): group, N, mean,
        ' standard deviation; then difference, standard error, t, df and the probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("1561.5811", report)
        Assert.Contains("2531.5811", report)
        Assert.Contains("31380.0085", report)
        ' The success branch shows the report window (its Load stops at a menu name kept in the
        ' blank string store, HelpMenuHandlers.AttachMenuHandlers).
        Assert.True(GlobalSettings.LastOutputForm.Visible)
        GlobalSettings.LastOutputForm.Hide()
        ' The window is handed back: no run marked as going, the gate re-armed, the menus and the
        ' run button enabled and the stop button disabled.
        Assert.False(panel.StopFlag)
        Assert.Equal(0, GlobalSettings.UpdateVersionMajor)
        For Each menu As System.Windows.Forms.ToolStripItem In panel.MenuStrip1.Items
            Assert.True(menu.Enabled, menu.Name)
        Next
        Assert.True(panel.MenuItem20.Enabled)
        Assert.True(panel.GetGreenButton().Enabled)
        Assert.False(panel.GetRedButton().Enabled)
    End Sub

    <Fact>
    Public Sub RunAskedForDuringARunIsRefusedAndTheNextRunStillGoes()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        panel.ProcIdNum = 414
        GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Trial
        KeepingFaults(
            Sub()
                ' Run pressed again while a run goes (its guard raised, the gate at 1) is refused: the
                ' gate is marked and the running call keeps its guard.
                panel.StopFlag = True
                GlobalSettings.UpdateVersionMajor = 1
                panel.RunProcedure()
                Assert.True(panel.StopFlag)
                Assert.Equal(2, GlobalSettings.UpdateVersionMajor)

                ' When that second press came while the run pumped messages before its gate, the
                ' run finds the gate marked and skips its dispatch; it re-arms the gate, so the
                ' next Run goes.
                panel.StopFlag = False
                panel.RunProcedure()
                Assert.Equal(0, GlobalSettings.UpdateVersionMajor)
                panel.RunProcedure()
            End Sub)
        Assert.Contains("31380.0085", GlobalSettings.LastOutputForm.TextControl1.Text)
        GlobalSettings.LastOutputForm.Hide()
        Assert.False(panel.StopFlag)
    End Sub

    ''' <summary>
    ''' Runs act with the faults of the program's own handlers kept rather than shown. The report
    ''' window's Load stops at HelpMenuHandlers.AttachMenuHandlers (a menu name kept in the blank
    ''' string store); Mono then closes every form unless the application handles the fault, as
    ''' .NET lets the user go on.
    ''' </summary>
    Private Shared Sub KeepingFaults(ByVal act As Action)
        Dim keepFault As Threading.ThreadExceptionEventHandler = Sub(sender, e) Return
        AddHandler System.Windows.Forms.Application.ThreadException, keepFault
        Try
            act()
        Finally
            RemoveHandler System.Windows.Forms.Application.ThreadException, keepFault
        End Try
    End Sub

End Class
