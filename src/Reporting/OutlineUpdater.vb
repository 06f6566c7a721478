' Keeps a set of open forms in step with shared lists held in GlobalSettings. The forms are the
' grid form, the password form, the panel of each procedure that is in use and has a panel name,
' the last and active output forms, and every open output form up to RecentFileIndex. LoadOutline,
' PushRecentItem and ResetSelection each update one list, then pass every one of those forms to
' SetFrameMode, each routine with its own RefMode. RefreshFrames instead rebuilds each form's item
' slots through ApplyFrameState from the current open output forms.
Namespace Reporting
    Partial Module OutlineUpdater

        ''' <summary>
        ''' Calls SetFrameMode with RefMode.Default on every tracked form, then stores
        ''' SingleIndexBuffer as one text value through ImageFactory.WriteValue.
        ''' </summary>
        Public Sub LoadOutline()

            Dim sList As String
            Dim i, j, k As Integer

            SetFrameMode(RefMode.Default, My.Forms.GrdFrm, False)
            If My.Forms.PasswordForm IsNot Nothing Then
                SetFrameMode(RefMode.Default, My.Forms.PasswordForm, False)
            End If

            For i = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(i).Status <> 0 Then
                    If RangeSolver.HasPanelName(i) Then
                        SetFrameMode(RefMode.Default, GlobalSettings.OpenPanels(i), False)
                    End If
                End If
            Next i

            SetFrameMode(RefMode.Default, GlobalSettings.LastOutputForm, False)
            SetFrameMode(RefMode.Default, GlobalSettings.ActiveOutputForm, False)

            For j = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(j) IsNot Nothing Then
                    SetFrameMode(RefMode.Default, GlobalSettings.OpenOutputForms(j), False)
                End If
            Next j

            ' Slot 0 holds the entry count, and the count also leads the text. For example, a
            ' count of 2 with entries 4 and 6 gives "2", the separator, "4", the separator, then
            ' "6".
            sList = CStr(GlobalSettings.SingleIndexBuffer(0))
            For k = 1 To GlobalSettings.SingleIndexBuffer(0)
                sList = sList & StringTable.ReadString(78222) & CStr(GlobalSettings.SingleIndexBuffer(k))
            Next k
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515569), StringTable.ReadString(515590), sList, True)

            ' Only the first 19 characters of the label take part in the match, so a longer label
            ' still matches on its prefix.
            If Left(My.Forms.PasswordForm.RateLabel.Text, 19) = StringTable.ReadString(302266) Then
                My.Forms.PasswordForm.FillListBoxfromNode(ZENDEZO.Enums._OutLineTop.Favorites)
            End If

        End Sub

        ''' <summary>
        ''' Moves iItem to slot 1 of ColorIndexes, where slot 0 holds the count. The forms are then
        ''' passed to SetFrameMode with RefMode.Primary, and the whole list is written out.
        ''' </summary>
        Public Sub PushRecentItem(ByVal iItem As Integer)

            Dim i, iFound, j As Integer

            ' When iItem is already in the list, the entries after it shift up one slot to close
            ' the gap, and the count stays the same. For example, [3,5,7,9] with iItem 7 becomes
            ' [3,5,9,9] here.
            For i = 1 To GlobalSettings.ColorIndexes(0)
                If GlobalSettings.ColorIndexes(i) = iItem Then
                    iFound = 1
                    For j = i To GlobalSettings.ColorIndexes(0) - 1
                        GlobalSettings.ColorIndexes(j) = GlobalSettings.ColorIndexes(j + 1)
                    Next j
                    Exit For
                End If
            Next i

            ' Only a new item changes the count, which becomes whatever CountCombinations returns
            ' for the old count plus one and 8.
            If iFound = 0 Then
                GlobalSettings.ColorIndexes(0) = CInt(SpecialFunctions.CountCombinations(GlobalSettings.ColorIndexes(0) + 1, 8))
            End If

            ' Shifts entries down from the end, so slot 1 is free for iItem. Continuing the
            ' example, [3,5,9,9] becomes [3,5,5,9], and then [3,7,5,9].
            For i = GlobalSettings.ColorIndexes(0) To 2 Step -1
                GlobalSettings.ColorIndexes(i) = GlobalSettings.ColorIndexes(i - 1)
            Next i
            GlobalSettings.ColorIndexes(1) = iItem

            SetFrameMode(RefMode.Primary, My.Forms.GrdFrm, False)
            If My.Forms.PasswordForm IsNot Nothing Then
                SetFrameMode(RefMode.Primary, My.Forms.PasswordForm, False)
            End If

            For j = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(j).Status <> 0 Then
                    If RangeSolver.HasPanelName(j) Then
                        SetFrameMode(RefMode.Primary, GlobalSettings.OpenPanels(j), False)
                    End If
                End If
            Next j

            SetFrameMode(RefMode.Primary, GlobalSettings.LastOutputForm, False)
            SetFrameMode(RefMode.Primary, GlobalSettings.ActiveOutputForm, False)

            For j = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(j) IsNot Nothing Then
                    SetFrameMode(RefMode.Primary, GlobalSettings.OpenOutputForms(j), False)
                End If
            Next j

            ' Writes the count first, then one value per slot under a key formed from a table
            ' string and the slot number.
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(515626), CStr(GlobalSettings.ColorIndexes(0)), True)
            For i = 1 To GlobalSettings.ColorIndexes(0)
                ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(515653) & CStr(i), CStr(GlobalSettings.ColorIndexes(i)), True)
            Next i

        End Sub

        ''' <summary>
        ''' Rebuilds MarkerStyleIndexes from the procedures whose status is exactly 1, then passes
        ''' the forms to SetFrameMode with RefMode.Secondary.
        ''' </summary>
        Public Sub ResetSelection()

            ' The new array has slots 0 to 20, so it has room for 20 procedure numbers after the
            ' count in slot 0.
            GlobalSettings.MarkerStyleIndexes = New Integer(20) {}
            Dim iCount As Integer = 0
            Dim i, j, k As Integer

            For i = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(i).Status = 1 Then
                    iCount = iCount + 1
                    GlobalSettings.MarkerStyleIndexes(iCount) = i
                End If
            Next i
            GlobalSettings.MarkerStyleIndexes(0) = iCount

            SetFrameMode(RefMode.Secondary, My.Forms.GrdFrm, False)
            ' Unlike LoadOutline and PushRecentItem, this routine includes the password form only
            ' while its _isToolbarHidden flag is set.
            If My.Forms.PasswordForm IsNot Nothing Then
                If My.Forms.PasswordForm._isToolbarHidden Then
                    SetFrameMode(RefMode.Secondary, My.Forms.PasswordForm, False)
                End If
            End If

            For j = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(j).Status <> 0 Then
                    If RangeSolver.HasPanelName(j) Then
                        SetFrameMode(RefMode.Secondary, GlobalSettings.OpenPanels(j), False)
                    End If
                End If
            Next j

            SetFrameMode(RefMode.Secondary, GlobalSettings.LastOutputForm, False)
            SetFrameMode(RefMode.Secondary, GlobalSettings.ActiveOutputForm, False)

            For k = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(k) IsNot Nothing Then
                    SetFrameMode(RefMode.Secondary, GlobalSettings.OpenOutputForms(k), False)
                End If
            Next k

        End Sub

        ''' <summary>
        ''' Visits the same forms as ResetSelection, with the same _isToolbarHidden condition, but
        ''' uses ApplyFrameState instead of SetFrameMode.
        ''' </summary>
        Public Sub RefreshFrames()

            Dim i, j As Integer

            ApplyFrameState(My.Forms.GrdFrm)
            If My.Forms.PasswordForm IsNot Nothing Then
                If My.Forms.PasswordForm._isToolbarHidden Then
                    ApplyFrameState(My.Forms.PasswordForm)
                End If
            End If

            For i = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(i).Status <> 0 Then
                    If RangeSolver.HasPanelName(i) Then
                        ApplyFrameState(GlobalSettings.OpenPanels(i))
                    End If
                End If
            Next i

            ApplyFrameState(GlobalSettings.LastOutputForm)
            ApplyFrameState(GlobalSettings.ActiveOutputForm)

            For j = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(j) IsNot Nothing Then
                    ApplyFrameState(GlobalSettings.OpenOutputForms(j))
                End If
            Next j

        End Sub

        ''' <summary>
        ''' Reaches the form's members by name through CallByName, so frm can be any form that has
        ''' the member names read from the string table.
        ''' </summary>
        Public Sub ApplyFrameState(ByRef frm As Object)

            Dim iItem, iMenu, i As Integer
            ' A local copy is used, so setting oFrm to Nothing at the end leaves the caller's
            ' variable unchanged even though frm is ByRef.
            Dim oFrm As Object = frm

            ' First clears item slots 4 to 8: one property is set to False and the text property
            ' to an empty string. A separate member, read without an index, is also set to False.
            For iMenu = 4 To 8
                CallByName(CallByName(oFrm, StringTable.ReadString(515877), CallType.Get, iMenu), StringTable.ReadString(515896), CallType.Let, False)
                CallByName(CallByName(oFrm, StringTable.ReadString(515877), CallType.Get, iMenu), StringTable.ReadString(45512), CallType.Let, "")
            Next iMenu
            CallByName(CallByName(oFrm, StringTable.ReadString(275536), CallType.Get), StringTable.ReadString(515896), CallType.Let, False)

            ' Fills the item slots in order, starting at 4, with one slot for each open output
            ' form; slots for forms that are Nothing are skipped. Each filled slot is set to True
            ' and takes the form's Text, and the separate member is set to True once any form is
            ' found.
            iItem = 4
            For i = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(i) IsNot Nothing Then
                    Dim oItem As Object = CallByName(oFrm, StringTable.ReadString(515877), CallType.Get, iItem)
                    CallByName(oItem, StringTable.ReadString(515896), CallType.Let, True)
                    CallByName(oItem, StringTable.ReadString(45512), CallType.Let, GlobalSettings.OpenOutputForms(i).Text)
                    oItem = Nothing
                    CallByName(CallByName(oFrm, StringTable.ReadString(275536), CallType.Get), StringTable.ReadString(515896), CallType.Let, True)
                    iItem = iItem + 1
                End If
            Next i

            oFrm = Nothing

        End Sub

        ''' <summary>
        ''' Chooses the mode that is passed to SetFrameMode: Default by LoadOutline, Primary by
        ''' PushRecentItem and Secondary by ResetSelection.
        ''' </summary>
        Public Enum RefMode As Integer
            [Default] = 0
            Primary = 1
            Secondary = 2
        End Enum

    End Module
End Namespace
