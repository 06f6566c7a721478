' Prepares the fill-format form on each load by hiding all three option panels, then showing the
' one that matches the current format source and checking its radio button. An unsaved source
' cannot use the group option, so it falls back to the single option and that radio is hidden.
' Read-only and bulk modes hide editing controls. Handler wiring and splitter setup run only on
' the first load, and each group's fill button and transparency spin box are then filled from the
' group data.
Imports RenlevoControls
Imports ZENDEZO.Enums
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class FillFormatFrm
        Inherits Form

        Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip

        Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Me.BackColor = GlobalSettings.ColorPalette.FormBackColor

            Me.Text = _sourcePath
            Panel_SingleStyleWGroupFills.Visible = False
            PanelToolbar.Visible = False
            PanelContent.Visible = False

            ' This must run before the Select Case below, so an unsaved form never shows the group
            ' panel.
            If _isSaved = False Then

                If FillGroups.FormatSource = _ObjectFormatSource.Group Then
                    FillGroups.FormatSource = _ObjectFormatSource.SingleBase
                End If

                Radio_SingleStyleWGroupFills.Visible = False
                ' The order matters: MultipleFills must copy SingleFill's old Top before
                ' SingleFill moves up into the hidden radio's slot.
                Radio_MultipleFills.Top = Radio_SingleFill.Top
                Radio_SingleFill.Top = Radio_SingleStyleWGroupFills.Top
            End If

            Select Case FillGroups.FormatSource
                Case _ObjectFormatSource.Group
                    Panel_SingleStyleWGroupFills.Visible = True
                    Radio_SingleStyleWGroupFills.Checked = True
                Case _ObjectFormatSource.SingleBase
                    PanelToolbar.Visible = True
                    Radio_SingleFill.Checked = True
                Case _ObjectFormatSource.Multiple
                    PanelContent.Visible = True
                    Radio_MultipleFills.Checked = True
            End Select

            Radio_SingleStyleWGroupFills.Text = StringTable.ReadString(179495) & _outputPath

            UpdateTimer.Interval = 10
            UpdateTimer.Enabled = True

            If _isReadOnly = True Then
                Btn_CopyToDefaults.Visible = False
                Menu_File.Visible = False
                Panel1.Visible = False

                HeadingLine.LabelText = StringTable.ReadString(170832)
                Me.MainSplitter.SplitterDistance = ImageFactory.ScaleNumber(350)
                Me.Width = ImageFactory.ScaleNumber(550)
            End If

            ' AddHandler runs only on the first load, because repeating it would make each click
            ' call a handler more than once.
            If _isInitialized = False Then
                AddHandler Menu_ResetDefault.Click, AddressOf HandleFormatMenuClick
                AddHandler Menu_LoadFillsFile.Click, AddressOf HandleFormatMenuClick
                AddHandler Menu_LoadFactory.Click, AddressOf HandleFormatMenuClick
                AddHandler Menu_SaveAsFile.Click, AddressOf HandleFormatMenuClick
                ' On the first load these handlers are attached after the Select Case has already
                ' set Checked, so the initial selection does not fire OnFormatSourceChecked.
                AddHandler Radio_SingleFill.CheckedChanged, AddressOf OnFormatSourceChecked
                AddHandler Radio_MultipleFills.CheckedChanged, AddressOf OnFormatSourceChecked
                AddHandler Radio_SingleStyleWGroupFills.CheckedChanged, AddressOf OnFormatSourceChecked

                StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

                _selectedPageIndex = ImageFactory.ScaleNumber(MainSplitter.SplitterDistance)
                _selectedStyleIndex = _selectedPageIndex
                MainSplitter.SplitterDistance = _selectedPageIndex
                MainSplitter.IsSplitterFixed = False
            End If

            CreateSplitButtons()
            InitializeSpinBoxes()

            ' The bounds are inclusive. Only groups up to DefaultStartIndex get a button image,
            ' and every group gets its transparency. GroupIndex is left at DefaultEndIndex after
            ' the loop.
            For G = 0 To GlobalSettings.DefaultEndIndex
                FillGroups.GroupIndex = G
                If G <= GlobalSettings.DefaultStartIndex Then
                    ' Bulk mode draws only the fill's solid color, while other modes draw the full
                    ' fill.
                    If IsBulkMode = True Then
                        PlotRenderer3.RenderColorButton(0, _fillButtons(G), FillGroups.Group(G).Fill.SolidColor)
                    Else
                        PlotRenderer3.UpdateSplitButtonImage(1, 0, _fillButtons(G), FillGroups.Group(G).Fill)
                    End If
                End If
                _spinBoxes(G).Value = FillGroups.Group(G).Transparency
            Next
            If IsBulkMode = True Then
                Btn_CopyToDefaults.Visible = False
                Menu_LoadFactory.Visible = False
                Menu_ResetDefault.Text = StringTable.ReadString(179580)
            End If

            ' This marks the one-time setup as done, so later loads skip the block above.
            _isInitialized = True
        End Sub
    End Class
End Namespace
