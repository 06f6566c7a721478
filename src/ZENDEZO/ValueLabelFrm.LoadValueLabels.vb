' Lets the user pick a value label file through the shared open dialog and import its lists into
' the active grid form, giving each list a unique name that ends with the file name. Imported
' lists are cloned into the form's export options and can also be shown in an optional list box,
' and the outcome is reported in a message box. A second routine scans the active sheet's rows for
' value labels of the form "NAME:<text>" that match a given text without regard to case, and
' collects the matching variables' names. A help handler opens the shortcuts help page.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Reporting

Namespace ZENDEZO
Partial Public Class ValueLabelFrm
	Inherits System.Windows.Forms.Form

 Friend Shared Sub LoadValueLabels(Optional ByRef targetList As System.Windows.Forms.ListBox = Nothing)

Dim FileInfo As AppEnums.FileInfoType
' Name has eleven slots (0 to 10), all cleared before parsing; slot 6 supplies the file name used
' in every message below.
FileInfo.Name = New String(10) {}

Dim Temp As String
Dim i1, i As Integer
Dim Failed As Boolean
Dim ValueLabelLists As AppEnums.ExportOptions
Dim i2 As Integer
Dim frm As GrdFrm

For i = 0 To 10
    FileInfo.Name(i) = ""
Next i

i1 = 1

Try
    If (GlobalSettings.CurrentFileInfoType.Directory <> "") Then
        GlobalSettings.OpenDataFileDialog.InitialDirectory = GlobalSettings.CurrentFileInfoType.Directory
    End If
    GlobalSettings.OpenDataFileDialog.Title = "Open Value Label File"
    GlobalSettings.OpenDataFileDialog.Filter = "Value Label Files (*.nvl)|*.nvl"
    GlobalSettings.OpenDataFileDialog.DereferenceLinks = True
    GlobalSettings.OpenDataFileDialog.AddExtension = True
    GlobalSettings.OpenDataFileDialog.CheckFileExists = True
    GlobalSettings.OpenDataFileDialog.AutoUpgradeEnabled = True
    GlobalSettings.OpenDataFileDialog.FileName = ""
    ' If the dialog is cancelled, nothing is imported and no message is shown.
    If (GlobalSettings.OpenDataFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
        Temp = SeriesModule.TrimSurroundingChars(GlobalSettings.OpenDataFileDialog.FileName)
        ProcDataHelpers.ParseFileInfo(Temp, FileInfo, "-of" + " " + "-" + "-" + " " + "-vl" + " " + "-qu")
        ' ImportSheetInfo fills ValueLabelLists and sets Failed; lists are added only when Failed
        ' stays False.
        ProcDataHelpers.ImportSheetInfo(ValueLabelLists, Temp, Failed)
        If (Failed = False) Then
            frm = AppHost.Forms.GetActiveForm()
            If (ValueLabelLists.Count > 0) Then
                For i = 1 To ValueLabelLists.Count
                    i1 = 1
                    Temp = ValueLabelLists.Lists(i).Name + " (" + ListSamples.Quote(FileInfo.Name(6), True)
                    ' The first candidate is the list name plus " (" and the quoted file name. On
                    ' a clash, i1 becomes 2, then 3, and so on, and a table string plus the
                    ' counter is inserted after the name until IsLabelNameUnique accepts the
                    ' result.
                    Do While (Not LabelFormatter.IsLabelNameUnique(Temp, 0))
                        i1 = i1 + 1
                        Temp = ValueLabelLists.Lists(i).Name + StringTable.ReadString(78470) + CStr(i1) + " (" + ListSamples.Quote(FileInfo.Name(6), True)
                    Loop
                    ValueLabelLists.Lists(i).Name = Temp
                    LabelFormatter.SetLastLabelName(Temp)
                    ' A clone is stored at index _exportOptions.Count, so the form does not share
                    ' list objects with ValueLabelLists.
                    frm._exportOptions.Lists(frm._exportOptions.Count) = ValueLabelLists.Lists(i).Clone
                    Temp = frm._exportOptions.Lists(frm._exportOptions.Count).Name

                    ' targetList is optional; when it is omitted, only the form's export options
                    ' receive the list.
                    If (Not targetList Is Nothing) Then
                        i2 = targetList.Items.Add(frm._exportOptions.Lists(frm._exportOptions.Count).Name)
                    End If
                Next i
                frm._exportOptions.IsEmpty = True

                MsgBox(CStr(ValueLabelLists.Count) + " number of value label lists were added from the file " + ListSamples.Quote(FileInfo.Name(6), False) + StringTable.ReadString(201514), MsgBoxStyle.OkOnly)
            Else
                MsgBox("No value label lists found in the file " + ListSamples.Quote(FileInfo.Name(6), False) + StringTable.ReadString(201514), MsgBoxStyle.OkOnly)
            End If
        Else
            MsgBox("Error: Problem opening file " + ListSamples.Quote(FileInfo.Name(6), False) + StringTable.ReadString(201514), MsgBoxStyle.OkOnly)
        End If
    End If

Catch ex As Exception
    ' Any exception from the dialog or the import ends here with the same message as a failed
    ' import.
    MsgBox("Error: Problem opening file " + ListSamples.Quote(FileInfo.Name(6), False) + StringTable.ReadString(201514), MsgBoxStyle.OkOnly)
End Try
End Sub


 ''' <summary>
 ''' Count is incremented from whatever value the caller passes in, and FoundValues is grown with
 ''' ReDim Preserve, so earlier entries are kept and new names start at index Count+1.
 ''' </summary>
 Private Sub CollectMatchingNames(ByVal TextToFind As String, ByRef Count As Integer, ByRef FoundValues() As String)

Dim k As Integer
Dim NamePart As String
Dim Valueinfo As AppEnums.VarInfoType

For k = 1 To GlobalSettings.FirstRowIndex
    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Four, k, Valueinfo)

    Valueinfo.ValueLabel = CStr(ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Four, k))
    If (InStr(Valueinfo.ValueLabel, TextToFind) <> 0) Then
        ' For example, "NAME:Age " with TextToFind "age" becomes "Age " after the first five
        ' characters are dropped, then "Age" once one trailing space is removed, which matches.
        If (UCase(VB.Left(Valueinfo.ValueLabel, 5)) = "NAME:") Then

            NamePart = VB.Right(Valueinfo.ValueLabel, Len(Valueinfo.ValueLabel) - 5)
            If (VB.Right(NamePart, 1) = " ") Then
                NamePart = VB.Left(NamePart, Len(NamePart) - 1)
            End If
            If (UCase(NamePart) = UCase(TextToFind)) Then

                Count = Count + 1
                ReDim Preserve FoundValues(Count)
                ' The Zero setting reads the same row again to get the variable's name, which is
                ' what gets collected.
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Zero, k, Valueinfo)
                FoundValues(Count) = Valueinfo.Name
            End If
        End If
    End If
Next k
End Sub

 Private Sub OnHelpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Shortcuts)
End Sub
End Class
End Namespace
