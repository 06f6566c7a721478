' Handles mouse, keyboard and selection events for the double dendrogram dialog. A row of
' ButtonOrange controls works as a vertical tab strip, with _hiddenTabButton holding the one that
' is selected. Selecting a button, by click or by Up/Down in ProcessCmdKey, enables and raises the
' SecondaryBorder control whose name carries the same number and disables the rest. ActionButton
' handlers restyle the button and collapse or expand panels through ChartHelpers. Eight layout
' preview panels are paired one-to-one with eight radio buttons, so a click on a panel checks its
' radio button, and hover or check changes swap the panel image.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class DblDendroFrm
  Inherits System.Windows.Forms.Form

#Region "All Members And Events"

  ''' <summary>
  ''' Only the left button acts, and choosing the button that is already selected changes nothing.
  ''' Only the selected button stays a tab stop. The number parsed from the button's name picks the
  ''' matching page: for a button that parses to 3, the first SecondaryBorder control that parses to
  ''' 3 is enabled and raised. The second pass then disables every control with a different number.
  ''' </summary>
  Private Sub OnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    If e.Button = Windows.Forms.MouseButtons.Left Then
      Dim B As ButtonOrange = CType(sender, ButtonOrange)
      If B IsNot _hiddenTabButton Then
        _hiddenTabButton.IsSelected = False
        _hiddenTabButton.TabStop = False
        B.TabStop = True
        B.IsSelected = True
        _hiddenTabButton = B  'Do before Focus.
        Dim ButtonSelectedNumber As Integer = SeriesModule.ParseIntegerField(_hiddenTabButton.Name)

        'Top Selected
        For Each C As Control In SecondaryBorder.Controls
          Dim ButtonSelectedNumber2 As Integer = SeriesModule.ParseIntegerField(C.Name)
          If ButtonSelectedNumber = ButtonSelectedNumber2 Then
            C.Enabled = True
            C.BringToFront()
            Exit For
          End If
        Next C

        For Each C As Control In SecondaryBorder.Controls
          Dim ButtonSelectedNumber2 As Integer = SeriesModule.ParseIntegerField(C.Name)
          If ButtonSelectedNumber <> ButtonSelectedNumber2 Then
            C.Enabled = False
          End If
        Next C

      End If
    End If
  End Sub

  ''' <summary>
  ''' Focus goes to the selected tab button first, so Up/Down keys reach ProcessCmdKey as soon as
  ''' the form appears. Then the information form opens for the current graphics init type.
  ''' </summary>
  Private Sub ShowGraphicsInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
    _hiddenTabButton.Focus()

    AppHost.Forms.GetInformationForm().ShowInformation(CType(DendroInput.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)
  End Sub

  ''' <summary>
  ''' Up/Down are taken over only while the selected tab button has focus, and are then consumed
  ''' even when no neighbour is found. Any other key falls through to the base class.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
    Dim Handled As Boolean = False

    If keyData = Keys.Up Or keyData = Keys.Down Then
      If _hiddenTabButton.Focused = True Then


        Select Case keyData
          Case Keys.Up
            ' The neighbour above is the first visible ButtonOrange whose bottom lies within one
            ' HeadingLine13 height above the current top. For a top of 100 and a height of 20, a
            ' bottom from 80 to 100 qualifies. If several buttons qualify, the order of
            ' ContentPanel.Controls decides.
            For Each C As Control In ContentPanel.Controls
              If C IsNot _hiddenTabButton And C.Visible = True Then
                If TypeOf C Is ButtonOrange Then
                  If C.Bottom <= _hiddenTabButton.Top = True And C.Bottom >= _hiddenTabButton.Top - HeadingLine13.Height Then
                    ' A simulated left click reuses the selection logic in OnButtonMouseDown, so
                    ' keyboard and mouse selection stay identical.
                    OnButtonMouseDown(C, New Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    C.Focus()
                    Exit Select
                  End If
                End If
              End If
            Next C
          Case Keys.Down
            ' This mirrors the Up case: the button's top must lie within one HeadingLine13 height
            ' below the current bottom.
            For Each C As Control In ContentPanel.Controls
              If C IsNot _hiddenTabButton And C.Visible = True Then
                If TypeOf C Is ButtonOrange Then
                  If C.Top >= _hiddenTabButton.Bottom = True And C.Top <= _hiddenTabButton.Bottom + HeadingLine13.Height Then
                    OnButtonMouseDown(C, New Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    C.Focus()
                    Exit Select
                  End If
                End If
              End If
            Next C
        End Select
        Handled = True
      End If
    ElseIf keyData = Keys.Tab And GetActionButton().Focused = True Then
      If GlobalSettings.PlotWidth = 0 Then
        SecondaryButton.Focus()
        Handled = True
      End If

    End If

    If Handled = False Then
      Handled = MyBase.ProcessCmdKey(msg, keyData)
    End If
    Return Handled
  End Function

  ''' <summary>
  ''' This runs on MouseEnter, not on click, and applies the active toggle style. The styled button
  ''' is written back into ActionButton.
  ''' </summary>
  Private Sub EnableNcButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton.MouseEnter
    Dim Btn As Button = GetActionButton()
    ChartHelpers.ApplyToggleButtonStyle(True, Btn)
    ActionButton = CType(Btn, ButtonNC)
  End Sub

  ''' <summary>
  ''' This runs on MouseLeave and restores the inactive toggle style.
  ''' </summary>
  Private Sub DisableNcButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton.MouseLeave
    Dim Btn As Button = GetActionButton()
    ChartHelpers.ApplyToggleButtonStyle(False, Btn)
    ActionButton = CType(Btn, ButtonNC)
  End Sub

  ''' <summary>
  ''' On a left press, panels are collapsed when PlotWidth is 0. The locals go to
  ''' TogglePanelCollapse and are then written back, which keeps the fields in step with what the
  ''' helper was given.
  ''' </summary>
  Private Sub RefreshLayout_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ActionButton.MouseDown
    If e.Button = Windows.Forms.MouseButtons.Left Then
      Dim Collapse As Boolean = GlobalSettings.PlotWidth = 0
      Dim Btn As Button = GetActionButton()
      Dim Curved As Panel = CurvedPanel
      Dim Header As Panel = HeaderPanel
      Dim SC As SplitContainer = GetContentSplitter()
      ChartHelpers.TogglePanelCollapse(Collapse, Btn, Curved, Header, SC)
      ContentSplitter = SC
      HeaderPanel = CType(Header, PanelLabelTop)
      CurvedPanel = CType(Curved, PanelCurvedNC)
      ActionButton = CType(Btn, ButtonNC)

    End If
  End Sub

  ''' <summary>
  ''' When PlotHeight is 0, the first press only sets it to 1. Later presses show or restore the
  ''' meta display form and store it back in the factory. In both cases the information panel shows
  ''' the current PlotHeight and background work starts.
  ''' </summary>
  Private Sub OnUpdateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
    If GlobalSettings.PlotHeight = 0 Then
      GlobalSettings.PlotHeight = 1
    Else
      Dim Factory As AppHost.FormFactory = AppHost.Forms
      Dim FRM As Form = Factory.GetMetaDisplayForm()
      ChartHelpers.ShowAndRestoreForm(FRM)
      Factory.SetMetaDisplayForm(CType(FRM, MetaDisplayFrm))
    End If
    ImageFactory.ShowInformationPanel(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
    StartBackgroundWork()

  End Sub

  ''' <summary>
  ''' This is wired without a Handles clause and forwards to ButtonOrange03's click.
  ''' </summary>
  Private Sub TriggerButton_Click(sender As Object, e As EventArgs)
    ButtonOrange03.PerformClick()

  End Sub

  ''' <summary>
  ''' Space or Enter replays a left mouse press, so the keyboard toggles the panels the same way the
  ''' mouse does.
  ''' </summary>
  Private Sub OnKeyDownActivate(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ActionButton.KeyDown
    If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
      RefreshLayout_MouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End If
  End Sub

  ''' <summary>
  ''' Once the form is initialized, the splitter cannot move past _splitterDistance: with a cap of
  ''' 250, a drag to 300 snaps back to 250. The final distance is kept in _legendIndex and passed to
  ''' the collapse helper.
  ''' </summary>
  Private Sub OnSplitterMoved(sender As Object, e As SplitterEventArgs) Handles MainSplitter.SplitterMoved
    If _isInitialized Then
      If MainSplitter.SplitterDistance > _splitterDistance Then
        MainSplitter.SplitterDistance = _splitterDistance
      End If
      _legendIndex = MainSplitter.SplitterDistance
      ChartHelpers.SetSplitPanelCollapse(_legendIndex, MainSplitter)

    End If
  End Sub

  ''' <summary>
  ''' This fills its ByRef outputs from the cluster fill rows of _dendroStructure and always reports
  ''' IsSet as True. TopBottom is not read.
  ''' </summary>
  Private Sub SetFillGroupArgs(ByRef Title As String, ByRef FillGroups As LegendStructures.FillGroupsStructure, ByRef IsSet As Boolean, ByVal TopBottom As Enums._TopBottom)
    Title = StringTable.ReadString(156049)
    FillGroups = _dendroStructure.Parms.ClusterFillRows
    IsSet = True
  End Sub

#Region "SpreadSheet"

  Private Sub OnRunClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNc14.Click
    ResourceParser.LoadTextEntries()
  End Sub

#End Region

  ''' <summary>
  ''' Init types 0 and 1 store the checkbox in IsPrinting, and type 2 stores it in IsSaved. Any
  ''' other type leaves both settings unchanged.
  ''' </summary>
  Private Sub SaveCheckboxState(sender As Object, e As EventArgs) Handles CheckBoxNc16.CheckedChanged
    Select Case DendroInput.SPL.GraphicsInitType
      Case 0, 1
        GlobalSettings.IsPrinting = CheckBoxNc16.Checked
      Case 2
        GlobalSettings.IsSaved = CheckBoxNc16.Checked
    End Select


  End Sub

  ''' <summary>
  ''' A click on a layout panel checks its paired radio button, matched by control name. It does
  ''' nothing until the form is initialized, so setup events cannot change the selection.
  ''' </summary>
  Private Sub SelectRadioForPanel(ByVal sender As Object, ByVal e As EventArgs)
    If _isInitialized Then
      Dim Name As String = CType(sender, Panel).Name
      If Name = GetPanel07().Name Then
        GetRadioButton05().PerformClick()
      ElseIf Name = GetPanel06().Name Then
        GetRadioButton07().PerformClick()
      ElseIf Name = GetPanel03().Name Then
        GetRadioButton02().PerformClick()
      ElseIf Name = GetPanel02().Name Then
        GetRadioButton03().PerformClick()
      ElseIf Name = GetPanel082().Name Then
        GetRadioButton06().PerformClick()
      ElseIf Name = GetPanel042().Name Then
        GetRadioButton04().PerformClick()
      ElseIf Name = GetPanel052().Name Then
        GetRadioButtonNC1().PerformClick()
      ElseIf Name = GetPanel012().Name Then
        GetRadioButtonNC2().PerformClick()
      End If

    End If
  End Sub

  ''' <summary>
  ''' This sets the full-strength image on whichever of the eight panels the sender names. It is
  ''' also called from OnRadioCheckedChanged with the panel as sender. The hover styling applies
  ''' only after initialization.
  ''' </summary>
  Private Sub SetPanelBackground(sender As Object, e As EventArgs)


    Dim Name As String = CType(sender, Panel).Name
    If Name = GetPanel07().Name Then
      GetPanel07().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsLeft_RowsTop, 1.0, True)
    ElseIf Name = GetPanel06().Name Then
      GetPanel06().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsLeft_RowsBottom, 1.0, True)
    ElseIf Name = GetPanel03().Name Then
      GetPanel03().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsRight_RowsTop, 1.0, True)
    ElseIf Name = GetPanel02().Name Then
      GetPanel02().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsRight_RowsBottom, 1.0, True)
    ElseIf Name = GetPanel082().Name Then
      GetPanel082().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsTop_RowsLeft, 1.0, True)
    ElseIf Name = GetPanel042().Name Then
      GetPanel042().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsTop_RowsRight, 1.0, True)
    ElseIf Name = GetPanel052().Name Then
      GetPanel052().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsBottom_RowsLeft, 1.0, True)
    ElseIf Name = GetPanel012().Name Then
      GetPanel012().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsBottom_RowsRight, 1.0, True)
    End If

    If _isInitialized Then
      StyleMapper.OnPrimaryHoverEnter(sender, e)

    End If



  End Sub

  ''' <summary>
  ''' The light image replaces the full one only when the panel's radio button is unchecked, so the
  ''' chosen layout keeps its full image after the pointer leaves.
  ''' </summary>
  Private Sub SetPanelLightBackground(sender As Object, e As EventArgs)


    Dim Name As String = CType(sender, Panel).Name
    If Name = GetPanel07().Name Then
      If Not GetRadioButton05().Checked Then
        GetPanel07().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsLeft_RowsTop_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel06().Name Then
      If Not GetRadioButton07().Checked Then
        GetPanel06().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsLeft_RowsBottom_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel03().Name Then
      If Not GetRadioButton02().Checked Then
        GetPanel03().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsRight_RowsTop_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel02().Name Then
      If Not GetRadioButton03().Checked Then
        GetPanel02().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsRight_RowsBottom_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel082().Name Then
      If Not GetRadioButton06().Checked Then
        GetPanel082().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsTop_RowsLeft_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel042().Name Then
      If Not GetRadioButton04().Checked Then
        GetPanel042().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsTop_RowsRight_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel052().Name Then
      If Not GetRadioButtonNC1().Checked Then
        GetPanel052().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsBottom_RowsLeft_Light, 1.0, True)
      End If
    ElseIf Name = GetPanel012().Name Then
      If Not GetRadioButtonNC2().Checked Then
        GetPanel012().BackgroundImage = ImageFactory.ScaleImage(ImageResources.DoubleDendrogram_VarsBottom_RowsRight_Light, 1.0, True)
      End If
    End If

  End Sub

  ''' <summary>
  ''' This maps each radio button to its panel using the same pairs as SelectRadioForPanel and gives
  ''' that panel the full image.
  ''' </summary>
  Private Sub OnRadioCheckedChanged(sender As Object, e As EventArgs)
    Dim Name As String = CType(sender, RadioButton).Name
    If Name = GetRadioButton05().Name Then
      SetPanelBackground(GetPanel07(), e)
    ElseIf Name = GetRadioButton07().Name Then
      SetPanelBackground(GetPanel06(), e)
    ElseIf Name = GetRadioButton02().Name Then
      SetPanelBackground(GetPanel03(), e)
    ElseIf Name = GetRadioButton03().Name Then
      SetPanelBackground(GetPanel02(), e)
    ElseIf Name = GetRadioButton06().Name Then
      SetPanelBackground(GetPanel082(), e)
    ElseIf Name = GetRadioButton04().Name Then
      SetPanelBackground(GetPanel042(), e)
    ElseIf Name = GetRadioButtonNC1().Name Then
      SetPanelBackground(GetPanel052(), e)
    ElseIf Name = GetRadioButtonNC2().Name Then
      SetPanelBackground(GetPanel012(), e)
    End If

  End Sub

#End Region

End Class
End Namespace
