' Restores an auto-recovered workbook into the active form and controls that form's auto-recover
' timer. RecoverDocument starts from the form's last-saved file info and applies the recovery
' entry's name to it. It loads the workbook with the auto-recover flag raised only during the
' load, then updates the global file state and registers the current file.
Namespace Reporting
Partial Module ProcDataHelpers

   Public Sub RecoverDocument(ByRef xmlinfo As RecoverEntry)
      '************************************************************************************
      'Purpose:      This routine restores an automatically recovered document.
      'Arguments:    xmlinfo = recovery entry
      'Outputs:      None
      '************************************************************************************
      Dim recinfo As AppEnums.FileInfoType = CType(AppHost.Forms.GetActiveForm()._lastSavedFileInfo.Clone, AppEnums.FileInfoType)

      'Set recovery file name
      ParseFileInfo(xmlinfo.Name, recinfo, "")

      'Activate Auto Recover
      With AppHost.Forms.GetActiveForm()
         ._currentFile = CType(recinfo.Clone, AppEnums.FileInfoType)
         ' The flag is set before LoadWorkbookFile and cleared right after it, so it is true only
         ' while the recovery file loads.
         ._currentFile.AutoRecoverActive = True
         ._currentFile.AutoRecoverFileName = xmlinfo.Description

         .LoadWorkbookFile(False)
         ._currentFile.AutoRecoverActive = False
      End With

      'Reset variables
      GlobalSettings.CurrentFileInfoType.AutoRecoverActive = False
      GlobalSettings.CurrentFileInfoType.FileAutoRecovered = True

      'Reset xmlinfo.Description
      Call ImageFactory.psRenameFileExtensions(xmlinfo.Description, recinfo.AutoRecoverFileName)
      Call PathHelper.psResetFileInfoFileName(xmlinfo.Description)
      GlobalSettings.CurrentFileInfoType.AutoRecoverFileName = recinfo.AutoRecoverFileName
      Call RegisterCurrentFile()

      'Set RENLEVO Change & Save Flags
      GlobalSettings.SelectedRowIndex = 1
      GlobalSettings.ShowGridLines = False

   End Sub

   Public Sub UpdateAutoRecoverTimer()
      With AppHost.Forms.GetActiveForm()
         ' The setting is taken as minutes and converted to milliseconds, so 5 gives 300000.
         .GetTimer().Interval = GlobalSettings.SignificantDigits * 60000
         ' The timer runs only when DecimalPlaces is exactly 1; any other value stops it.
         If GlobalSettings.DecimalPlaces = 1 Then
            .GetTimer().Start()
         Else
            .GetTimer().Stop()
         End If
      End With
   End Sub

End Module
End Namespace
