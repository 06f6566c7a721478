''' <summary>
''' A report that a procedure writes shows its numbers in the report window (the text control of
''' GlobalSettings.LastOutputForm, set up by AutoReportModule.InitializeOutputFrames) and is saved
''' through the window's file handler: procedure 172, the 2 x 2 table of counts typed into its panel.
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

End Class
