' Moves page-setup choices between a Spread PrintInfo and this dialog's controls, in both
' directions. PopulateFromPrintInfo reads the _printInfo field into radio buttons, check boxes,
' spin boxes, combo boxes and the header and footer text boxes. ApplyPrintSettings reads those
' same controls back into the PrintInfo it is given. The two share _headerText and _footerText:
' populate seeds them and apply copies them into Header and Footer, so populate must run first for
' the loaded text to survive. Paper choices on both sides come from the default printer's
' PaperSizes list and are matched by paper name.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadPageSetupFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setting is an either/or mapping from one control, so every visible choice overwrites
    ''' the matching PrintInfo property.
    ''' </summary>
    Private Sub ApplyPrintSettings(ByRef pi As PrintInfo)
        ' The rules collection is rebuilt on every call, so earlier smart-print rules are replaced
        ' rather than added to.
        Dim sprs As New Spread.SmartPrintRulesCollection

        Dim newpi As PrintInfo = pi
        newpi.UseMax = True

        'print orientation
        If RadioButton2.Checked = True Then
            ' RadioButton2 selects portrait and any other state gives landscape;
            ' PopulateFromPrintInfo checks RadioButton1 for landscape.
            newpi.Orientation = Spread.PrintOrientation.Portrait
        Else
            newpi.Orientation = Spread.PrintOrientation.Landscape
        End If
        'print zoom
        If RadioButton4.Checked = True Then
            ' RadioButton4 selects a fixed zoom, which turns smart print off.
            newpi.UseSmartPrint = False
        Else
            newpi.UseSmartPrint = True
        End If

        ' The spin box holds a percentage, so 150 becomes a ZoomFactor of 1.5.
        newpi.ZoomFactor = SpinBox3.Value / 100

        'print pages wide & tall
        newpi.SmartPrintPagesWide = SpinBox2.Value
        newpi.SmartPrintPagesTall = SpinBox1.Value

        'best fit cols & rows
        If CheckBox2.Checked = True Then
            newpi.BestFitCols = True
            ' Only the reset option differs between the two branches: None when best-fit columns
            ' is on, All when it is off.
            Dim i As Integer = sprs.Add(New FarPoint.Win.Spread.BestFitColumnRule(Spread.ResetOption.None))
        Else
            newpi.BestFitCols = False
            Dim i As Integer = sprs.Add(New FarPoint.Win.Spread.BestFitColumnRule(Spread.ResetOption.All))
        End If

        ' The landscape and scale rules are added whatever the check boxes say, after the column
        ' rule.
        Dim k As Integer = sprs.Add(New Spread.LandscapeRule(Spread.ResetOption.All))
        Dim i1 As Integer = sprs.Add(New FarPoint.Win.Spread.ScaleRule(Spread.ResetOption.None, 1, 0.1F, 0.1F))

        newpi.SmartPrintRules = sprs


        If CheckBox1.Checked = True Then
            newpi.BestFitRows = True
        Else
            newpi.BestFitRows = False
        End If

        'margins
        newpi.Margin.Left = ChartHelpers.ToPrintUnitsRounded(CDbl(SpinBox9.Value))
        ' Left and right margins go through the print-unit conversion, while top, bottom, header
        ' and footer use the screen-unit conversion. PopulateFromPrintInfo reverses each field
        ' with the matching From conversion.
        newpi.Margin.Right = ChartHelpers.ToPrintUnitsRounded(CDbl(SpinBox6.Value))
        newpi.Margin.Top = ChartHelpers.ToScreenUnitsRounded(CDbl(SpinBox7.Value))
        newpi.Margin.Bottom = ChartHelpers.ToScreenUnitsRounded(CDbl(SpinBox8.Value))
        newpi.HeaderHeight = ChartHelpers.ToScreenUnitsRounded(CDbl(SpinBox5.Value))
        newpi.FooterHeight = ChartHelpers.ToScreenUnitsRounded(CDbl(SpinBox4.Value))

        'centering
        If CheckBox4.Checked = True And CheckBox5.Checked = True Then
            ' CheckBox4 means horizontal and CheckBox5 means vertical; both checked gives Both,
            ' neither gives None.
            newpi.Centering = Spread.Centering.Both
        ElseIf CheckBox4.Checked = True Then
            newpi.Centering = Spread.Centering.Horizontal
        ElseIf CheckBox5.Checked = True Then
            newpi.Centering = Spread.Centering.Vertical
        Else
            newpi.Centering = Spread.Centering.None
        End If

        'header/footer
        newpi.Header = _headerText
        ' These fields hold whatever text PopulateFromPrintInfo or the header and footer controls
        ' last stored.
        newpi.Footer = _footerText

        'rows and column headers
        If CheckBox3.Checked = True Then
            newpi.ShowGrid = True
        Else
            newpi.ShowGrid = False
        End If

        If CheckBox8.Checked = True Then
            newpi.ShowRowHeader = Spread.PrintHeader.Show
        Else
            newpi.ShowRowHeader = Spread.PrintHeader.Hide
        End If

        If CheckBox7.Checked = True Then
            newpi.ShowColumnHeader = Spread.PrintHeader.Show
        Else
            newpi.ShowColumnHeader = Spread.PrintHeader.Hide
        End If
        'black and white
        If CheckBox6.Checked = True Then
            ' CheckBox6 is the black-and-white option, so a check turns colour off.
            newpi.ShowColor = False
        Else
            newpi.ShowColor = True
        End If
        'shadows
        If CheckBox9.Checked = True Then
            newpi.ShowShadows = True
        Else
            newpi.ShowShadows = False
        End If

        'page order
        If RadioButton6.Checked = True Then
            ' RadioButton6 selects down-then-over; any other state gives over-then-down.
            newpi.PageOrder = Spread.PrintPageOrder.DownThenOver
        Else
            newpi.PageOrder = Spread.PrintPageOrder.OverThenDown
        End If


        ' The four range spin values go to SetPrintRange together with pi.
        ProcDataHelpers.SetPrintRange(EndPageSpin.Value, StartPageSpin.Value, MarginSpin.Value, CopiesSpin.Value, pi)

        'paper size
        Dim printerSettings As New PrinterSettings()

        ' This uses the default printer's paper sizes. If no name matches the combo selection,
        ' PaperSize keeps its earlier value. If several sizes share a name, the last one wins.
        Dim p As PaperSize
        For Each p In printerSettings.PaperSizes
            If ComboBox1.SelectedItem = p.PaperName Then
                newpi.PaperSize = p
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the stored _printInfo rather than a parameter, so that field must be set before this
    ''' runs.
    ''' </summary>
    Private Sub PopulateFromPrintInfo()
        Dim pi As PrintInfo = _printInfo

        ' Any orientation other than Landscape shows as portrait.
        If pi.Orientation = Spread.PrintOrientation.Landscape Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        'print zoom
        If pi.UseSmartPrint = True Then
            RadioButton3.Checked = True
        Else
            RadioButton4.Checked = True
        End If

        ' This is the inverse of the zoom step in ApplyPrintSettings: a ZoomFactor of 1.5 shows as
        ' 150.
        SpinBox3.Value = pi.ZoomFactor * 100

        'print pages wide & tall
        SpinBox2.Value = pi.SmartPrintPagesWide
        SpinBox1.Value = pi.SmartPrintPagesTall

        'best fit cols & rows
        If pi.BestFitCols = True Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        If pi.BestFitRows = True Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        ' Each margin uses the From conversion that pairs with the To conversion used for it in
        ' ApplyPrintSettings.
        SpinBox9.Value = ChartHelpers.FromPrintUnits(pi.Margin.Left)
        SpinBox6.Value = ChartHelpers.FromPrintUnits(pi.Margin.Right)
        SpinBox7.Value = ChartHelpers.FromScreenUnits(pi.Margin.Top)
        SpinBox8.Value = ChartHelpers.FromScreenUnits(pi.Margin.Bottom)

        SpinBox5.Value = ChartHelpers.FromScreenUnits(pi.HeaderHeight)
        SpinBox4.Value = ChartHelpers.FromScreenUnits(pi.FooterHeight)

        'center

        If pi.Centering = Spread.Centering.Both Then
            ' A Centering of Both ticks both boxes, and any value that is not recognised clears
            ' both.
            CheckBox4.Checked = True
            CheckBox5.Checked = True
        ElseIf pi.Centering = Spread.Centering.Vertical Then
            CheckBox4.Checked = False
            CheckBox5.Checked = True
        ElseIf pi.Centering = Spread.Centering.Horizontal Then
            CheckBox4.Checked = True
            CheckBox5.Checked = False
        Else
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If

        Dim CB_Header As String
        Dim CB_Footer As String

        'Header

        CB_Header = TranslateHeaderFootertoCB(pi.Header)


        ' A "Custom" result from TranslateHeaderFootertoCB shows the raw header text for editing.
        ' A preset leaves the text box empty and disabled.
        If CB_Header = "Custom" Then
            TextBox2.Text = pi.Header
            TextBox2.Enabled = True
            _headerText = pi.Header
            CB_Header = "Custom"

        Else
            TextBox2.Text = ""
            TextBox2.Enabled = False
            ' For a preset, the stored header text is kept as it is.
            _headerText = pi.Header
        End If
        ' PaperSizeCombo receives the header label.
        PaperSizeCombo.SelectedItem = CB_Header

        'Footer

        CB_Footer = TranslateHeaderFootertoCB(pi.Footer)

        If CB_Footer = "Custom" Then
            TextBox1.Text = pi.Footer
            TextBox1.Enabled = True
            _footerText = pi.Footer
            CB_Footer = "Custom"

        Else
            TextBox1.Text = ""
            TextBox1.Enabled = False
            _footerText = pi.Footer
        End If
        ' OrientationCombo receives the footer label.
        OrientationCombo.SelectedItem = CB_Footer

        'rows and column headers
        If pi.ShowGrid = True Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

        If pi.ShowRowHeader = Spread.PrintHeader.Show Then
            CheckBox8.Checked = True
        Else
            CheckBox8.Checked = False
        End If

        If pi.ShowColumnHeader = Spread.PrintHeader.Show Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If

        'black and white
        If pi.ShowColor = True Then
            ' The check box means black and white, so it shows the opposite of ShowColor.
            CheckBox6.Checked = False
        Else
            CheckBox6.Checked = True
        End If

        'shadows
        If pi.ShowShadows = True Then
            CheckBox9.Checked = True
        Else
            CheckBox9.Checked = False
        End If

        'page order
        If pi.PageOrder = Spread.PrintPageOrder.DownThenOver Then
            RadioButton6.Checked = True
        Else
            RadioButton5.Checked = True
        End If
        'range
        If pi.PrintType = Spread.PrintType.CellRange Then
            ' Stored indexes are zero-based but shown one-based, so a ColStart of 0 appears as 1.
            MarginSpin.Value = pi.ColStart + 1
            EndPageSpin.Value = pi.RowStart + 1
            CopiesSpin.Value = pi.ColEnd + 1
            StartPageSpin.Value = pi.RowEnd + 1

        Else
            ' When the print type is not a cell range, all four range boxes show 0.
            MarginSpin.Value = CDec(0)
            EndPageSpin.Value = CDec(0)
            CopiesSpin.Value = CDec(0)
            StartPageSpin.Value = CDec(0)
        End If

        'Paper sizes

        Dim printerSettings As New PrinterSettings()

        If pi.PaperSize Is Nothing Then
            ' A missing paper size falls back to Letter, given in hundredths of an inch (8.5 by 11
            ' inches).
            pi.PaperSize = New PaperSize("Letter", 850, 1100)
        End If

        Dim p As PaperSize
        ' Every printer paper name is listed, and the entry whose name matches the stored paper
        ' size is selected.
        For Each p In printerSettings.PaperSizes
            Dim i As Integer = ComboBox1.Items.Add(p.PaperName)
            If pi.PaperSize.PaperName = p.PaperName Then
                ComboBox1.SelectedItem = p.PaperName
            End If
        Next

    End Sub


End Class
End Namespace
