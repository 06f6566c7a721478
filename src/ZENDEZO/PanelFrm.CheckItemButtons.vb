' Click handlers for the per-row buttons of a panel form. Each handler finds its row by looking up
' the sender's position in a button array (Button1 to Button4), then uses that index for
' PanelObjects and the matching row controls (Textbox1, Combobox1, CheckedListbox1). They act only
' while GlobalSettings.UpdateVersionMajor is zero, and the row's Type code chooses the action. The
' checklist handlers raise SuppressUpdates while they change check states, then call
' UpdateCheckedItem once for the row.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class PanelFrm
    Inherits System.Windows.Forms.Form

    'Event Handlers-Screen
    Private Sub Button2Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim CNTL As Integer
        ' The sender's position in Button2 is the row number for PanelObjects, so the sender must
        ' be one of Button2's elements.
        CNTL = Array.IndexOf(Button2, Sender)
        ' When UpdateVersionMajor is not zero the click is ignored entirely.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Select Case PanelObjects(CNTL).Type

            End Select

        End If

    End Sub
    Private Sub HandlePanelButtonClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim CNTL As Integer
        ' The Button1 index also selects the same row's Textbox1 and Combobox1 entries, so the
        ' arrays must stay aligned by row.
        CNTL = Array.IndexOf(Button1, Sender)
        Dim TempStr As String
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Dim PromptStr As String
            ' The Type code picks the action; types not listed here do nothing.
            Select Case PanelObjects(CNTL).Type
                Case 0, 30, 99
                    OnEntryChanged(Textbox1(CNTL), New System.EventArgs)
                Case 43, 44
                    OnEntryChanged(Combobox1(CNTL), New System.EventArgs)
                Case 32
                    OpenFileForTextBox(Textbox1(CNTL), New System.EventArgs)
                Case 5, 13, 31
                    OpenPickerForTextBox(Textbox1(CNTL), New System.EventArgs)
                Case 49
                    OpenPickerForTextBox(Textbox1(CNTL), New System.EventArgs)
                Case 8, 9, 10, 11, 12
                    ' The outer case only allows 8 to 12, so Case Else is reached only by type 9.
                    ' Each branch overwrites the global DefaultReportTitle, so later code sees the
                    ' title of the last button clicked.
                    Select Case PanelObjects(CNTL).Type
                        Case 10
                            PromptStr = StringTable.ReadString(293054)
                            GlobalSettings.DefaultReportTitle = StringTable.ReadString(293113)
                        Case 12
                            PromptStr = StringTable.ReadString(293118)
                            GlobalSettings.DefaultReportTitle = StringTable.ReadString(293179)
                        Case 11
                            PromptStr = StringTable.ReadString(293184)
                            GlobalSettings.DefaultReportTitle = StringTable.ReadString(293245)
                        Case 8
                            PromptStr = StringTable.ReadString(293250)
                            GlobalSettings.DefaultReportTitle = StringTable.ReadString(293325)
                        Case Else
                            PromptStr = StringTable.ReadString(293330)
                            GlobalSettings.DefaultReportTitle = StringTable.ReadString(293397)

                    End Select
                    If Len(TempStr) > 0 Then
                        Textbox1(CNTL).Text = TempStr
                    End If

                Case 24
                    ' The load type is set before the caption is matched, so it changes even when
                    ' no panel opens.
                    GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.ProcTool)
                    ' The row's caption is compared with string-table entries, three per panel; a
                    ' caption that matches none of them opens nothing.
                    Select Case PanelObjects(CNTL).LblCaption
                        Case StringTable.ReadString(290836), StringTable.ReadString(290841), StringTable.ReadString(290890)
                            Dim Shown As Boolean = RangeSolver.OpenPanel(138)
                        Case StringTable.ReadString(290955), StringTable.ReadString(200787), StringTable.ReadString(290960)
                            Dim Shown As Boolean = RangeSolver.OpenPanel(144)
                        Case StringTable.ReadString(291033), StringTable.ReadString(291038), StringTable.ReadString(291079)
                            Dim Shown As Boolean = RangeSolver.OpenPanel(139)
                        Case StringTable.ReadString(291203), StringTable.ReadString(291208), StringTable.ReadString(291233)
                            Dim Shown As Boolean = RangeSolver.OpenPanel(137)
                    End Select
            End Select
        End If

    End Sub
    Private Sub CheckAllItems(ByVal Sender As Object, ByVal e As EventArgs)
        'Select Everything in the list.
        Dim CNTL As Integer = Array.IndexOf(Button1, Sender)
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Select Case PanelObjects(CNTL).Type
                Case 102
                    ' The flag stays raised for the whole loop and is lowered before
                    ' UpdateCheckedItem, so that call runs once after every item is set. For an
                    ' empty list the loop (0 To -1) is skipped, but the flag is still reset and
                    ' the update still runs.
                    SuppressUpdates = True
                    For i = 0 To CheckedListbox1(CNTL).Items.Count - 1
                        CheckedListbox1(CNTL).SetItemChecked(i, True)
                    Next
                    SuppressUpdates = False
                    UpdateCheckedItem(CNTL)
            End Select

        End If
    End Sub
    Private Sub UncheckAllItems(ByVal Sender As Object, ByVal e As EventArgs)
        'UnSelect Everything in the list.
        Dim CNTL As Integer = Array.IndexOf(Button2, Sender)
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Select Case PanelObjects(CNTL).Type
                Case 102
                    SuppressUpdates = True
                    For i = 0 To CheckedListbox1(CNTL).Items.Count - 1
                        ' This sets the same items as CheckAllItems but passes False.
                        CheckedListbox1(CNTL).SetItemChecked(i, False)
                    Next
                    SuppressUpdates = False
                    UpdateCheckedItem(CNTL)
            End Select

        End If
    End Sub
    Private Sub CheckSelectedItem(ByVal Sender As Object, ByVal e As EventArgs)
        'mark select at a position in the control that has the focus
        Dim CNTL As Integer = Array.IndexOf(Button3, Sender)
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Select Case PanelObjects(CNTL).Type
                Case 102
                    SuppressUpdates = True
                    ' Passes the list's current SelectedIndex and 1 to MoveCheckedItem. When
                    ' nothing is selected, SelectedIndex is -1 and that value is passed on
                    ' unchanged.
                    Dim Result As Object = ChartHelpers.MoveCheckedItem(CheckedListbox1(CNTL), CheckedListbox1(CNTL).SelectedIndex, 1)
                    SuppressUpdates = False
                    UpdateCheckedItem(CNTL)
            End Select

        End If
    End Sub
    Private Sub UncheckSelectedItem(ByVal Sender As Object, ByVal e As EventArgs)
        'mark Unselect at a position in the control that has the focus
        Dim CNTL As Integer = Array.IndexOf(Button4, Sender)
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Select Case PanelObjects(CNTL).Type
                Case 102
                    SuppressUpdates = True
                    ' This is the same call as CheckSelectedItem with 0 instead of 1 as the last
                    ' argument. It is also wrapped in SuppressUpdates and followed by a single
                    ' UpdateCheckedItem.
                    Dim Result As Object = ChartHelpers.MoveCheckedItem(CheckedListbox1(CNTL), CheckedListbox1(CNTL).SelectedIndex, 0)
                    SuppressUpdates = False
                    UpdateCheckedItem(CNTL)
            End Select

        End If
    End Sub
End Class
End Namespace
