' Sets up and tears down the report output windows and their Text Control page layout. Opening a
' frame creates an OutputFrm, starts it and then hands it to ApplyPageLayout. ApplyPageLayout
' calls ConfigurePage for paper size, orientation and margins. When the form is the main output,
' it also writes row and spacing values into the shared sheet format, and it fills the form's
' divide ratios through ComputeDivideRatios. ResetDocumentState and RestoreOutputView bracket a
' report run: the first disables both output forms, hides their navigation, suspends layout and
' may clear old content, and the second undoes those steps. All state is shared through
' GlobalSettings, so the template and orientation must be set before any layout call.
#Region "Imports"

Imports TXTextControl

Imports ZENDEZO

#End Region

Namespace Reporting
Partial Module AutoReportModule

#Region "Global Constants"

    Friend Const TitleLineCount As Int32 = 3

    Friend Const TitleWidth As Int32 = 375

#End Region

#Region "Global Variables"

    Private _pageLines As String()

#End Region

#Region "Global Procedures"

    ''' <summary>
    ''' Opens the main output before the primary one. Each open assigns its GlobalSettings slot
    ''' before ApplyPageLayout runs, which matters because ApplyPageLayout sets the shared sheet
    ''' defaults only for the form held in LastOutputForm.
    ''' </summary>
    Public Sub InitializeOutputFrames()

        OpenMainOutput()

        OpenPrimaryOutput()

    End Sub

    Public Sub OpenPrimaryOutput()

        GlobalSettings.ActiveOutputForm = New OutputFrm(ImageFactory.OutputKind.opGenerateOutput, 0)

        GlobalSettings.ActiveOutputForm.StartOutputFrm()

        ApplyPageLayout(GlobalSettings.ActiveOutputForm)

    End Sub

    Public Sub OpenMainOutput()

        GlobalSettings.LastOutputForm = New OutputFrm(ImageFactory.OutputKind.opStandardPrint, 0)

        GlobalSettings.LastOutputForm.StartOutputFrm()

        ApplyPageLayout(GlobalSettings.LastOutputForm)

    End Sub

    '   This is always a non saved file sub. 
    Public Function OpenOutputFrame(BShowData As Boolean) As Int32

        ' Finds the first empty slot in OpenOutputForms from 1 up to RecentFileIndex, builds a
        ' non-saved output frame there and returns its slot number. It returns 0 when no slot is
        ' free or when the requested file open fails, so callers can treat 0 as no frame.
        Dim Success As Boolean = False

        ' Ok stays True only if the loop finds no empty slot; then the warning is shown and Index
        ' keeps its default of 0.
        Dim Ok As Boolean = True

        Dim FirstIndex As Int32 = 1

        Dim Index As Int32

        '   This part depends on the type of output project that
        '   you have. 
        For Counter As Int32 = FirstIndex To GlobalSettings.RecentFileIndex

            If GlobalSettings.OpenOutputForms(Counter) Is Nothing Then

                Index = Counter

                Ok = False

                Exit For

            End If

        Next

        If Ok Then

            '   Failure
            MsgBox(StringTable.ReadString(529095), MsgBoxStyle.Exclamation, StringTable.ReadString(529331))

        Else

            GlobalSettings.OpenOutputForms(Index) = New OutputFrm(ImageFactory.OutputKind.opNonSavedOutputProject, Index)

            '   Set the current form
            With GlobalSettings.OpenOutputForms(Index)

                '   First check the initialization
                .StartOutputFrm()

                .ProcNotRunning = True

                '   Decide the type of processing to make, and execute it
                If BShowData Then

                    ' FileOpen is called with an empty name. On failure the half-built form is
                    ' hidden, closed and disposed, and its slot is set back to Nothing so a later
                    ' call can reuse it.
                    Success = .FileOpen("", False)

                    If Success Then

                        .ShowOutputFrm()

                        '   Initialize the output form
                        ApplyPageLayout(GlobalSettings.OpenOutputForms(Index))

                    Else

                        .Hide()

                        .Close()

                        .Dispose()

                        GlobalSettings.OpenOutputForms(Index) = Nothing

                        Index = 0

                    End If

                Else

                    .ShowOutputFrm()

                    '   Initialize the output form
                    ApplyPageLayout(GlobalSettings.OpenOutputForms(Index))

                End If

            End With

        End If

        OpenOutputFrame = Index

    End Function

    ''' <summary>
    ''' Fills the horizontal and vertical divide ratios as fixed fractions of the user's page width,
    ''' chosen by template and orientation. With Handle 0 both values are set; for any other Handle
    ''' only Ancho is written and Alto keeps whatever the caller passed in. For example, a portrait
    ''' template that is neither Legal nor A4, with PageWidth 850, gives Ancho = 0.1 × 850 = 85 and
    ''' Alto = 0.12 × 850 = 102.
    ''' </summary>
    Public Sub ComputeDivideRatios(Handle As Int32, ByRef Ancho As Double, ByRef Alto As Double)

        If Handle = 0 Then

            Select Case GlobalSettings.CurrentTemplate

                Case ReportSettings.Legal

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.1 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.151136 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.15644 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.09375 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

                Case ReportSettings.A4

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.097 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.126307 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.130739 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.091544 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

                Case Else

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.1 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.12 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.122917 * GlobalSettings.CurrentUserInfo.PageWidth

                        Alto = 0.1 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

            End Select

        Else

            Select Case GlobalSettings.CurrentTemplate

                Case ReportSettings.Legal

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.086 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.14 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

                Case ReportSettings.A4

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.083 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.117 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

                Case Else

                    If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                        Ancho = 0.086 * GlobalSettings.CurrentUserInfo.PageWidth

                    Else

                        Ancho = 0.11 * GlobalSettings.CurrentUserInfo.PageWidth

                    End If

            End Select


        End If


    End Sub

    ''' <summary>
    ''' Applies page setup to an output form. Shared sheet defaults are recomputed only when the
    ''' form is LastOutputForm. Every form then gets divide ratios from its ViewMode, and if
    ''' PageFormatChanged was set, its page-fit state is reapplied and the flag cleared. The file
    ''' handler's DocumentDirty flag is cleared last, after all layout changes are made.
    ''' </summary>
    Public Sub ApplyPageLayout(ByRef MyOutPutFrm As OutputFrm)

        Dim FS As Font

        Dim FToM As LegendStructures.FontType

        Dim AltoFont As Double

        With MyOutPutFrm

            ' ConfigurePage must run first because the height calculation below reads the page
            ' size and margins it sets.
            ConfigurePage(.TextControl1, True)

            With .TextControl1

                If MyOutPutFrm Is GlobalSettings.LastOutputForm Then

                    ' Here we are setting the defaults.
                    If GlobalSettings.LegendFontSize = 0 Then

                        GlobalSettings.CurrentSheetFormat.MaxRowCount = 21474836

                        GlobalSettings.CurrentSheetFormat.CharSpacing = 0

                    Else

                        If GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait Then

                            ' AltoFont is the page height less the top and bottom margins, divided
                            ' by 100. For example, a page 1100 high with top and bottom margins of
                            ' 50 gives (1100 − 50 − 50) / 100 = 10. In landscape the page width is
                            ' used, with the same top and bottom margins subtracted.
                            AltoFont = (.PageSize.Height - .PageMargins.Top - .PageMargins.Bottom) / 100.0

                        Else

                            AltoFont = (.PageSize.Width - .PageMargins.Top - .PageMargins.Bottom) / 100.0

                        End If

                        ' The font description is parsed from the string held in LastImportedPath.
                        ' A bold font of that name and point size is built only to measure its
                        ' height.
                        FToM.LoadFromString(GlobalSettings.LastImportedPath)

                        FS = New Font(FToM.FontName, CSng(FToM.Size), CType(FontStyle.Bold, FontStyle), GraphicsUnit.Point)

                        ' CharSpacing starts as the reciprocal of the font height converted by
                        ' ChartHelpers.FromScreenUnits. It is then scaled by (Size − k)/Size, with
                        ' k = 1 for 11–15, 2 for 16–20, 3 for 21–25 and 4 from 26 up. So a
                        ' 12-point font is scaled by 11/12 and an 18-point font by 16/18. Sizes
                        ' below 11, and sizes between the ranges such as 15.5, are left unscaled.
                        GlobalSettings.CurrentSheetFormat.CharSpacing = 1 / ChartHelpers.FromScreenUnits(FS.Height)

                        If 11 <= FS.Size And FS.Size <= 15 Then

                            GlobalSettings.CurrentSheetFormat.CharSpacing = GlobalSettings.CurrentSheetFormat.CharSpacing * ((FS.Size - 1) / FS.Size)

                        ElseIf 16 <= FS.Size And FS.Size <= 20 Then

                            GlobalSettings.CurrentSheetFormat.CharSpacing = GlobalSettings.CurrentSheetFormat.CharSpacing * ((FS.Size - 2) / FS.Size)

                        ElseIf 21 <= FS.Size And FS.Size <= 25 Then

                            GlobalSettings.CurrentSheetFormat.CharSpacing = GlobalSettings.CurrentSheetFormat.CharSpacing * ((FS.Size - 3) / FS.Size)

                        ElseIf 26 <= FS.Size Then

                            GlobalSettings.CurrentSheetFormat.CharSpacing = GlobalSettings.CurrentSheetFormat.CharSpacing * ((FS.Size - 4) / FS.Size)

                        End If

                        ' Rows that fit are AltoFont times CharSpacing less one, rounded by CInt
                        ' (which rounds halves to the even integer), and MarkerSize is then added.
                        ' For instance, AltoFont 10 and CharSpacing 2.5 give CInt(24) = 24 rows
                        ' before MarkerSize.
                        GlobalSettings.CurrentSheetFormat.MaxRowCount = CInt((AltoFont * GlobalSettings.CurrentSheetFormat.CharSpacing) - 1)

                        GlobalSettings.CurrentSheetFormat.MaxRowCount = (GlobalSettings.CurrentSheetFormat.MaxRowCount + GlobalSettings.MarkerSize)

                    End If

                    ' Anchored and TextColorIndex are reset on both branches, so the main output
                    ' starts from these values whenever it is laid out.
                    GlobalSettings.CurrentSheetFormat.Anchored = 0

                    GlobalSettings.CurrentSheetFormat.TextColorIndex = 0

                End If

            End With

            ' The divide values are passed ByRef, so ComputeDivideRatios writes its results back
            ' into the form's WidthDivide and HeightDivide. For a non-zero ViewMode only
            ' WidthDivide changes.
            ComputeDivideRatios(.ViewMode, .WidthDivide, .HeightDivide)

            If .PageFormatChanged Then

                .SetPageFitState(.PageFit, True)

                .PageFormatChanged = False

            End If

            ._outputFileHandler.DocumentDirty = False

        End With

    End Sub

    ''' <summary>
    ''' Printing forms get the same paper size and orientation as output forms but fixed margins of
    ''' 50 on all sides (Layout False), followed by their divide ratios.
    ''' </summary>
    Public Sub ApplyPrintingLayout(ByRef PrintingForm As PrintingFrm)

        ConfigurePage(PrintingForm.TextControl1, False)

        ComputeDivideRatios(PrintingForm.Viewmode, PrintingForm.WidthDivide, PrintingForm.HeightDivide)

    End Sub

    ''' <summary>
    ''' Sets paper size from the current template (A4 830×1170, Legal 850×1400, anything else
    ''' 850×1100) and the orientation flag. With Layout True, the left, right and bottom margins are
    ''' fixed and the top margin depends on the condition below. With Layout False, all four margins
    ''' become 50.
    ''' </summary>
    Public Sub ConfigurePage(ByRef TextControl1 As TextControl, Optional Layout As Boolean = True)

        With TextControl1

            Select Case GlobalSettings.CurrentTemplate

                Case ReportSettings.A4

                    .PageSize = New PageSize(830.0, 1170.0)

                Case ReportSettings.Legal

                    .PageSize = New PageSize(850.0, 1400.0)

                Case Else

                    .PageSize = New PageSize(850.0, 1100.0)

            End Select

            If GlobalSettings.CurrentTemplateStyle = Orientation2.Landscape Then

                .Landscape = True

            Else

                .Landscape = False

            End If

            If Layout Then

                '   Text control page margins are: left, top, right, 
                '   bottom
                .PageMargins.Left = 75

                .PageMargins.Right = 10

                .PageMargins.Bottom = 50

                ' VB gives And higher precedence than Or. So the top margin is 50 when the three
                ' values are all 0, or when LegendFontSize is 0 whatever the others are; otherwise
                ' it is 30. Every operand is evaluated because And and Or do not short-circuit.
                If GlobalSettings.PreviousTextLineIndex = 0 And GlobalSettings.TopMarginValue = 0 And GlobalSettings.BottomMarginValue = 0 Or GlobalSettings.LegendFontSize = 0 Then

                    .PageMargins.Top = 50

                Else

                    .PageMargins.Top = 30

                End If

            Else

                .PageMargins = New PageMargins(50.0, 50.0, 50.0, 50.0)

            End If

        End With

    End Sub

    ''' <summary>
    ''' Prepares the main and active output forms for a new report run. It must be followed by
    ''' RestoreOutputView, which reverses the disabled forms, hidden controls, suspended layout and
    ''' disabled undo set here.
    ''' </summary>
    Public Sub ResetDocumentState(ByRef HeType As Reporting2.HeType)

        With GlobalSettings.LastOutputForm

            .ProcNotRunning = False

            GlobalSettings.ActiveOutputForm.ProcNotRunning = False

            '   Avoid that when the textcontrol content is changed or colors
            '   The optual undo is kicks in and will delete the undo if to long.
            .TextControl1.AllowUndo = False

            .TitleLabel.Visible = False

            .PageTree.Visible = False

            '   Remove previous content.
            If GlobalSettings.CurrentSheetSettings.Index = 0 Then

                If AppHost.Forms.GetActiveForm().GroupSettings.Active = 0 Or (AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex = 1) Then

                    .TextControl1.SelectAll()

                    .TextControl1.Selection.Text = ""

                    .TextControl1.Selection.Bold = False

                    .PageTree.Nodes.Clear()

                    .TextControl1.SendToBack()

                    .GetPanelTwo().Dock = System.Windows.Forms.DockStyle.Fill

                End If

            ElseIf GlobalSettings.CurrentSheetSettings.Busy = 1 Then

                .TextControl1.SelectAll()

                .TextControl1.Selection.Text = ""

                .TextControl1.Selection.Bold = False

                .PageTree.Nodes.Clear()

                .TextControl1.SendToBack()

                .GetPanelTwo().Dock = System.Windows.Forms.DockStyle.Fill

                GlobalSettings.CurrentSheetSettings.Busy = 2

            End If

            GlobalSettings.CurrentSheetFormat.TocCount = 0

            HeType.FirstTopTitle = 1

            HeType.FirstSectionTitle = 1

            GlobalSettings.CurrentSheetFormat.LastSectionIndex = -1

            .Enabled = False

            GlobalSettings.ActiveOutputForm.Enabled = False

            .TextControl1.SuspendLayout()

            GlobalSettings.IsNormalityTested = False

            GlobalSettings.IsHighlighted = False

            ' DefaultSkinName receives the current local date and time as text each time this
            ' runs.
            GlobalSettings.DefaultSkinName = Date.Now.ToString

            ' Grouped runs past the first group also pass HeType to UpdateTabState.
            If AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex > 1 Then

                UpdateTabState(HeType, True)

            End If

        End With

        ' The licence message appears unless the project is active or on the trial licence.
        If Not (GlobalSettings.CurrentProjectInfo.IsActive Or GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Trial) Then

            ErrorCodes.ShowLicenseMessage(StringTable.ReadString(529388), GlobalSettings.CurrentProjectInfo)

        End If

        ApplyLayoutMode(4, 0)

    End Sub

    ''' <summary>
    ''' Ends a report run begun by ResetDocumentState. If neither confidence nor probability output
    ''' is involved and a grouped run by values still has groups left (GroupIndex below NumBreaks),
    ''' it only sets IsNormalityTested and returns. The forms then stay disabled and layout stays
    ''' suspended until a later call.
    ''' </summary>
    Public Sub RestoreOutputView(Optional ShowLoading As Boolean = True)

        If Not GlobalSettings.IsConfidenceShown And Not GlobalSettings.IsProbabilityCalculated Then

            If AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex < AppHost.Forms.GetActiveForm().GroupSettings.Bp.NumBreaks And AppHost.Forms.GetActiveForm().GroupSettings.GroupByValuesUsed Then

                GlobalSettings.IsNormalityTested = True

                Exit Sub

            End If

        End If

        With GlobalSettings.LastOutputForm

            Dim OldViewMode As ViewMode

            OldViewMode = (.TextControl1.ViewMode)

            Dim LastPage As Page

            Try

                '   Go to text view in order to be able to select 2 characters.
                .TextControl1.ViewMode = ViewMode.FloatingText

                ' If the last page is empty, the two characters just before its start are deleted
                ' to drop that trailing page. Any exception in this step is ignored, and the
                ' previous view mode is restored either way.
                LastPage = .TextControl1.GetPages(.TextControl1.GetPages.Count)

                If LastPage.Length = 0 Then

                    .TextControl1.Select(LastPage.Start - 2, 2)

                    .TextControl1.Selection.Text = ""

                End If

            Catch ex As Exception

            End Try

            '   Restore view mode
            .TextControl1.ViewMode = OldViewMode

            .Enabled = True

            GlobalSettings.ActiveOutputForm.Enabled = True

            .TitleLabel.Visible = True

            .PageTree.Visible = True

            .ProcNotRunning = True

            GlobalSettings.ActiveOutputForm.ProcNotRunning = True

            .TextControl1.ResumeLayout()

            .TextControl1.BringToFront()

            '   This has to be here, if not when you do a multivariable table output
            '   it gets stuck
            .TextControl1.Focus()

            ' For sheet Index 0, the caret moves to the start of the document only when output is
            ' complete: grouping is off, group-by values are unused, the last group is reached, or
            ' confidence or probability results are shown.
            If GlobalSettings.CurrentSheetSettings.Index = 0 Then

                If AppHost.Forms.GetActiveForm().GroupSettings.Active = 0 Or (Not AppHost.Forms.GetActiveForm().GroupSettings.GroupByValuesUsed) Or (AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex = AppHost.Forms.GetActiveForm().GroupSettings.Bp.NumBreaks) Or GlobalSettings.IsConfidenceShown Or GlobalSettings.IsProbabilityCalculated Then

                    .TextControl1.InputPosition = New InputPosition(0)

                End If

            End If

            ' The title shows the caret's page number and the total page count, joined by two
            ' strings from StringTable.
            CType(.TitleLabel, Label).Text = StringTable.ReadString(278314) & .TextControl1.InputPosition.Page & StringTable.ReadString(278327) & .TextControl1.Pages

            ' DoEvents lets pending window messages run before a snapshot is taken when the recent
            ' list changed.
            Application.DoEvents()

            If GlobalSettings.IsRecentListChanged Then

                .SnapshotDocument(ImageFactory.OutputKind.opGenerateOutput)

            End If

            ' Undo is turned back on only after all generated content is in place, pairing with
            ' the AllowUndo = False set in ResetDocumentState.
            .TextControl1.AllowUndo = True

            If ShowLoading AndAlso Not GlobalSettings.IsProbabilityCalculated Then

                .ShowOutputFrm()

            End If

            GlobalSettings.IsNormalityTested = True

        End With

    End Sub

#End Region

End Module
End Namespace
