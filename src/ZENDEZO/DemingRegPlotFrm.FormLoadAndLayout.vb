' Prepares the plot form on load, holds its main splitter within a limit while it is open, and
' saves its size and settings on close. On load, _plotInput.SPL.GraphicsInitType picks one of
' three setup paths. Each path sets Plot's sub type, may apply default settings, and calls
' ApplyPlotSubTypeLayout to adjust controls and pick _textC and _textD. _eventsEnabled stays False
' until load ends, so the first load sets the splitter defaults and OnSplitterMoved ignores moves
' made before then. _defaultSplitterDistance is the limit the splitter handler enforces, and
' _savedSplitterDistance is shared with the resize handler.
Option Explicit On

#Region "Imports Statements"

Imports RenlevoControls
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
  Inherits Form

#Region "              DemingRegPlotFrm Class Level Variable Declarations Region"

#Region "              Class Level Variable Declarations"

  'Check boxes

  'Class level arguments

#End Region

#End Region

#Region "              Plot Sub Type Layout Region"

  ''' <summary>
  ''' Called from each load path once the sub type is known. Sub types 32 and 33 get the same
  ''' heading and check box text, hide the same controls and shrink Panel3 to 460 by 110. Every sub
  ''' type then gets a _textC and _textD pair.
  ''' </summary>
  Private Sub ApplyPlotSubTypeLayout()

    If _plotInput.SPL.PlotSubType = 32 Then

      Heading2.LabelText = StringTable.ReadString(156837)
      CheckBox7.Text = StringTable.ReadString(156888)
      CheckBox8.Visible = False
      Button5.Visible = False
      Button6.Visible = False
      CheckBox6.Visible = False
      SpinBox1.Visible = False
      Label3.Visible = False
      Panel3.Size = New Size(460, 110)

    End If

    If _plotInput.SPL.PlotSubType = 33 Then

      Heading2.LabelText = StringTable.ReadString(156837)
      CheckBox7.Text = StringTable.ReadString(156888)
      CheckBox8.Visible = False
      Button5.Visible = False
      Button6.Visible = False
      CheckBox6.Visible = False
      SpinBox1.Visible = False
      Label3.Visible = False
      Panel3.Size = New Size(460, 110)

    End If

    ' Sub types 32 and 33 have no case of their own here, so they take the Case Else pair. Sub
    ' types 2, 27 and 29 share one pair.
    Select Case _plotInput.SPL.PlotSubType

      Case 3

        _textC = StringTable.ReadString(46208)
        _textD = StringTable.ReadString(46311)

      Case 5

        _textC = StringTable.ReadString(46441)
        _textD = StringTable.ReadString(46530)

      Case 2, 27, 29

        _textC = StringTable.ReadString(46208)
        _textD = StringTable.ReadString(46530)

      Case 4

        _textC = StringTable.ReadString(46208)
        _textD = StringTable.ReadString(46657)

      Case 6

        _textC = StringTable.ReadString(46778)
        _textD = StringTable.ReadString(46530)

      Case 12

        _textC = StringTable.ReadString(46948)
        _textD = StringTable.ReadString(46981)

      Case Else

        _textC = StringTable.ReadString(47014)
        _textD = StringTable.ReadString(47146)

    End Select

  End Sub

#End Region

#Region "              Form Load Region"

  Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

    ' Stays 1 for the whole load and is reset to 0 only after every setup step has run.
    _loadingDepth = 1

    _plotInput.SPL.Formtype = _
      CType(LineDrawMode, Enums._FormType)

    Windows.Forms.Cursor.Current = Cursors.WaitCursor

    CheckBox112.Checked = GlobalSettings.ShowLegend
    Dim  IsBatch As Boolean = GlobalSettings.ShowLegend
    ChartHelpers.ApplyPictureDisplayMode(IsBatch, PictureBox1, 0)

    CurveFitting.AddVideoMenuItems(ToolbarPanel, _
                                   OrangeButton, _
                                   MenuItem1)

    Button3.Visible = _
      GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

    ' A zero flag hides the option. Any other value leaves the control as designed.
    If _plotInput.SPL.ShowNoInt = 0 Then
      CheckBoxNC1.Visible = False
    End If

    ' With ShowAlpha at 0, Label3 and SpinBox1 are hidden here whatever ApplyPlotSubTypeLayout
    ' later does.
    If _plotInput.SPL.ShowAlpha = 0 Then
      Label4.Visible = False
      SpinBox3.Visible = False
      SpinBox4.Visible = False
      SpinBox5.Visible = False
      SpinBox2.Visible = False
      Label3.Visible = False
      SpinBox1.Visible = False
    End If

    ' Cases 1 and 2 keep the saved settings string unless it equals the sentinel text. In that
    ' case defaults are applied and written back into InString before it is parsed. Any other init
    ' type always applies defaults and parses no string. In Case 1 the sentinel check runs before
    ' Plot.PlotSubType is assigned, and in Case 2 it runs after.
    Select Case _plotInput.SPL.GraphicsInitType

      Case 1

        ' Incremented just before a unique meta file name is generated for this init type.
        CurveFitting.UniqueNameCounter += 1

        With CheckBox4
          .Visible = GlobalSettings.IsSelectionActive
          .Checked = GlobalSettings.IsPrinting
          .Text = GlobalSettings.LocalizedTextTwo
        End With

        'Saved meta file name

        _plotInput.SPL.MetaFileName = _
          CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))

        If _plotInput.InString = StringTable.ReadString(47331) Then
          Plot.ApplyDefaults( _
            _plotInput.SPL.PlotSubType, _plotInput.SPL.Agreement)
          _plotInput.InString = Plot.ToSettingsString()
        End If

        Plot.PlotSubType = _
          CType(_plotInput.SPL.PlotSubType, Enums._PlotSubType)

        ApplyPlotSubTypeLayout()

        Plot.ParseSettings(_plotInput.InString)

        PlotTypes.FillPlotData(Plot.DataLimits, _plotInput)

        OrangeButton01.Visible = True

        Button32.Text = StringTable.ReadString(44165)

      Case 2

        With CheckBox4
          .Visible = True
          .Checked = False
          .Text = GlobalSettings.LocalizedTextOne
        End With

        'Saved meta file name

        _plotInput.SPL.MetaFileName = _
          CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))

        Plot.PlotSubType = _
          CType(_plotInput.SPL.PlotSubType, Enums._PlotSubType)

        If _plotInput.InString = StringTable.ReadString(47331) Then
          Plot.ApplyDefaults( _
            _plotInput.SPL.PlotSubType, _plotInput.SPL.Agreement)
          _plotInput.InString = Plot.ToSettingsString()
        End If

        ApplyPlotSubTypeLayout()

        Plot.ParseSettings(_plotInput.InString)

        ' Case 2 skips FillPlotData and hides OrangeButton01, which also hides LeftHeadingLine
        ' below.
        OrangeButton01.Visible = False

        Button32.Text = StringTable.ReadString(47361)

      Case Else

        Plot.PlotSubType = _
          CType(_plotInput.SPL.PlotSubType, Enums._PlotSubType)

        Plot.ApplyDefaults( _
          _plotInput.SPL.PlotSubType, _plotInput.SPL.Agreement)

        ApplyPlotSubTypeLayout()

        PlotTypes.FillPlotData(Plot.DataLimits, _plotInput)

        OrangeButton01.Visible = True

        Button32.Text = StringTable.ReadString(44165)

    End Select

    AxisHelper.ApplyAxisLabels(Plot.Axis, _
                          _plotInput.SPL.Labels)

    ' Follows whichever visibility the init-type branch gave OrangeButton01.
    LeftHeadingLine.Visible = _
      OrangeButton01.Visible

    _statusText = StringTable.ReadString(47414)

    LoadCaptions()

    ChangeDisplayProps()

    StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

    ImageFactory.ApplyFormStyle(Me, True)

    InitializeControls()

    Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

    ImageFactory.RestoreFormSize(Me, 957, 790, 618, 790, _
                                 SplitContainer1.SplitterDistance, _
                                 CStr(ImageFactory.ScaleX(404)))

    Select Case _plotInput.SPL.PlotSubType

      Case 32

        Me.Text = StringTable.ReadString(156937)

      Case 33

        Me.Text = StringTable.ReadString(156937)

      Case Else

        Me.Text = StringTable.ReadString(156762)

    End Select

    ' Runs only while _eventsEnabled is still False, that is, on the first load. The main splitter
    ' starts at its limit and may move, and SideSplitter is locked. For example, if ScaleX(605)
    ' returns 605, the main splitter can never be dragged past 605.
    If Not _eventsEnabled Then

      _defaultSplitterDistance = ImageFactory.ScaleX(605)
      _savedSplitterDistance = _defaultSplitterDistance
      MainSplitter.SplitterDistance = _defaultSplitterDistance
      SideSplitter.SplitterDistance = ImageFactory.ScaleX(117)
      MainSplitter.IsSplitterFixed = False
      SideSplitter.IsSplitterFixed = True
      SplitContainer1.IsSplitterFixed = False
      SplitContainer1.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
      SplitContainer1.Panel2MinSize = 0

      ' On scaled displays Shape1 is scaled in place, one pixel lower, and the non-client area is
      ' resized from the combo box height.
      If GlobalSettings.CurrentUserInfo.IsScaled Then
        Shape1.Location = _
          New Point(ImageFactory.ScaleX(Shape1.Left), _
                    ImageFactory.ScaleY(Shape1.Top) + 1)

        Shape1.Size = _
          New Size(ImageFactory.ScaleX(Shape1.Width), _
                   ImageFactory.ScaleY(Shape1.Height))

        ImageFactory.ResizeNC(Me, ComboBoxSlot09.Height + 2)
      End If
    End If

    ' From here on OnSplitterMoved acts on moves, and any later load skips the splitter setup.
    _eventsEnabled = True
    _loadingDepth = 0

    CheckFormCode()

    Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

#End Region

#Region "              Resize Region"

  ''' <summary>
  ''' Reapplies the collapse state from the last saved distance on every resize, then updates
  ''' SplitContainer1's fixed panel.
  ''' </summary>
  Private Sub OnPanelResize(sender As Object, e As EventArgs) Handles Me.Resize

    ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)

    ChartHelpers.UpdateSplitFixedPanel(SplitContainer1)

  End Sub

#End Region

#Region "              Form Closing Region"

  Private Sub OnCloseClick(sender As Object, e As EventArgs) _
    Handles Me.FormClosing

    ' The form is hidden and pending messages are processed before the closing work runs.
    Me.Hide()
    Application.DoEvents()

    ' PlotHeight is held across the close of the graphics items form and restored after it.
    ' Whatever that close does to the value, the registry write below stores the held value.
    Dim HoldSaveVersion = GlobalSettings.PlotHeight


    AppHost.Forms.GraphicsItemsForm.Close()

    GlobalSettings.PlotHeight = HoldSaveVersion

    ImageFactory.SaveFormSize(Me, CStr(SplitContainer1.SplitterDistance))

    ImageFactory.WriteRegSettingKey(ImageFactory.GridArea.Default2, _
                                    StringTable.ReadString(47435), _
                                    StringTable.ReadString(47450), _
                                    CStr(GlobalSettings.PlotHeight), _
                                    True)

    _flagB = True

    ' A _valueU of 1 leads to a cancel request. CancelAsync only requests cancellation, so the
    ' worker may still be running when this handler returns.
    If _valueU = 1 Then

      BackgroundWorker1.CancelAsync()

    End If

    ' The meta file name is trimmed only when IsEmptyName returns nonzero and _valueU is 0.
    If PathHelper.IsEmptyName(_plotInput.SPL.MetaFileName) <> 0 Then

      If _valueU = 0 Then

        PathHelper.TrimNameFromPath(_plotInput.SPL.MetaFileName)

      End If

    End If

  End Sub

#End Region

#Region "              Show Region"

  ''' <summary>
  ''' On show, focus moves to _orangeButtonSpare and the information form is shown for the current
  ''' init type, with this form passed along.
  ''' </summary>
  Private Sub OnHelpClick(sender As Object, e As EventArgs) Handles Me.Shown

    Dim I = _orangeButtonSpare.Focus()

    AppHost.Forms.InformationFrm.ShowInformation( _
      CType(_plotInput.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)

  End Sub

#End Region

#Region "              MainSplitter Region"

  Private Sub OnSplitterMoved(sender As Object, e As SplitterEventArgs) Handles MainSplitter.SplitterMoved

    ' Moves raised during the first load, before events are enabled, leave the saved distance
    ' untouched.
    If Not _eventsEnabled Then
      Exit Sub
    End If

    'Used to stop the person from changing the 
    ' distance between the two panels

    If MainSplitter.SplitterDistance > _
      _defaultSplitterDistance Then

      MainSplitter.SplitterDistance = _
        _defaultSplitterDistance

    End If

    _savedSplitterDistance = MainSplitter.SplitterDistance

    ChartHelpers.SetSplitPanelCollapse( _
      _savedSplitterDistance, MainSplitter)

  End Sub

#End Region

End Class
End Namespace
