' Routes help requests to a separate help program. If a window with a given title is already open,
' the topic text is sent to it and that window is brought to the front; otherwise the program is
' started with the text. OpenHelpForEntry builds a topic from a procedure entry and passes it to
' OpenHelpTopic. VerifyHelpWindow only talks to a window that is already running.
Imports System.IO

Namespace Reporting
    Friend Module HelpLauncher
        'This modules supports communication with the Help Program. 

        Private Const HelpSystemDescription As String = "RENLEVO 2023 Help System" 'text must match the description entry in the .exe file of the help program
        Friend Const ExecutableFileName As String = "RENLEVO 2023 Help System.exe"
        Private Const ReceiveFormTitle As String = "Invisible RENLEVO 2023 .NET Help Receive Data Form" 'do not change this!

#Disable Warning BC42105, BC42106
        Public Sub OpenHelpTopic(ByRef s As String, Optional flags As Integer = 0)
#Enable Warning BC42105, BC42106
            'Show the help program by sending a message that includes the text s.

            Dim helpProgram As String = GlobalSettings.ExportFileName & StringTable.ReadString(198853)
            Dim hWnd As Integer
            Dim className As String = Nothing
            Dim windowTitle As String = StringTable.ReadString(1424483)
            hWnd = NativeMethods.FindWindow(className, windowTitle)
            ' A zero handle is taken to mean the help program is not running.
            If hWnd <> 0 Then
                windowTitle = StringTable.ReadString(1424526)
                ' The text goes to the window named by a second string-table title, while the
                ' window found above is the one brought forward.
                NativeMethods.SendTextToWindow(windowTitle, s)
                Dim result As Integer = NativeMethods.SetForegroundWindow(hWnd)
            Else
                Dim result As Integer = NativeMethods.StartProgram(helpProgram, s)
            End If
            ' Every requested topic is logged, whichever branch ran.
            GlobalSettings.CurrentLicenseInfo.ErrorLog.WriteEntry(s)

        End Sub


#Disable Warning BC42105, BC42106
        Public Sub OpenHelpForEntry(entryIndex As Integer, kind As HelpLauncher.HelpPageKind)
#Enable Warning BC42105, BC42106
            Dim sFile As String

            ' entryIndex selects an entry in GlobalSettings.ProcedureEntries. Dated and Timed
            ' share a separator and a number format and differ only in which number they append.
            ' Any other kind leaves sFile as Nothing.
            Select Case kind
                Case HelpLauncher.HelpPageKind.Plain
                    sFile = GlobalSettings.ProcedureEntries(entryIndex).HelpPath & StringTable.ReadString(306607)

                Case HelpLauncher.HelpPageKind.Dated
                    sFile = GlobalSettings.ProcedureEntries(entryIndex).HelpPath & StringTable.ReadString(78470) & Format(GlobalSettings.ProcedureEntries(entryIndex).DialogNumber, StringTable.ReadString(525706))

                Case HelpLauncher.HelpPageKind.Timed
                    sFile = GlobalSettings.ProcedureEntries(entryIndex).HelpPath & StringTable.ReadString(78470) & Format(GlobalSettings.ProcedureEntries(entryIndex).TemplateNumber, StringTable.ReadString(525706))

            End Select


            OpenHelpTopic(sFile)

        End Sub


        Public Sub VerifyHelpWindow()
            Dim hWnd As Integer
            Dim sText As String = Nothing
            Dim windowTitle As String = StringTable.ReadString(1424483)
            hWnd = NativeMethods.FindWindow(sText, windowTitle)
            ' Nothing is sent and nothing is started when no window is open.
            If hWnd <> 0 Then
                windowTitle = StringTable.ReadString(1424526)
                sText = StringTable.ReadString(201031)
                NativeMethods.SendTextToWindow(windowTitle, sText)
            End If
        End Sub


        ''' <summary>
        ''' Chooses which number, if any, OpenHelpForEntry appends to the entry's help path.
        ''' </summary>
        Friend Enum HelpPageKind
            Plain
            Dated
            Timed
        End Enum


    End Module
End Namespace
