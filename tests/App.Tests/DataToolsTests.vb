''' <summary>
''' The data window's fill tool (Data > Fill, ExecuteEditCommand 17) opens its dialog over the data
''' window, and OK fills the chosen variable with the series the user set, as one undo step, into
''' the cells the user sees.
''' </summary>
Public Class DataToolsTests

    <Fact>
    Public Sub FillDialogFillsTheSelectedVariableWithASeries()
        Dim grd As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        ' The start reads the new sheet's size from the settings: 5 variables, 10 rows.
        GlobalSettings.ChartHeight = 5
        GlobalSettings.ChartLeft = 10
        grd.ResetWorkbook()
        grd.GrdFrmLoadedFlag = True
        ' The sheet's set-up names the variables from the string store and stops at the data
        ' window's images, which the blank store cannot name: the test names them as a user would.
        For i As Integer = 1 To 5
            ProcDataHelpers.UpdateVariableCell(i, True, True, "X" & i, False, True)
        Next
        ' The fill keeps the cells it replaces in a file for its undo, in the temporary folder.
        GlobalSettings.YAxisLabel = IO.Path.GetTempPath()
        ' The user stands in variable 2, row 1.
        grd.Sheet.SetActiveCell(0, 1)

        Dim dialog As ZENDEZO.SpreadFillDataFrm = AppHost.Forms.GetSpreadFillDataForm()
        Dim target As String = Nothing
        AddHandler dialog.Shown,
            Sub()
                target = dialog.SearchWatermarkBox.Text
                ' A series from 1 by 2, each value once, over 5 rows from row 1, no upper bound.
                dialog.FirstRadioButton.Checked = True
                dialog.SeventhComboBox.Text = "1"
                dialog.FourthComboBox.Text = "2"
                dialog.EighthComboBox.SelectedIndex = 0
                dialog.ThirdComboBox.Text = "1"
                dialog.FirstComboBox.Text = "1"
                dialog.FifthRadioButton.Checked = True
                dialog.SixthComboBox.Text = "5"
                dialog.SecondaryButton.PerformClick()
                dialog.PrimaryButton.PerformClick()
            End Sub
        grd.ExecuteEditCommand(17)

        ' The dialog named the variable the user stands in.
        Assert.Equal(GlobalSettings.ColumnNames(2), target)
        ' 1, 1 + 2 = 3, 5, 7, 9 in rows 1 to 5 of variable 2; row 6 and variable 1 stay empty.
        Assert.Equal({1.0, 3.0, 5.0, 7.0, 9.0}, Enumerable.Range(0, 5).Select(Function(r) CDbl(grd.Sheet.GetValue(r, 1))))
        Assert.Null(grd.Sheet.GetValue(5, 1))
        Assert.Null(grd.Sheet.GetValue(0, 0))
        Assert.True(grd.Menu_Edit_Undo.Enabled)
        ' The closed dialog is made again on the next use.
        Assert.NotSame(dialog, AppHost.Forms.GetSpreadFillDataForm())
    End Sub

End Class
