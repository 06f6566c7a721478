' A dialog for editing a fill and its transparency, in one of two modes chosen by DefaultsEnabled.
' In the single-item mode it edits FillFormat and pushes each change to a plot form. In the
' change-all mode it records which properties to change and how in FillChangeAll, and previews a
' gray ghost fill instead. The caller sets the Friend fields before the form loads. Load lays out
' and seeds the controls, the handlers update FillFormat or ControlGhostFill and call
' RefreshPreview, and OK or Cancel stores the outcome in FillEnabled and FillChangeAll.
Namespace ZENDEZO
Public NotInheritable Class FillDefaultFrm

    ''' <summary>
    ''' Despite its name, this stays False until the end of the first Load and is True afterwards.
    ''' Handlers that check it ignore the events raised while Load seeds the controls.
    ''' </summary>
    Private Loading As Boolean = False
    ' Used to populate the form with information
    Friend FillFormat As Reporting.LegendStructures.FillFormatStructure
    ''' <summary>
    ''' Holds the original fill that GhostReset copies back into FillFormat.Fill.
    ''' </summary>
    Friend FillGroups As Reporting.LegendStructures.FillGroupsStructure
    Friend Fill As Reporting.LegendStructures.FillStructure
    ''' <summary>
    ''' Ends False after OK and True after Cancel, so code reading it after the form closes can tell
    ''' which button was used.
    ''' </summary>
    Friend FillEnabled As Boolean = True
    ' Used to indicate which type of form we need
    Friend FillCount As Integer
    Friend GroupsEnabled As Boolean
    Friend DefaultsEnabled As Boolean
    Friend FillLabelText As String
    ''' <summary>
    ''' When this equals GlobalSettings.DefaultEndIndex in single-item mode, the fill button is
    ''' hidden and a "no fill options" label is shown.
    ''' </summary>
    Friend SelectedIndex As Integer

    Friend FillChangeAll As Reporting.AxisHelper.FillChangeAllStructure

    Friend ChangeAllEnabled As Boolean

    '-***************************************************************************************************************'
    '               PRIVATE VARIABLES       PRIVATE VARIABLES       PRIVATE VARIABLES       PRIVATE VARIABLES               '
    '-***************************************************************************************************************'
    Private DefTranparencyValue As Integer = 30

    ''' <summary>
    ''' Preview structure for change-all mode; it is rebuilt from a plain base color on each refresh
    ''' or reset.
    ''' </summary>
    Private GhostFillStruc As Reporting.LegendStructures.FillFormatStructure

    ''' <summary>
    ''' The last fill picked through Btn_Fill. It is copied into the ghost preview only when Fill is
    ''' checked and Single Custom is selected.
    ''' </summary>
    Private ControlGhostFill As Reporting.LegendStructures.FillStructure

#Region " Windows Form Designer generated code"

    ''' <summary>
    ''' Scaling runs after InitializeComponent because it works on the controls that call creates.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        '  Fix form for screen resolutions
        Reporting.ImageFactory.ScaleForm(Me, False)

    End Sub

#End Region

#Region " Form Events     Form Events     Form Events     Form Events     Form Events     Form Events     Form Events"

    '-******************************************************************************************************'

    Private Sub FillDefaultFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '  Backcolor
        BackColor = Reporting.GlobalSettings.ColorPalette.FormBackColor

        ' Handlers are attached only before Loading turns True, so a repeated Load does not attach
        ' them a second time and fire each handler twice.
        If Not Loading Then

            AddHandler Btn_Fill.GetWindowReady, AddressOf Btn_Fill_GetWindowReady
            AddHandler Btn_Fill.ButtonClicked, AddressOf Btn_Fill_ButtonClicked
            ' Duplicate click event to "Choose Colors"
            AddHandler Btn_Fill.CustomButtonClicked, AddressOf Btn_Fill_CustomButtonClicked

            ' Events
            AddHandler Btn_OK.Click, New System.EventHandler(AddressOf Return_Value)
            AddHandler Btn_Cancel.Click, New System.EventHandler(AddressOf Return_Value)
            AddHandler Spin_Transparency.ValueChanged, New System.EventHandler(AddressOf OnSpinValueChanged)
            AddHandler Check_Fill.CheckedChanged, New System.EventHandler(AddressOf CheckChanged)
            AddHandler Check_Transparency.CheckedChanged, New System.EventHandler(AddressOf CheckChanged)
            AddHandler Radio_Groups.CheckedChanged, New System.EventHandler(AddressOf RadioChanged)
            AddHandler Radio_SingleCustom.CheckedChanged, New System.EventHandler(AddressOf RadioChanged)
            AddHandler Radio_Defaults.CheckedChanged, New System.EventHandler(AddressOf RadioChanged)

            Reporting.ToolTipHelper.SetFormToolTip(ToolTip1, Me) ' Has to be before the private buttons

        End If

        '  Set up the Form
        Call SetProperControlsActivation()
        ' SetProperControlsActivation must run first: it initializes FillChangeAll when needed,
        ' and SetTransparencyValue then reads FillChangeType to pick the radio button.
        Call SetTransparencyValue()

        '  Set the new
        Reporting.PlotRenderer3.RenderGradientImage(1, Drawing.Color.Blue, 0, NewPicBox, FillFormat.Fill, FillFormat.Transparency)

        '  Need something to show, in case we do not get the chance.
        PicBox_Current.Image = NewPicBox.Image

        ' The form is not loading anymore, and can start using everything.
        Loading = True

        Return
    End Sub

    Private Sub Return_Value(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The form is hidden and pending messages are processed before the result is stored and
        ' the form closes.
        Hide()
        Application.DoEvents()

        ' See which button we have choosen.
        Select Case DirectCast(sender, Button).Name

            Case Btn_OK.Name

                ' In single-item mode the edited fill is committed through MoveFillToFront. In
                ' change-all mode a clone of the whole FillFormat is stored in
                ' FillChangeAll.FillFmt.
                FillEnabled = False

                If Not DefaultsEnabled Then

                    ' Fill Back
                    Reporting.NumberParser2.MoveFillToFront(FillFormat.Fill)

                Else ' Applying Change To All Items!

                    ' Fill Back
                    FillChangeAll.FillFmt = CType(FillFormat.Clone, Reporting.LegendStructures.FillFormatStructure)

                End If

            Case Btn_Cancel.Name

                FillEnabled = True

        End Select

        Call Close()

        Return
    End Sub


    ''' <summary>
    ''' Under ChangeAllEnabled only the solid color is edited; otherwise the full fill is edited.
    ''' Either result is then captured into ControlGhostFill for the change-all preview.
    ''' </summary>
    Private Sub Btn_Fill_CustomButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        If ChangeAllEnabled Then
            Reporting.PlotRenderer3.EditColor(Btn_Fill, FillFormat.Fill.SolidColor, DefTranparencyValue)
        Else
            Reporting.PlotRenderer3.EditFill(Btn_Fill, FillFormat.Fill, DefTranparencyValue)
        End If
        ControlGhostFill = CType(FillFormat.Fill.Clone, Reporting.LegendStructures.FillStructure)
        Call RefreshPreview()

        Return
    End Sub

    Private Sub Btn_Fill_ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myname As String

        ' The picked image is applied only after loading has finished, but the preview is
        ' refreshed in either case.
        If Loading Then
            myname = DirectCast(sender, Button).Name

            If myname = Btn_Fill.Name Then

                If ChangeAllEnabled Then
                    ' The dropdown index is zero-based while the renderer is passed index plus
                    ' one, so picking the first entry (index 0) sends 1.
                    Reporting.PlotRenderer3.RenderColorButton(Btn_Fill.SelectedIndex + 1, Btn_Fill, FillFormat.Fill.SolidColor)
                Else
                    Reporting.PlotRenderer3.UpdateSplitButtonImage(1, Btn_Fill.SelectedIndex + 1, Btn_Fill, FillFormat.Fill)
                End If

                ControlGhostFill = CType(FillFormat.Fill.Clone, Reporting.LegendStructures.FillStructure)

            End If
        End If

        Call RefreshPreview()

        Return
    End Sub

    Private Sub Btn_Fill_GetWindowReady(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Prepares Btn_Fill's dropdown before it opens. It uses a color-only setup when
        ' ChangeAllEnabled and fill images otherwise.
        Select Case DirectCast(sender, Button).Name

            Case Btn_Fill.Name

                If ChangeAllEnabled Then
                    Reporting.PlotRenderer3.ConfigureSplitButton(Btn_Fill)
                Else
                    Reporting.PlotRenderer3.PopulateSplitButtonImages(Btn_Fill)
                End If

        End Select

        Return
    End Sub


    ''' <summary>
    ''' During Load, SetTransparencyValue sets this spin value; the Loading check keeps that from
    ''' being written back or previewed.
    ''' </summary>
    Private Sub OnSpinValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Loading Then
            ' Update the information of the recieved item in the window.
            FillFormat.Transparency = CInt(Spin_Transparency.Value)
            Call RefreshPreview()
        End If

        Return
    End Sub

    Private Sub ResetAllChanges_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ResetChangeAll.Click
        ' The reset is applied first so that SetTransparencyValue then shows the reset
        ' transparency and change type in the spin box and radio buttons.
        Call ApplyChangeAllInfo()
        Call SetTransparencyValue()
        Return
    End Sub

    Private Sub CheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Let's lookup which check box was used so we can evaluate it and decided how to proceed.
        Select Case DirectCast(sender, CheckBox).Name


            ' Pass the info to the CheckBoxes if available.
            Case Check_Fill.Name

                ' Each checkbox shows its own option panel and records in FillChangeAll whether
                ' that property takes part in the change-all.
                Panel_Fill.Visible = Check_Fill.Checked
                FillChangeAll.FillActive = Check_Fill.Checked

            Case Check_Transparency.Name

                Panel_Transparency.Visible = Check_Transparency.Checked
                FillChangeAll.TransparencyActive = Check_Transparency.Checked

        End Select

        ' The shared panel and the reset button stay visible while at least one property is
        ' checked.
        Dim ToShow As Boolean = Check_Fill.Checked Or Check_Transparency.Checked
        Panel_FillTrans.Visible = ToShow
        Btn_ResetChangeAll.Visible = ToShow

        ' While loading, SetProperControlsActivation sets these checkboxes from FillChangeAll, and
        ' the preview is not refreshed yet.
        If Loading Then
            RefreshPreview()
        End If

        Return
    End Sub

    Private Sub RadioChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Both the button being unchecked and the one being checked raise CheckedChanged; only the
        ' newly checked one is handled, so each switch is processed once.
        If DirectCast(sender, RadioButton).Checked Then
            ' Let's lookup which radio button control was used so we can evaluate it and decided how to proceed.
            Select Case DirectCast(sender, RadioButton).Name
                Case Radio_Groups.Name
                    ' The fill button is usable only for Single Custom, the one type that takes a
                    ' user-chosen fill.
                    Btn_Fill.Enabled = False
                    FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
                Case Radio_SingleCustom.Name
                    Btn_Fill.Enabled = True
                    FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
                Case Radio_Defaults.Name
                    Btn_Fill.Enabled = False
                    FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
            End Select

            RefreshPreview()
        End If
        Return
    End Sub

#End Region   'Form Events

#Region " Form Methods     Form Methods     Form Methods     Form Methods     Form Methods     Form Methods     Form Methods"

    Public Sub GhostReset()
        FillFormat.Fill = CType(Fill.Clone, Reporting.LegendStructures.FillStructure)
        RefreshPreview()
        Return
    End Sub


    Friend Sub RefreshPreview() ' Updates the OutputBoxes.

        ' In single-item mode the real FillFormat is drawn and sent to the plot form of type
        ' FillCount.
        If Not DefaultsEnabled Then

            '  New Box
            Reporting.PlotRenderer3.RenderGradientImage(1, Drawing.Color.Blue, 0, NewPicBox, FillFormat.Fill, FillFormat.Transparency)

            Reporting.PlotFormFactory.ApplyFillFormatStructure(Loading, CType(FillCount, Enums._FormType), FillFormat)

        Else

            '  New Box
            GhostFillStruc.SetFillColor(Drawing.Color.DimGray, 0)

            ' Rollover the settings.  in case need to change
            If Check_Fill.Checked Then
                If Radio_SingleCustom.Checked Then
                    GhostFillStruc.Fill = ControlGhostFill
                End If
            End If

            If Check_Transparency.Checked Then
                GhostFillStruc.Transparency = CInt(Spin_Transparency.Value)
            End If

            Reporting.PlotRenderer3.RenderGradientImage(1, Drawing.Color.Blue, 0, NewPicBox, GhostFillStruc.Fill, GhostFillStruc.Transparency)

        End If

        Return
    End Sub

    Private Sub SetProperControlsActivation()


        ' Change-all mode hides the sub-panels at first. Setting the checkboxes below raises
        ' CheckChanged, which shows again only the panels whose properties FillChangeAll marks
        ' active.
        If DefaultsEnabled Then
            Panel_FillChangeAll.Visible = True
            LabelNC5.Visible = False
            PanelBlueBorder3.Visible = False

            Panel_SelectProperties.Visible = True
            Panel_FillTrans.Visible = False
            Panel_Fill.Visible = False
            Panel_Transparency.Visible = False


            Btn_ResetChangeAll.Visible = False


            ' Defaults are seeded once, according to whether groups are allowed; later openings
            ' keep the stored choices.
            If Not FillChangeAll.Initialized Then
                FillChangeAll.ResetDefaults(GroupsEnabled)
            End If

            Check_Fill.Checked = FillChangeAll.FillActive
            Check_Transparency.Checked = FillChangeAll.TransparencyActive

            Panel_FillChangeAll.Top = Label2.Top - 2

            If GroupsEnabled Then
                Radio_Groups.Text = "Groups with Fill for " & FillLabelText
                ' Btn_Fill sits right of the Single Custom radio button with a 5-unit scaled gap
                ' and is shifted up relative to it, so it overlaps the panel and needs
                ' BringToFront.
                Btn_Fill.Location = New Point(Panel_FillChangeAll.Left + Radio_SingleCustom.Right + Reporting.ImageFactory.ScaleValue(5), Panel_FillChangeAll.Top + Radio_SingleCustom.Top - Reporting.ImageFactory.Get(6))
            Else
                ' With the groups option hidden, the radio buttons move up one slot. Defaults
                ' takes Single Custom's old top before Single Custom takes Groups' top, so neither
                ' position is lost.
                Radio_Groups.Visible = False
                Radio_Defaults.Top = Radio_SingleCustom.Top
                Radio_SingleCustom.Top = Radio_Groups.Top
                Btn_Fill.Location = New Point(Panel_FillChangeAll.Left + Radio_SingleCustom.Right + Reporting.ImageFactory.ScaleValue(5), Panel_FillChangeAll.Top + Radio_SingleCustom.Top - Reporting.ImageFactory.Get(6))
            End If

            Btn_Fill.BringToFront()

            Label_NoFillAvailable.Visible = False
        Else
            ' Btn_Fill is hidden at this index, and the label takes its place, 3 scaled units
            ' further left.
            If SelectedIndex = Reporting.GlobalSettings.DefaultEndIndex Then
                Btn_Fill.Visible = False
                Label_NoFillAvailable.Text = "No Fill Options Available for " & FillLabelText & "."
                Label_NoFillAvailable.Left = Btn_Fill.Left - Reporting.ImageFactory.ScaleValue(3)
            Else
                Label_NoFillAvailable.Visible = False
            End If

            Panel_FillChangeAll.Visible = False
            LabelNC5.Visible = True
            PanelBlueBorder3.Visible = True
            Panel_SelectProperties.Visible = False

            Btn_ResetChangeAll.Visible = False
        End If

        Return
    End Sub

    Private Sub SetTransparencyValue()
        ' Draws the button image with index 0 and copies the stored transparency into the spin
        ' box.
        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, Btn_Fill, FillFormat.Fill)
        Spin_Transparency.Value = FillFormat.Transparency
        If DefaultsEnabled Then

            ' Seeds the custom ghost fill from the current fill, so choosing Single Custom before
            ' picking anything previews the existing fill.
            ControlGhostFill = CType(FillFormat.Fill.Clone, Reporting.LegendStructures.FillStructure)

            Select Case FillChangeAll.FillChangeType

                Case Enums._ObjectFillChangeAllType.Groups

                    ' A stored Groups choice cannot be shown when groups are disabled, so it falls
                    ' back to Defaults both on screen and in FillChangeAll.
                    If GroupsEnabled Then
                        Radio_Groups.Checked = True
                    Else
                        Radio_Defaults.Checked = True
                        FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                    End If

                Case Enums._ObjectFillChangeAllType.SingleCustom

                    Radio_SingleCustom.Checked = True

                Case Enums._ObjectFillChangeAllType.Defaults

                    Radio_Defaults.Checked = True

            End Select

        End If

        Return
    End Sub

    Private Sub ApplyChangeAllInfo()

        '  We need a base structure
        GhostFillStruc.SetFillColor(Drawing.Color.Black, 0)

        ' Rollover the settings.  in case need to change
        If Check_Fill.Checked Then
            FillFormat.Fill = CType(GhostFillStruc.Fill.Clone, Reporting.LegendStructures.FillStructure)
        End If

        If Check_Transparency.Checked Then
            FillFormat.Transparency = GhostFillStruc.Transparency
        End If

        ' Saving data
        If GroupsEnabled Then
            ' The change type returns to Groups when groups are allowed, and to Defaults
            ' otherwise.
            FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
        Else
            FillChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
        End If

        Return
    End Sub

#End Region   'Form Methods

End Class

End Namespace
