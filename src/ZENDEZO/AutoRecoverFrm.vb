' Fills a checked list with auto-recover entries the first time the form loads, labelling each
' with its file name and the creation time of the file at its Description path. The Recover button
' opens every checked entry, then removes those entries and closes the form once the list is
' empty. The Close button asks whether to keep the extra data files before closing.
Imports Reporting

Namespace ZENDEZO


Public NotInheritable Class AutoRecoverFrm


    ''' <summary>
    ''' Set to True at the end of the first Load pass, so the list is filled only once even if Load
    ''' fires again.
    ''' </summary>
    Private CanClose As Boolean
    Friend _pendingCount As Integer
    ''' <summary>
    ''' The loop below reads indices 1 through _pendingCount, so element 0 is never read here.
    ''' </summary>
    Friend _recoverItems(0) As ProcDataHelpers.RecoverEntry


    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GetListOfFiles(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        If Not CanClose Then

            ImageFactory.ResetFormBorder(Me, False)

            ChartHelpers.AlignFormTo(3, My.Forms.GrdFrm, Me)

            PictureBoxNC1.Image = ImageFactory.ChangeIconColor(PictureBoxNC1.Image, 1, True)

            Call ProcDataHelpers.PruneStaleRecords(_pendingCount, _recoverItems)

            For I = 1 To _pendingCount

                'Create a temp entry to take each one of the arguments
                Dim TempArg As New ProcDataHelpers.RecoverEntry

                With _recoverItems(I)
                    TempArg.Name = .Name
                    TempArg.Description = .Description

                    'Take the File type from name
                    Dim TempFileType As AppEnums.FileInfoType = CType(My.Forms.GrdFrm._lastSavedFileInfo.Clone, AppEnums.FileInfoType)
                    ProcDataHelpers.ParseFileInfo(.Name, TempFileType, "")
                    ' RENLEVO_8 and Untitled names are shown flush, and every other type gets two
                    ' leading spaces, which indents it in the list.
                    Select Case TempFileType.Type
                        Case Values._FileList.RENLEVO_8, Values._FileList.Untitled
                            TempArg.Text = ListSamples.Quote(TempFileType.Name(3), False)
                        Case Else
                            TempArg.Text = "  " & ListSamples.Quote(TempFileType.Name(3), False)
                    End Select

                    ' The time shows hours, minutes and seconds, then the month abbreviation, the
                    ' day and the four-digit year.
                    TempArg.Text &= " -- " & Format(My.Computer.FileSystem.GetFileInfo(.Description).CreationTime, "HH:mm:ss  MMM-dd-yyyy") & ""

                End With


                ' Added as checked, so every entry is selected for recovery by default.
                CheckedListBox_AutoRecover.Items.Add(TempArg, True)
            Next I

            System.Media.SystemSounds.Exclamation.Play()

            CanClose = True
        End If

    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Recover.Click
        Call RecoverSelectedFiles()
    End Sub
    Private Sub RecoverBrokenExe(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Close.Click
        ' With an empty list the button does nothing and the form stays open.
        If CheckedListBox_AutoRecover.Items.Count > 0 Then
            Dim Answer As DialogResult

            Dim Question As String = "Would you like to keep the Extra Data Files created in these folders?"
            Question &=
                ControlChars.NewLine & ControlChars.NewLine &
                ControlChars.Tab & "If you want to keep these files, and the folders they are in, " &
                "click the ""Yes"" button." &
                ControlChars.NewLine & ControlChars.NewLine &
                ControlChars.Tab & "If you want to remove these files, and these folders, " &
                "click the ""No"" button." & ControlChars.NewLine & ControlChars.NewLine &
                " (You can turn on this reminder in the Prefrences menu.)"
            Answer = MessageBox.Show(Question, "Save Extra Files? [Default]", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            ' Yes closes and keeps the files. No falls through to erase them and then close.
            ' Cancel or any other result leaves the form open.
            Select Case Answer

                Case DialogResult.Yes
                    'Close
                    Me.Close()
                    Exit Sub
                Case DialogResult.No
                Case Else
                    Exit Sub
            End Select


            'Erase Extra Files and Then Close Window
            ProcDataHelpers.UpdateRecoveryFile(True)
            Me.Close()


        End If

    End Sub


    Private Sub RecoverSelectedFiles()

        ' Sized to CheckedItems.Count + 1 because TempArgs is incremented before each store. For
        ' example, three checked items land in Temp(1) to Temp(3).
        Dim Temp(CheckedListBox_AutoRecover.CheckedItems.Count) As ProcDataHelpers.RecoverEntry

        Dim TempArgs As Integer = 0

        ' Removal is put off to the second loop because changing Items while enumerating
        ' CheckedItems would break the enumeration.
        For Each Item As ProcDataHelpers.RecoverEntry In CheckedListBox_AutoRecover.CheckedItems

            Dim TempArgs2 As ProcDataHelpers.RecoverEntry = CType(Item, ProcDataHelpers.RecoverEntry)

            ' The current workbook is replaced only when it is Untitled, SelectedRowIndex is 0 and
            ' exactly one item is checked. Otherwise each entry is launched in a new process, with
            ' Name and Description passed as two quoted arguments.
            If My.Forms.GrdFrm._currentFile.Type = Values._FileList.Untitled And
               GlobalSettings.SelectedRowIndex = 0 And
               CheckedListBox_AutoRecover.CheckedItems.Count = 1 Then
                ' replace current workbook
                ProcDataHelpers.RecoverDocument(TempArgs2)
            Else
                'Open New Application
                Call Process.Start(GlobalSettings.ExportFileName & "RENLEVO """ & GlobalSettings.SourceFilePath & """", """" & TempArgs2.Name & """ """ & TempArgs2.Description & """")
            End If

            TempArgs = TempArgs + 1

            Temp(TempArgs) = TempArgs2

            ChartHelpers.PollForCancel()

        Next Item

        For I = 1 To TempArgs

            CheckedListBox_AutoRecover.Items.Remove(Temp(I))

        Next I

        ' Unchecked entries stay listed, so the form remains open until they are recovered or
        ' closed.
        If CheckedListBox_AutoRecover.Items.Count = 0 Then
            Me.Close()
            Exit Sub
        End If


    End Sub


End Class
End Namespace
