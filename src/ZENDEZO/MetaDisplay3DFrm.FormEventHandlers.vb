' Runs the 3D chart form's lifecycle and controls. On load it styles and positions the form,
' mirrors the shared tick setting into the check box and chart dock, and picks auto-spin by form
' type. It then restores a stored flag and passes it to SetPanelExpanded, and closing saves
' _hasPendingChanges under the same key. The check box handler does nothing until Initialized is
' set at the end of load.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainButton As ButtonNC

    Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim CheckX As Boolean

        ImageFactory.ApplyFormStyle(Me, False)

        'Set the Form Position and Size
        ImageFactory.SetFormTopLeft(Me, 834, 859, 834, 676, "")

        'If I want to have this form stay on top of the others
        Me.TopMost = True

        ' Setting Checked here fires OnChartResize, which exits early because Initialized is still
        ' False.
        ModeCheckBox.Checked = GlobalSettings.ShowTicks

        CheckX = GlobalSettings.ShowTicks

        ChartHelpers.ApplyChartDock(CheckX, ChartView, False, 0)

        ' Only the surface-plot form type starts spinning automatically.
        Select Case _formType
            Case Enums._FormType.SurfacePlot3DFrm
                _isAutoSpinning = True
            Case Else
                _isAutoSpinning = False
        End Select

        Call InitializeControls()

        ComboBoxTheme.SelectedIndex = 0
        ComboBoxType.SelectedIndex = 0
        ComboBoxSeries.SelectedIndex = 0

        LayoutSplitter.Panel2MinSize = ImageFactory.Get(58)

        ' When nothing is stored yet, the default "True" opens the panel expanded.
        Me.SetPanelExpanded(CBool(ImageFactory.LoadVariable(ImageFactory.GridArea.Stored, Me.Name, StringTable.ReadString(245706), CStr(True), 500)), True)

        Initialized = True

    End Sub

    Private Sub OnFormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
        GlobalSettings.LegendColumns = 0
        ImageFactory.UnSetFormTopLeft(Me)

        ' Uses the same key that OnFormLoad reads, so the next load restores this value.
        ImageFactory.SaveVariable(ImageFactory.GridArea.Stored, Me.Name, StringTable.ReadString(245706), _hasPendingChanges.ToString(), True)

    End Sub

    Private Sub OnCloseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButton.Click
        Me.Close()
    End Sub

    Private Sub OnChartResize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModeCheckBox.CheckedChanged

        If Initialized = False Then Exit Sub

        Dim CheckX As Boolean

        CheckX = ModeCheckBox.Checked

        ChartHelpers.ApplyChartDock(CheckX, ChartView, True, 1)

        ChartView.Size = New System.Drawing.Size(DisplayWidth, DisplayHeight)

    End Sub

    Private Sub OnActionButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButton2.Click

        ' Acts as a toggle: pending changes collapse the panel, otherwise it expands.
        If _hasPendingChanges = True Then
            SetPanelExpanded(False, True)
        Else
            SetPanelExpanded(True, True)
        End If


    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As Windows.Forms.SplitterEventArgs) Handles LayoutSplitter.SplitterMoved


        If _isLocked = True Then
            Exit Sub
        End If

        ' For example, with a height of 600 and Panel2MinSize 58, a distance of 532 or more
        ' collapses the panel. Positions between the two thresholds call SetPanelExpanded(True,
        ' False).
        If LayoutSplitter.SplitterDistance >= LayoutSplitter.Height - LayoutSplitter.Panel2MinSize - 10 Then
            SetPanelExpanded(False, True)
        ElseIf LayoutSplitter.SplitterDistance < LayoutSplitter.Height - ImageFactory.Get(300) Then
            SetPanelExpanded(True, True)
        Else
            SetPanelExpanded(True, False)
        End If

    End Sub

End Class
End Namespace
