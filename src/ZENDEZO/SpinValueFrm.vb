' Shows a small settings window whose layout and controls depend on a mode chosen at construction.
' In mode 0 it takes its title from _sourceValue and shows one transparency spin box. Every spin
' or drop-down change stores its value in a field and calls
' Reporting.PlotFormFactory.CreatePlotForm with the whole current state. FirstTime becomes True at
' the end of the first Load, so the handlers attached and the splitter width measured during that
' Load are set up only once. Later splitter moves are clamped to that width. Callers read
' _isOkClosed after closing to tell the two buttons apart.
Imports RenlevoControls
Namespace ZENDEZO
Public NotInheritable Class SpinValueFrm

    Sub New(ByVal ISource As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _mode = ISource
        ' Sizing runs before the centring call, so the centring works with the mode's final
        ' dimensions.
        SetDimensions()
        Call Reporting.ImageFactory.DisplayCenter(Me, False)
    End Sub

    Friend _sourceValue As Object
    ''' <summary>
    ''' Stays True unless Button2 closes the form. Button1 and closing the window directly both
    ''' leave it True.
    ''' </summary>
    Friend _isOkClosed As Boolean = True

    ''' <summary>
    ''' _selectedIndex is shared: the transparency spin and three of the drop-downs all write their
    ''' value into it.
    ''' </summary>
    Friend _selectedIndex, _loessPolyIndex, _splineIndex, _regIndex As Integer
    Friend _sourceDouble As Double
    Friend _mode As Integer
    Friend _formType As Integer
    Dim DefaultSplitDist As Integer = 34
    Dim CurrentSplitDist As Integer
    Dim SplitContainerWidth As Integer
    Dim FirstTime As Boolean = False

    Private Sub SpinValueFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Reporting.GlobalSettings.ColorPalette.BackColor_LightSteelBlue
        ' FirstTime is False only during the first Load, so hover handlers are attached once even
        ' if Load runs again.
        If FirstTime = False Then
            Call Reporting.StyleMapper.AttachHoverHandlers(Me, Reporting.StyleMapper.ControlPosition.Primary)
        End If
        Call SetControlParameters()
        If FirstTime = False Then
            ' The designer splitter distance is passed through DisplayWidth once and kept as
            ' SplitContainerWidth, the upper limit that SplitterMoved enforces.
            SplitContainerWidth = Reporting.ImageFactory.DisplayWidth(SplitContainer1.SplitterDistance)
            CurrentSplitDist = SplitContainerWidth
            SplitContainer1.SplitterDistance = SplitContainerWidth
            SplitContainer1.IsSplitterFixed = False
        End If
        FirstTime = True
    End Sub

    Private Sub ChangePlotSpinLoseFoc()
        ' Sends FirstTime, every stored index and the double on each change, whichever control
        ' caused it.
        Call Reporting.PlotFormFactory.CreatePlotForm(FirstTime, _formType, _selectedIndex, _loessPolyIndex, _splineIndex, _regIndex, _sourceDouble)
    End Sub

    Private Sub SetControlParameters()
        Select Case _mode
            Case 0
                Me.Text = _sourceValue
                Me.TransparencyPanel.Visible = True
                ' Reapplies the stored index to the spin box. On the first Load this also attaches
                ' its change handler.
                SetSpinValueNoFire(Spin_Transparency, _selectedIndex)
        End Select
    End Sub

    Private Sub SetDimensions()
        'Set the Initial Height of this Form
        Me.Height = 650
        Me.Width = 620
        'Set the Splitter Distance and Form Width
        Dim SplitDist As Integer
        Dim PWidth As Integer = SplitContainer1.Panel1.Width
        ' Mode 0 example: the width becomes 620 minus 180, so 440, and the height 310. If Panel1
        ' starts 400 wide, the splitter lands at 220. PanelNC2 narrows by the same 180 and takes
        ' the transparency panel's height.
        Select Case _mode
            Case 0
                Me.Height = 310
                SplitDist = 180
                SplitContainer1.SplitterDistance = PWidth - SplitDist
                Me.Width = Me.Width - SplitDist
                PanelNC2.Height = TransparencyPanel.Height
                PanelNC2.Width = PanelNC2.Width - SplitDist
        End Select
    End Sub

    Private Sub NumberSpin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim thespin As SpinBoxNC = sender
        Dim Name As String = thespin.Name
        ' Only Spin_Transparency updates a field. Any other spin wired here still triggers a plot
        ' refresh with unchanged state.
        If Name = Spin_Transparency.Name Then
            _selectedIndex = Spin_Transparency.Value
        End If
        Call ChangePlotSpinLoseFoc()

    End Sub

    Private Sub SetSpinValueNoFire(ByRef Spin As SpinBoxNC, ByVal Value As Integer)
        If FirstTime = False Then
            ' Attached only before the first Load finishes, so a repeated Load does not stack
            ' duplicate handlers.
            AddHandler Spin.ValueChanged, AddressOf NumberSpin_ValueChanged
        End If
        Try
            Spin.Value = Value
        Catch
            Spin.Value = Spin.Minimum
        End Try
    End Sub

    Private Sub SetSpinValueNoFire(ByRef Spin As SpinBoxNC, ByVal Value As Double)
        If FirstTime = False Then
            AddHandler Spin.ValueChanged, AddressOf NumberSpin_ValueChanged
        End If
        Try
            Spin.Value = Value
        Catch
            Spin.Value = Spin.Minimum
        End Try
    End Sub

    Private Sub SplineTypeComboSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplineTypeDDL.SelectedIndexChanged
        _selectedIndex = Me.SplineTypeDDL.SelectedIndex
        Call ChangePlotSpinLoseFoc()
    End Sub

    Private Sub RegLineComboSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegLineEstDDL.SelectedIndexChanged
        _selectedIndex = Me.RegLineEstDDL.SelectedIndex
        Call ChangePlotSpinLoseFoc()
    End Sub

    Private Sub PolyOrderComboSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LOESSPolyOrderDDL.SelectedIndexChanged
        _loessPolyIndex = Me.LOESSPolyOrderDDL.SelectedIndex
        Call ChangePlotSpinLoseFoc()
    End Sub

    Private Sub CIIndComboSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNC2.SelectedIndexChanged
        _selectedIndex = Me.ComboBoxNC2.SelectedIndex
        Call ChangePlotSpinLoseFoc()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        _isOkClosed = False
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SpinValueFrm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim Spaces As Integer = CurrentSplitDist
        ' Reapplies the collapse rule using the last recorded splitter distance. Before the first
        ' Load this distance is still zero.
        Call Reporting.ChartHelpers.SetSplitPanelCollapse(Spaces, SplitContainer1)
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If FirstTime Then
            ' Ignored until the first Load finishes. After that, the splitter can't stay past the
            ' width measured at that Load: a drag to 300 with a limit of 250 snaps back to 250.
            If SplitContainer1.SplitterDistance > SplitContainerWidth Then
                SplitContainer1.SplitterDistance = SplitContainerWidth
            End If
            CurrentSplitDist = SplitContainer1.SplitterDistance
            Dim T As Integer = CurrentSplitDist
            Call Reporting.ChartHelpers.SetSplitPanelCollapse(T, SplitContainer1)
        End If
    End Sub

End Class
End Namespace
