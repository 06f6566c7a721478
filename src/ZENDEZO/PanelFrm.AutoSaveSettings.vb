' Saves the panel procedure settings to a timestamped file and tells the user about it.
' AutoSaveProcSettings acts only when CurrentSheetSettings.Index is 0. It first calls
' AutoSetOutputChangeNeeded, which can set ConfidenceLevelIndex to 1 through a dialog, so a Yes
' answer lets the save run in the same call. AutoSetHideOutputChangeQuestion separately flips
' SampleSizeCombined and logs the change.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    Public Sub AutoSaveProcSettings()
        ' This is reset to 0 on every call, so the result message below reads only what SavePanel
        ' leaves in it.
        GlobalSettings.SampleSizeOne = 0

        'save proc commands
        If GlobalSettings.CurrentSheetSettings.Index = 0 Then
            AutoSetOutputChangeNeeded()

            If GlobalSettings.ConfidenceLevelIndex = 1 Then
                Dim dt As DateTime = DateTime.Now
                ' The date parts come from CStr without padding, so month 3 and minute 7 appear as
                ' "3" and "7", not "03" and "07".
                Dim t As String = CStr(dt.Year) & StringTable.ReadString(78470) & CStr(dt.Month) & StringTable.ReadString(78470) & CStr(dt.Day) & StringTable.ReadString(295317) & CStr(dt.Hour) & StringTable.ReadString(78470) & CStr(dt.Minute) & StringTable.ReadString(78470) & CStr(dt.Second)
                tfilename = Path.Combine(GlobalSettings.ConfidenceLabel, PanelLoader.NormalizeEntry(GlobalSettings.ProcedureEntries(ProcIdNum).ABBREVIATION) & StringTable.ReadString(295512) & t)

                ' tfilename is a form member, so the path built here stays set after this method
                ' returns.
                PanelLoader.SavePanel(GlobalSettings.SampleSizeOne, 3, tfilename, NumFields, PanelObjects, ProcIdNum)

                If GlobalSettings.SampleSizeOne = 1 Then
                    StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(295539))
                Else
                    StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(295638))
                End If
            End If
        End If
    End Sub

    Private Sub AutoSetOutputChangeNeeded()
        ' The flag is cleared before the dialog, so the prompt shows at most once until something
        ' sets SampleSizeTwo to 1 again.
        If GlobalSettings.SampleSizeTwo = 1 Then
            GlobalSettings.SampleSizeTwo = 0
            ImageFactory.LogText(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(295727), GlobalSettings.SampleSizeTwo.ToString(), True)
            Dim stext As String = ""
            ' With index 0 the user is asked Yes/No, and Yes switches the index to 1. Any other
            ' index gets an OK-only notice and no change.
            If GlobalSettings.ConfidenceLevelIndex = 0 Then
                stext = StringTable.ReadString(295758)
                stext = stext & StringTable.ReadString(295926) & ListSamples.Quote(GlobalSettings.ConfidenceLabel, False) & StringTable.ReadString(296136)
                stext = stext & StringTable.ReadString(296143)
                stext = stext & StringTable.ReadString(296377)
                stext = stext & StringTable.ReadString(296450)
                If MessageBox.Show(stext, StringTable.ReadString(296750), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    GlobalSettings.ConfidenceLevelIndex = 1
                    ImageFactory.LogText(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261419), GlobalSettings.ConfidenceLevelIndex.ToString(), True)
                End If
            Else
                stext = StringTable.ReadString(296785)
                stext = stext & StringTable.ReadString(296838) & ListSamples.Quote(GlobalSettings.ConfidenceLabel, False) & StringTable.ReadString(296136)
                stext = stext & StringTable.ReadString(296143)
                stext = stext & StringTable.ReadString(297086)
                Dim result As DialogResult = MessageBox.Show(stext, StringTable.ReadString(297165), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
    End Sub

    Friend Sub AutoSetHideOutputChangeQuestion()
        ' Math.Abs(x - 1) maps 0 to 1 and 1 to 0, which toggles between the two values. A value
        ' outside that range, such as 3, gives 2.
        GlobalSettings.SampleSizeCombined = Math.Abs(GlobalSettings.SampleSizeCombined - 1)
        ImageFactory.LogText(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261460), GlobalSettings.SampleSizeCombined.ToString(), True)
    End Sub

End Class
End Namespace
