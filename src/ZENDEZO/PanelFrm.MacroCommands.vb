' Drives the guided tour from the panel form's buttons and menu items, and saves, loads, resets
' and updates the macro panel. RunGuideCommand sets the tour controls for the chosen command,
' parses the tour procedure when needed, runs it through GuideNavigator with a mode number, then
' shows a finished or running state read from the shared _guideState. The macro routines share
' tfilename, NumFields, ProcIdNum and PanelObjects with PanelLoader, and each change to
' PanelObjects is followed by PopulatePanel to refresh the form.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
  Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' The command is matched case-insensitively through UCase; an unmatched command leaves guideMode
  ''' at 0 and highlightColor at its default, and still reaches the parse and run steps below.
  ''' </summary>
  Private Sub RunGuideCommand(ByVal command As String)

    Dim highlightColor As Drawing.Color
    Dim guideMode As Integer
    Select Case UCase(command)
      Case "SELECT TOPIC"
        ' The button caption holds the tour state: "End Tour" means a tour is running, so this
        ' branch ends it.
        If (GetOrangeButton1().Text = "End Tour") Then
          guideMode = 0
          _guideState.IsFinished = 0

          ' SetControlHighlight is given the current step's object and the saved colors before
          ' CurrentStep is reset to 0, because Steps is indexed by CurrentStep.
          If (_guideState.HighlightActive = 1) Then
            GuideNavigator.SetControlHighlight(_guideState.Steps(_guideState.CurrentStep).ObjectIndex, _guideState.PreviousBackColor, highlightColor, _guideState.SavedLabelColor, highlightColor, PanelObjects, Me)
          End If

          _guideState.StepNumber = 0
          _guideState.PreviousBackColor = Nothing
          _guideState.CurrentStep = 0

          OrangeButton4.Visible = True
          Panel4.Visible = False
          GetOrangeButton1().Text = "Start Tour"
          GetOrangeButton1().Image = ImageFactory.GetScaledImage(ImageResources.GuideMe_Small, 1.0, True)

          GetGreenButton().BackColor = Drawing.Color.Transparent
          GetGreenButton().ForeColor = Drawing.Color.White
          GetHelpMenuItem().BackColor = Nothing
          GetToolsMenuItem().BackColor = Nothing
          GetOrangeButton2().Enabled = False
          GetOrangeButton3().Enabled = False
          Me.Menu_Help_GuideMe_Start.Text = "Start The Guided Tour"
          Me.Menu_Help_GuideMe_Start.Image = ImageFactory.GetScaledImage(ImageResources.GuideMe_Small, 1.0, True)
          Me.Menu_Help_GuideMe_Forward.Enabled = False
          Me.Menu_Help_GuideMe_Backward.Enabled = False
          ' Leaving here skips parsing and running, so ending a tour never runs a step.
          Exit Sub

        Else
          ' Starting and Back both pass mode 1 to RunProcedure, while Forward passes 2.
          guideMode = 1
          Panel4.Visible = True
          OrangeButton4.Visible = False
          GetOrangeButton2().Enabled = True
          GetOrangeButton1().Text = "End Tour"
          GetOrangeButton1().Image = ImageFactory.GetScaledImage(ImageResources.GuideMe_Stop_Small, 1.0, True)
          Me.Menu_Help_GuideMe_Forward.Enabled = True
          Me.Menu_Help_GuideMe_Start.Text = "End The Guided Tour"
          Me.Menu_Help_GuideMe_Start.Image = ImageFactory.GetScaledImage(ImageResources.GuideMe_Stop_Small, 1.0, True)

        End If
      Case "BACK"
        ' Back is enabled from StepNumber as it stands before the step runs. Back needs StepNumber
        ' above 0, but Forward needs above 2, so Forward at StepNumber 2 leaves Back disabled.
        If (_guideState.StepNumber > 0) Then
          GetOrangeButton3().Enabled = True
          Me.Menu_Help_GuideMe_Backward.Enabled = True
        Else
          GetOrangeButton3().Enabled = False
          Me.Menu_Help_GuideMe_Backward.Enabled = False
        End If
        guideMode = 1
      Case "FORWARD"
        If (_guideState.StepNumber > 2) Then
          GetOrangeButton3().Enabled = True
          Me.Menu_Help_GuideMe_Backward.Enabled = True
        Else
          GetOrangeButton3().Enabled = False
          Me.Menu_Help_GuideMe_Backward.Enabled = False
        End If
        guideMode = 2
    End Select

    ' The procedure is parsed only while IsValid is 0. When it has no statements, the method stops
    ' here with the controls as set above.
    If (_guideState.IsValid = 0) Then
      GuideNavigator.ParseProcedure(Me, _guideState)
    End If


    If (_guideState.StatementCount = 0) Then
      Exit Sub
    End If

    GuideNavigator.RunProcedure(guideMode, _guideState, PanelObjects, Me)


    ' IsFinished 1 disables Forward, gives the help and tools menus FinishedColor and moves focus
    ' to the green button. Any other value restores the running colors.
    If (_guideState.IsFinished = 1) Then
      GetOrangeButton2().Enabled = False
      GetGreenButton().ForeColor = Drawing.Color.Yellow
      GetHelpMenuItem().BackColor = _guideState.FinishedColor
      GetToolsMenuItem().BackColor = _guideState.FinishedColor
      Me.Menu_Help_GuideMe_Forward.Enabled = False

      GetGreenButton().Focus()

      If (_guideState.HighlightActive = 1) Then
        GuideNavigator.SetControlHighlight(_guideState.Steps(_guideState.CurrentStep).ObjectIndex, _guideState.PreviousBackColor, highlightColor, _guideState.SavedLabelColor, highlightColor, PanelObjects, Me)
      End If

    Else
      GetGreenButton().ForeColor = Drawing.Color.White
      GetHelpMenuItem().BackColor = Nothing
      GetToolsMenuItem().BackColor = Nothing
      GetOrangeButton2().Enabled = True
      Me.Menu_Help_GuideMe_Forward.Enabled = True

    End If

  End Sub


  ''' <summary>
  ''' Returns True whenever the folder exists, whatever GoodOpen SavePanel reports; only a missing
  ''' folder gives False.
  ''' </summary>
  Public Function MacroSaveSettingsFile() As Boolean
    Dim GoodOpen As Integer
    Dim mfileFormat As Integer
    GlobalSettings.UpdateVersionBuild = 1

    ' The path is built from PlotFormDir and the trimmed Macro_Name, then split by GetFolder so
    ' the folder can be checked before saving.
    tfilename = Path.Combine(GlobalSettings.CurrentSheetSettings.PlotFormDir, Trim(GlobalSettings.CurrentSheetSettings.Macro_Name))

    Dim folderName As String
    Dim fileTitle As String = ""
    PathHelper.GetFolder(tfilename, folderName, fileTitle)

    If (PathHelper.FolderExists(folderName)) Then
      mfileFormat = 2
      PanelLoader.SavePanel(GoodOpen, mfileFormat, tfilename, NumFields, PanelObjects, ProcIdNum)
      If (GoodOpen = 1) Then
        StyleMapper.AppendLine(RichTextBox_Notes, "Macro Editing Error")
      Else
        StyleMapper.AppendLine(RichTextBox_Notes, "Macro Loaded Successfully")
      End If
      MacroSaveSettingsFile = True
      Exit Function
    End If
    StyleMapper.AppendLine(RichTextBox_Notes, "Macro Save Folder Not Found")
    MacroSaveSettingsFile = False
    Exit Function

  End Function


  Public Sub LoadMacro()

    ' Does nothing while UpdateVersionMajor is nonzero; the same guard is in PanelResetStuff.
    If (GlobalSettings.UpdateVersionMajor <> 0) Then
      Exit Sub
    End If


    ' Clears the flag that MacroSaveSettingsFile sets to 1.
    GlobalSettings.UpdateVersionBuild = 0
    tfilename = GlobalSettings.CurrentSheetSettings.MacroPath
    PanelLoader.LoadPanel(tfilename, NumFields, ProcIdNum, PanelObjects)
    PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
    StyleMapper.AppendLine(RichTextBox_Notes, "Macro <" & tfilename & "> Loaded Successfully")
    ' Restores the default cursor once loading and populating are done.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
  End Sub
  Public Sub PanelResetStuff()
    If (GlobalSettings.UpdateVersionMajor <> 0) Then
      Exit Sub
    End If
    ' PanelLoader.CopyPanelValues updates PanelObjects, and PopulatePanel then redraws the form
    ' from it.
    PanelLoader.CopyPanelValues(PanelObjects, NumFields)
    PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub
  Public Sub MacroOptionUpdate()
    Dim ncount As Integer
    Dim n As Integer

    ncount = GlobalSettings.CurrentSheetSettings.CurrentPanelObjectNum
    ' Indexes outside 1 to NumFields are ignored. Values is 1-based but V is 0-based, so with
    ' ProcedureNum 3, Values(1..3) go to V(0..2).
    If ((ncount >= 1) And (ncount <= NumFields)) Then
      For n = 1 To GlobalSettings.CurrentSheetSettings.ProcedureNum
        PanelObjects(ncount).V(n - 1) = GlobalSettings.CurrentSheetSettings.Values(n)
      Next n
      PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
    End If

  End Sub

End Class
End Namespace
