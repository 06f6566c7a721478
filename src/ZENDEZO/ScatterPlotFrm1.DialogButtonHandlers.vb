' Handles the scatter plot settings dialog's OK, Cancel, Help and split-button events. OK and
' Cancel each set _boolFieldA to record which way the form closed, and only OK writes the plot's
' settings string to PlotInput.InString before closing. Each line-style split button edits one
' line object of _scatterPlot through Reporting.PlotRenderer3 and then starts a background redraw.
' Some grid-line buttons also copy the edited style to a paired axis.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic


Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Private Sub OnOkClicked(ByVal ByEventSender As System.Object, ByVal ByEventArgs As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        ' _boolFieldA ends up False after OK and True after Cancel, so it records which button
        ' closed the form.
        _boolFieldA = False
        ' The settings are serialized before Close, so InString holds the state at the moment OK
        ' was pressed; Cancel never assigns InString.
        PlotInput.InString = _scatterPlot.ToSettingsString()
        Me.Close()
    End Sub

    Private Sub OnCancelClicked(ByVal ByEventSender As System.Object, ByVal ByEventArgs As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _boolFieldA = True
        Me.Close()
    End Sub

    Private Sub OnHelpTopicOneClicked(ByVal ByEventSender As System.Object, ByVal ByEventArgs As System.EventArgs) Handles Menu_Help_Plot.Click
        ' The topic key is read from the string table by numeric id and passed on with 0 as the
        ' second argument.
        Dim Topic As String = Reporting.StringTable.ReadString(158889)
        Reporting.HelpLauncher.OpenHelpTopic(Topic, 0)
    End Sub

    Private Sub OnHelpTopicTwoClicked(ByVal ByEventSender As System.Object, ByVal ByEventArgs As System.EventArgs) Handles Menu_Help_CommonComponents.Click
        Dim Topic As String = Reporting.StringTable.ReadString(55222)
        Reporting.HelpLauncher.OpenHelpTopic(Topic, 0)
    End Sub

    Private Sub OnSplitButtonClicked(ByVal ByEventSender As System.Object, ByVal ByEventArgs As System.EventArgs)
        ' With Option Strict Off the sender is converted implicitly; a sender that is not a
        ' SplitButton throws InvalidCastException at run time.
        Dim XMenuButton As RenlevoControls.SplitButton = ByEventSender
        Reporting.PlotRenderer3.ConfigureSplitButton(XMenuButton)
    End Sub

    Private Sub OnItemSelected(ByVal ByEventSender As Object, ByVal ByEventArgs As System.EventArgs)
        Dim XMenuButton As RenlevoControls.SplitButton = ByEventSender
        Dim Loc As Integer
        Dim Name As String
        ' SelectedIndex is zero-based, so Loc is one-based: the first item (index 0) gives Loc 1.
        Loc = XMenuButton.SelectedIndex + 1
        Name = XMenuButton.Name
        ' The sender is matched by its Name. Each case passes the matching control and the line
        ' object that control edits.
        Select Case Name
            Case SplitButton12.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton12, _scatterPlot.PD.BackgroundFrame)
            Case ApplySplitButton.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, ApplySplitButton, _scatterPlot.Line45.Line)
            Case SplitButton1.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton1, _scatterPlot.Axis(0).Line)
            Case SplitButtonSlot08.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButtonSlot08, _scatterPlot.Axis(1).Line)
            Case SplitButtonSlot09.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButtonSlot09, _scatterPlot.Axis(2).Line)
            Case SplitButton2.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton2, _scatterPlot.Axis(3).Line)
            Case ExportSplitButton.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, ExportSplitButton, _scatterPlot.Legend.Frame)
            Case SplitButton6.Name 'V-Vertical  H-Horizontal
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton6, _scatterPlot.Axis(0).GridMajor.Line)
                ' The edited Axis(0) style is cloned onto Axis(1), so both axes start out equal
                ' but stay separate objects. Later edits to one do not reach the other. The
                ' SplitButton10 and SplitButton9 cases do the same from Axis(3) onto Axis(2).
                _scatterPlot.Axis(1).GridMajor.Line = _scatterPlot.Axis(0).GridMajor.Line.Clone()
            Case SplitButton5.Name 'V-Vertical  H-Horizontal
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton5, _scatterPlot.Axis(0).GridMinor.Line)
                _scatterPlot.Axis(1).GridMinor.Line = _scatterPlot.Axis(0).GridMinor.Line.Clone()
            Case SplitButton10.Name 'V-Vertical  H-Horizontal
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton10, _scatterPlot.Axis(3).GridMajor.Line)
                _scatterPlot.Axis(2).GridMajor.Line = _scatterPlot.Axis(3).GridMajor.Line.Clone()
            Case SplitButton9.Name 'V-Vertical  H-Horizontal
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton9, _scatterPlot.Axis(3).GridMinor.Line)
                _scatterPlot.Axis(2).GridMinor.Line = _scatterPlot.Axis(3).GridMinor.Line.Clone()
            Case SplitButton4.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton4, _scatterPlot.GridLine1(1).Line)
            Case SplitButton3.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton3, _scatterPlot.GridLine2(1).Line)
            Case SplitButton8.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton8, _scatterPlot.GridLine1(0).Line)
            Case SplitButton7.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButton7, _scatterPlot.GridLine2(0).Line)
            Case SplitA.Name
                ' The series index is the list box's SelectedIndex + 1; with nothing selected,
                ' SelectedIndex is -1, which gives index 0.
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitA, _scatterPlot.Line(SelectedSeriesListBox.SelectedIndex + 1).Line)
            Case SplitButtonA.Name
                Reporting.PlotRenderer3.DrawLinePreview(Loc, SplitButtonA, _scatterPlot.Sun.Line)
        End Select
        ' The redraw starts after every selection, including one whose Name matched no case.
        StartBackgroundRedraw()
    End Sub


End Class
End Namespace
