' Displays a TX Text Control document in one of three kinds (Output, Gallery or Currents), chosen
' by _currentMode, which decides the form's name, icon, visible buttons and closing behaviour. On
' load the text control is attached to _outputFileHandler, and panel, view, format and page-fit
' state is restored from the FormSettings section keyed by Me.Name. Closing writes that state back
' under the same keys. The section therefore depends on the Name that ApplyKindTitleAndIcon
' assigns for the kind. Resizing and first showing both run ArrangeControls, which hides ribbon
' and tool controls that would overlap.
Imports TXTextControl
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form
#Region "Events"
    Friend WithEvents BtnNew As RenlevoControls.ButtonOrange
    Friend WithEvents BtnOpen As RenlevoControls.ButtonOrange
    Public WithEvents Menu_Analysis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Graphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphicsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportToRMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_140_DataEntrySearch_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataEntrySeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents RecentList As System.Windows.Forms.ContextMenuStrip
    Public WithEvents FavoritesList As System.Windows.Forms.ContextMenuStrip
    Public WithEvents CurrentsList As System.Windows.Forms.ContextMenuStrip






    ''' <summary>
    ''' Undo stays off while the document is set up, so these setup changes cannot be undone, and is
    ''' turned back on only at the end.
    ''' </summary>
    Private Sub OutputFormLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.textControl1.AllowUndo = False
        _outputFileHandler.TextControl = textControl1

        Call Reporting.AutoReportModule.ComputeDivideRatios(ViewMode, WidthDivide, HeightDivide)
        ' The dirty flag is cleared after the handler is attached, so UpdateSaveButtons starts
        ' with the save controls disabled in every kind except Output.
        _outputFileHandler.DocumentDirty = False

        Call UpdateSaveButtons()
        Call ApplyDpiLayout()
        Call WireMenuEvents()

        TimeFlag = False

        ' The title joins two looked-up strings with the current page and the page count; on page
        ' 1 of 3 it reads prefix & "1" & middle & "3".
        Me.TitleLabel.Text = Reporting.StringTable.ReadString(278314) & textControl1.InputPosition.Page & Reporting.StringTable.ReadString(278327) & textControl1.Pages
        LabelThree.Text = Reporting.StringTable.ReadString(50523)
        textControl1.DocumentTargetMarkers = False
        ' The ruler is shown only while the scroll position is set, then hidden, so it always ends
        ' up hidden here.
        Ruler.Visible = True
        textControl1.ScrollLocation = New Drawing.Point(1, 1)
        Ruler.Visible = False

        Call ConfigureMenus()

        ' Each setting falls back to the given default (True, True, True, False, then 1 and 0 for
        ' the view and page-fit values) when none is stored; a stored string that CBool or CInt
        ' cannot convert throws an InvalidCastException.
        SetPanelExpanded(CBool(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278336), CStr(True), 500)))
        SetTreeVisible(CBool(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278351), CStr(True), 500)))
        SetFindPanelVisible(CBool(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278380), CStr(True), 500)))
        SetInfoPanelVisible(CBool(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278413), CStr(False), 500)))
        SetViewMode(CInt(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278438), CStr(1), 500)))
        FormatComboBox.Text = Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278455), Reporting.StringTable.ReadString(266672), 500)
        ' Page fit is stored as an integer and cast back to the _PageFit enumeration.
        SetPageFitState(CType(CInt(Reporting.ImageFactory.ReadSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278472), CStr(0), 500)), _PageFit), True)

        Call Reporting.ToolTipHelper.ApplyToolTips(HelpToolTip, Me)

        textControl1.AllowUndo = True
        _hasPendingChange = True
    End Sub

    Private Sub HandleResize(sender As Object, e As System.EventArgs) Handles Me.Shown
        ArrangeControls(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Sizes are skipped while minimized; buttons anchored top-right are hidden once
    ''' NewButtonOrange's right edge comes within a scaled 10 pixels of them, e.g. Right 400 and
    ''' Left 405 at 100% scaling gives 400 &gt; 395, so the button is hidden.
    ''' </summary>
    Private Sub ArrangeControls(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            For Each Button As Control In MainPanel.Controls
                If Button.Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
                    If NewButtonOrange.Right > Button.Left - Reporting.ImageFactory.ScaleValue(10) Then                 'This is a minor cludge to keep anchored buttons on window form
                        Button.Visible = False
                    Else
                        Button.Visible = True
                    End If
                Else
                    Button.Visible = True
                End If
            Next

            ' These kind-specific hides run after the loop, so they override the visibility the
            ' loop just set.
            If _currentMode = Reporting.ImageFactory.OutputKind.Currents Then
                AutoFitCheckBox.Visible = False
            End If

            If _currentMode = Reporting.ImageFactory.OutputKind.Output Then
                BackButton.Visible = False
                BtnNew.Visible = False
                BtnOpen.Visible = False
            ElseIf _currentMode = Reporting.ImageFactory.OutputKind.Gallery Then
                Button01.Visible = False
            End If

            Call Reporting.ImageFactory.ResizeRibbon(MainPanel)
            MainPanel.Refresh()

            ' Every tool control except TitleLabel is hidden when it would come within a scaled 10
            ' pixels of the title; PanelFour is also hidden in Continuous view.
            For Each ctl As Control In ToolPanel.Controls
                If ctl IsNot TitleLabel Then
                    If TitleLabel.Right > ctl.Left - Reporting.ImageFactory.ScaleValue(10) Then                 'This is a minor cludge to keep anchored buttons on window form
                        ctl.Visible = False
                    Else
                        If ctl Is PanelFour And ViewMode = _PageView.Continuous Then
                            ctl.Visible = False

                        Else
                            ctl.Visible = True
                        End If
                    End If
                End If
            Next
            ToolPanel.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Output and Gallery cancel the close but still fall through, so the window is hidden and its
    ''' settings are written; other kinds ask to save, and Cancel there leaves without writing
    ''' anything.
    ''' </summary>
    Private Sub HandleFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _currentMode = Reporting.ImageFactory.OutputKind.Output Then
            e.Cancel = True
            Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(123600), Reporting.StringTable.ReadString(278487), Reporting.GlobalSettings.IsRecentListChanged.ToString(), True)
        ElseIf _currentMode = Reporting.ImageFactory.OutputKind.Gallery Then
            e.Cancel = True
        ElseIf PromptForSave() = DialogResult.Cancel Then
            e.Cancel = True
            Exit Sub
        End If
        ' Window placement is saved only when _isClosing has been set.
        If _isClosing Then
            Call Reporting.ImageFactory.SaveFormPlacement(Me)
        End If

        Me.Visible = False


        ' These keys are the same ones the load handler reads, so the next load restores the
        ' values written here.
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278336), CStr(_isSelectionActive), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278351), CStr(_isZoomChanging), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278380), CStr(_isPageFitChanging), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278413), CStr(_isScrolling), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278438), CStr(ViewMode), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278472), CStr(PageFit), True)
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.FormSettings, Me.Name, Reporting.StringTable.ReadString(278455), FormatComboBox.Text, True)

    End Sub

    ''' <summary>
    ''' For the Currents kind, the slot in OpenOutputForms indexed by _currentPageNumber is cleared
    ''' so it no longer points at this disposed form.
    ''' </summary>
    Private Sub HandleFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()

        If _currentMode = Reporting.ImageFactory.OutputKind.Currents Then
            Reporting.GlobalSettings.OpenOutputForms(_currentPageNumber) = Nothing
        End If

        Call Reporting.OutlineUpdater.RefreshFrames()
    End Sub

#End Region
    ''' <summary>
    ''' Output leaves both controls untouched; otherwise OpenRecentItem and SaveButton are enabled
    ''' exactly when the document is dirty.
    ''' </summary>
    Private Sub UpdateSaveButtons()
        If _currentMode <> Reporting.ImageFactory.OutputKind.Output Then
            If _outputFileHandler.DocumentDirty = True Then
                OpenRecentItem.Enabled = True
            Else
                OpenRecentItem.Enabled = False
            End If
            SaveButton.Enabled = OpenRecentItem.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Sets Name and Icon for each kind; Currents reuses the Output icon, and any other kind keeps
    ''' its existing Name and Icon. Because Name is also the settings section, this decides where
    ''' the load and closing handlers read and write.
    ''' </summary>
    Private Sub ApplyKindTitleAndIcon()

        With Me
            If _currentMode = Reporting.ImageFactory.OutputKind.Output Then
                .Name = Reporting.StringTable.ReadString(123600)
                .Icon = Reporting.ImageResources.OutputIcon
            ElseIf _currentMode = Reporting.ImageFactory.OutputKind.Gallery Then
                .Name = Reporting.StringTable.ReadString(278520)
                .Icon = Reporting.ImageResources.GalleryIcon
            ElseIf _currentMode = Reporting.ImageFactory.OutputKind.Currents Then
                .Name = Reporting.StringTable.ReadString(278535)
                .Icon = Reporting.ImageResources.OutputIcon
            End If
            Call UpdateWindowTitle()

            Call Reporting.ImageFactory.SetMaximizeBox(Me, False)

            Call Reporting.ImageFactory.InitializeFormSize(Me, 1330, 886, 830, 530, "")


            ' The location is captured only after InitializeFormSize has placed the form.
            _mouseLocation = Location
        End With

    End Sub
End Class
End Namespace
