' Handles the box-plot form's menu and button events: saving the plot definition to a file,
' closing with a confirmation flag, opening help topics, and applying split-button line-style
' choices to the plot model held in _boxPlot. The save handler and the Btn_OK handler both call
' _boxPlot.Serialize, and the line-style handler writes into line objects owned by _boxPlot. The
' index-change, refresh and line-style handlers end by calling RunBackgroundUpdate. GlobalSettings
' keeps the last save folder and a running counter from one save to the next.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports Reporting
Imports Reporting.LegendDrawing
Imports Reporting.LegendStructures



Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Body Rows Form Variables"
    'Variables
#End Region


#Region "Variable Selection Form Variables"
#End Region

#Region "Variable Meta Data Form (MD) Variables"
#End Region

#Region "Pre Report Files Form Variables"
#End Region

#Region "Forms.vb"
    ''' <summary>
    ''' The default file name joins _yLabel, NumFactors, a string-table entry and
    ''' GlobalSettings.MinimumTrialCount. With a counter of 3, the name ends in 3, and the counter
    ''' becomes 4 only after a confirmed save, so a cancelled dialog offers the same number again.
    ''' </summary>
    Private Sub ExportPlotData(d As Object, e As EventArgs) Handles Menu_File_Save.Click
        Dim sd As New SaveFileDialog
        With sd
            ' Filter and title use string entry 78260 when NumFactors is 2 and entry 50523 for any
            ' other count, so one-factor and two-factor plots get different wording.
            .Filter = _boxPlot.PlotTitle & If(_boxPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78285) & _xLabel & _boxPlot.NumFactors & StringTable.ReadString(78322) & _xLabel & _boxPlot.NumFactors
            .Title = StringTable.ReadString(78459) & _boxPlot.PlotTitle & If(_boxPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
            .FileName = _yLabel & _boxPlot.NumFactors & StringTable.ReadString(78470) & GlobalSettings.MinimumTrialCount
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen path goes through PathHelper.Left_Counting_Slashback, and the result
                ' becomes the InitialDirectory the next time this dialog opens.
                GlobalSettings.CategoryNameFormat = PathHelper.Left_Counting_Slashback(.FileName)
                GlobalSettings.MinimumTrialCount += 1
                ' Append is False, so an existing file is overwritten. The file holds the output
                ' of FormatTextConverter.Encrypt applied to the serialized plot, not the plain
                ' serialized text.
                Dim T As New IO.StreamWriter(sd.FileName, False)
                T.Write(FormatTextConverter.Encrypt(_boxPlot.Serialize))
                T.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Bound to Btn_OK and Menu_File_OK. It clears _confirmed and leaves the serialized plot in
    ''' InputData.InString before closing, so a caller can read that string after the form has
    ''' closed.
    ''' </summary>
    Private Sub OnCancelClick(d As Object, e As EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        _confirmed = False
        InputData.InString = _boxPlot.Serialize
        Me.Close()
    End Sub
    ''' <summary>
    ''' Bound to Btn_Cancel and Menu_File_Cancel. It sets _confirmed and closes without writing
    ''' InputData.InString.
    ''' </summary>
    Private Sub OnOkClick(d As Object, e As EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _confirmed = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Bound to ExitMenuItem. Each of the seven listed PlotKind values opens its own string-table
    ''' topic, and a PlotType outside those cases opens nothing.
    ''' </summary>
    Private Sub ShowPlotTypeHelp(d As Object, e As EventArgs) Handles ExitMenuItem.Click
        Select Case _boxPlot.PlotType
            Case PlotKind.Slot6
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114456), 0)
            Case PlotKind.Slot0
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114473), 0)
            Case PlotKind.Slot2
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114490), 0)
            Case PlotKind.Slot4
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114507), 0)
            Case PlotKind.Slot1
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114524), 0)
            Case PlotKind.Slot3
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114541), 0)
            Case PlotKind.Slot5
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(114558), 0)
        End Select
    End Sub
    Private Sub ShowGeneralHelp(d As Object, e As EventArgs) Handles Menu_Help_CommonComponents.Click
        Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
    End Sub
#End Region

#Region "Pop Single or Multi Forms"
    Private Sub OnSelectorEnter(d As Object, e As EventArgs)
        Dim b As RenlevoControls.SplitButton = d
        Dim Nm As String = b.Name
    End Sub

    ''' <summary>
    ''' SelectedIndex is zero-based, so Sel is one-based. This handler sets nothing itself before
    ''' calling RunBackgroundUpdate.
    ''' </summary>
    Private Sub OnSelectorIndexChanged(d As Object, e As EventArgs)
        Dim b As RenlevoControls.SplitButton = d
        Dim Sel As Integer = b.SelectedIndex + 1
        Dim Nm As String = b.Name
        Call RunBackgroundUpdate()
    End Sub
    Private Sub OnSelectorRefresh(d As Object, e As EventArgs)
        Dim b As RenlevoControls.SplitButton = d
        Dim Nm As String = b.Name
        Call RunBackgroundUpdate()
    End Sub

    ''' <summary>
    ''' Passes the sender to PlotRenderer3.ConfigureSplitButton and does not call
    ''' RunBackgroundUpdate afterwards.
    ''' </summary>
    Private Sub OnSelectorReset(d As Object, e As EventArgs)
        Dim b As RenlevoControls.SplitButton = d
        PlotRenderer3.ConfigureSplitButton(b)
    End Sub
    ''' <summary>
    ''' The sender's Name decides which line object of _boxPlot receives the one-based choice Sel,
    ''' so picking the first list entry passes 1. A name that matches no branch changes nothing but
    ''' still reaches the update call.
    ''' </summary>
    Private Sub HandleSplitButtonClick(d As Object, e As EventArgs)
        Dim b As RenlevoControls.SplitButton = d
        Dim Sel As Integer = b.SelectedIndex + 1
        Dim Nm As String = b.Name
        Dim LineStyle As New LineGroupsStructure
        If Nm = SplitButton12.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton12, _boxPlot.PlotData.BackgroundFrame)
        ElseIf Nm = SplitButton03.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton03, _boxPlot.Axis(0).Line)
        ElseIf Nm = SplitButton29.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton29, _boxPlot.Axis(1).Line)
        ElseIf Nm = SplitButton30.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton30, _boxPlot.Axis(2).Line)
        ElseIf Nm = SplitButton22.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton22, _boxPlot.Axis(3).Line)
        ElseIf Nm = SplitButton1.Name Then
            ' Each of the four connecting lines (side 0, side 1, the 50 line and the means line)
            ' has Grp reset to 0 before the chosen style is previewed onto it.
            _boxPlot.Box.Side(0).ConnectBetween.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(Sel, SplitButton1, _boxPlot.Box.Side(0).ConnectBetween.Line)
        ElseIf Nm = SplitButton2.Name Then
            _boxPlot.Box.ConnectBetween50.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(Sel, SplitButton2, _boxPlot.Box.ConnectBetween50.Line)
        ElseIf Nm = SplitButton3.Name Then
            _boxPlot.Box.Side(1).ConnectBetween.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(Sel, SplitButton3, _boxPlot.Box.Side(1).ConnectBetween.Line)
        ElseIf Nm = SplitButtonControl30.Name Then
            _boxPlot.Box.ConnectBetweenMeans.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(Sel, SplitButtonControl30, _boxPlot.Box.ConnectBetweenMeans.Line)
        ElseIf Nm = ExportSplitButton.Name Then
            PlotRenderer3.DrawLinePreview(Sel, ExportSplitButton, _boxPlot.Legend.Frame)
        ElseIf Nm = SplitButton6.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton6, _boxPlot.Axis(0).GridMajor.Line)
            ' Grid lines are set in pairs: axis 0's style is copied to axis 1, and axis 3's to
            ' axis 2, with Clone, so both axes of a pair end with the same style from one choice.
            _boxPlot.Axis(1).GridMajor.Line = _boxPlot.Axis(0).GridMajor.Line.Clone
        ElseIf Nm = SplitButton5.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton5, _boxPlot.Axis(0).GridMinor.Line)
            _boxPlot.Axis(1).GridMinor.Line = _boxPlot.Axis(0).GridMinor.Line.Clone
        ElseIf Nm = SplitButton9.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton9, _boxPlot.Axis(3).GridMajor.Line)
            _boxPlot.Axis(2).GridMajor.Line = _boxPlot.Axis(3).GridMajor.Line.Clone
        ElseIf Nm = SplitButton26.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton26, _boxPlot.Axis(3).GridMinor.Line)
            _boxPlot.Axis(2).GridMinor.Line = _boxPlot.Axis(3).GridMinor.Line.Clone
        ElseIf Nm = SplitButton4.Name Then
            ' GridLine1 and GridLine2 are addressed by index: SplitButton4 and SplitButton32 set
            ' index 1, while SplitButton8 and SplitButton7 set index 0.
            PlotRenderer3.DrawLinePreview(Sel, SplitButton4, _boxPlot.GridLine1(1).Line)
        ElseIf Nm = SplitButton32.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton32, _boxPlot.GridLine2(1).Line)
        ElseIf Nm = SplitButton8.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton8, _boxPlot.GridLine1(0).Line)
        ElseIf Nm = SplitButton7.Name Then
            PlotRenderer3.DrawLinePreview(Sel, SplitButton7, _boxPlot.GridLine2(0).Line)
        ElseIf Nm = SplitButton.Name Then
            ' Series lines are indexed from one; with no line selected in the list, SelectedIndex is
            ' -1 and this reads Line(0).
            PlotRenderer3.DrawLinePreview(Sel, SplitButton, _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).Line)
        End If
        ' Runs after every branch, including when no name matched.
        Call RunBackgroundUpdate()
    End Sub


#End Region


End Class
End Namespace
