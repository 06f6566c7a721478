' Turns a numeric error code into explanatory text in a report. Each code from 1 to 21 selects a
' fixed sequence of string-table lookups, and each looked-up text is handed in order to
' AutoReportModule, which writes into the report object passed by reference. The shape of a case,
' such as how many calls it makes, which string identifiers it uses and which helper it calls, is
' the only thing that tells one code's output from another's. Codes 22 to 25 write nothing, and
' any other code makes a single AppendRow call.
Namespace Reporting
Module RegressionReport3
    ''' <summary>
    ''' Reads errorCode but never assigns it, so its ByRef passing changes nothing for the caller.
    ''' Report is passed on unchanged to every AutoReportModule call, so all of a case's output goes
    ''' into the caller's report, in the order the calls appear.
    ''' </summary>
    Public Sub ShowErrorDetails(ByRef errorCode As Integer, ByRef report As Reporting2.HeType)
        ' Each case passes zero as the second and fourth arguments to every AddFooterText call.
        ' Only the text varies, and sometimes it is an empty literal placed between two lookups.
        ' Adding a new code means adding a new case here; an unmatched code falls through to Case
        ' Else.
        Select Case errorCode
            Case 1
                AutoReportModule.AddFooterText(StringTable.ReadString(1187480), 0, report, 0)
            Case 2
                AutoReportModule.AddFooterText(StringTable.ReadString(1187890), 0, report, 0)
            Case 3
                AutoReportModule.AddFooterText(StringTable.ReadString(1169295), 0, report, 0)
            Case 4
                AutoReportModule.AddFooterText(StringTable.ReadString(1169631), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1170013), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1170351), 0, report, 0)
            Case 5
                AutoReportModule.AddFooterText(StringTable.ReadString(1170597), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1170779), 0, report, 0)
            Case 6
                AutoReportModule.AddFooterText(StringTable.ReadString(1171451), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1172039), 0, report, 0)
            Case 7
                AutoReportModule.AddFooterText(StringTable.ReadString(1172257), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1172859), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1173239), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1173607), 0, report, 0)
            Case 8
                ' Code 8 makes the same first three calls as code 4, with identifiers 1169631 and
                ' 1170013 around an empty text, but stops before code 4's last empty text and
                ' identifier 1170351. A change to one of these sequences does not carry over to
                ' the other.
                AutoReportModule.AddFooterText(StringTable.ReadString(1169631), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1170013), 0, report, 0)
            Case 9
                AutoReportModule.AddFooterText(StringTable.ReadString(1188282), 0, report, 0)
            Case 10
                AutoReportModule.AddFooterText(StringTable.ReadString(1188630), 0, report, 0)
            Case 11
                AutoReportModule.AddFooterText(StringTable.ReadString(1174711), 0, report, 0)
            Case 12
                AutoReportModule.AddFooterText(StringTable.ReadString(1175347), 0, report, 0)
            Case 13
                ' Identifier 17883 opens codes 13 to 17 and 19 to 21. Changing that single
                ' string-table entry alters the first line of all eight of these messages at once.
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1175557), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1176215), 0, report, 0)
            Case 14
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1176583), 0, report, 0)
            Case 15
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1188982), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1178039), 0, report, 0)
            Case 16
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1178491), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1178917), 0, report, 0)
            Case 17
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1179339), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1179797), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1180537), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1180620), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1181184), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1181213), 0, report, 0)
            Case 18
                ' Code 18 is the only case that calls WriteRow3 instead of AddFooterText. That
                ' call makes one row from identifier 1181441 and identifier 50523, passing two
                ' False flags, an empty text and zero as the other arguments.
                AutoReportModule.WriteRow3(StringTable.ReadString(1181441), 0, report, False, False, "", StringTable.ReadString(50523), 0)
            Case 19
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1181659), 0, report, 0)
            Case 20
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1182207), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1182669), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1183497), 0, report, 0)
                AutoReportModule.AddFooterText("", 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1184125), 0, report, 0)
            Case 21
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, report, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1189878), 0, report, 0)
            ' Codes 22, 23, 24 and 25 are matched by their own empty cases, so they add nothing to
            ' the report. Without these cases they would reach Case Else and call AppendRow.
            Case 22

            Case 23

            Case 24

            Case 25

            Case Else
                ' This branch covers zero, negative codes and any code above 25. It adds no
                ' string-table text, only the single AppendRow call on the report.
                AutoReportModule.AppendRow(report)
        End Select
    End Sub
End Module
End Namespace
