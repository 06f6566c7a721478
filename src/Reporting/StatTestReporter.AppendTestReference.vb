' Appends explanatory definition entries for a statistical test result to the report holder Q,
' using two independent flags on the result set. When Design.Specify is nonzero, the test type
' picks a fixed sequence of string-table entries, and each sequence starts with the same string
' 17883. Then, when Design.StdInterface is nonzero, four update messages from GlobalSettings are
' appended as a separate block. All output goes through AutoReportModule.AddDefinitionParts or
' WriteBlankLine, so Q's definition list grows in call order and nothing is removed or reordered.
Namespace Reporting
Partial Module StatTestReporter
#Region "Interface"
    ''' <summary>
    ''' Design is only read here even though it is passed ByRef. Q is the holder whose AutoReport
    ''' definitions are extended, so entries already in it stay ahead of the new ones.
    ''' </summary>
    Public Sub AppendTestReference(ByRef Design As ResultHolder.ResultSet, _
                                   ByRef Q As Reporting2.HeType)
        ' A Specify of zero skips the whole test-reference block, but the wrap indent and the
        ' interface block below still run.
        If (Design.Specify <> 0) Then
            ' Only the listed TestType values produce entries. Values 18 and 19, anything above
            ' 26, and zero or negative values fall through with nothing appended, because there is
            ' no Case Else.
            Select Case Design.TestType
                Case 1
                    ' Each branch appends the shared string 17883 first, followed by one to four
                    ' strings specific to that test type, in the order written.
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1251827), 0, Q, 0)

                Case 2
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1252307), 0, Q, 0)

                Case 3
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1252787), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1253287), 0, Q, 0)

                Case 4
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1253619), 0, Q, 0)

                Case 5
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1253809), 0, Q, 0)

                Case 6
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1254399), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1254793), 0, Q, 0)

                Case 7
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1255193), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1255347), 0, Q, 0)

                Case 8
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1255557), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1255751), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1255947), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1256141), 0, Q, 0)

                Case 9
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1256178), 0, Q, 0)

                Case 10
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1256574), 0, Q, 0)

                Case 11
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1256842), 0, Q, 0)

                Case 12
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1257070), 0, Q, 0)

                Case 13
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1257314), 0, Q, 0)

                Case 14
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1257574), 0, Q, 0)

                Case 15
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1257940), 0, Q, 0)

                ' Test types 16 and 17 produce identical output.
                Case 16, 17
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258302), 0, Q, 0)

                ' Cases 20, 21 and 22 form a family: each ends with string 1258764, and cases 20
                ' and 22 also share 1258440 as their second entry, so editing those shared IDs
                ' changes all the affected types.
                Case 20
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258440), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258626), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258764), 0, Q, 0)

                Case 21
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1259150), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1259336), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258764), 0, Q, 0)

                Case 22
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258440), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1259482), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1258764), 0, Q, 0)
                    ' Only case 22 writes a blank line after its entries.
                    AutoReportModule.WriteBlankLine(Q)

                Case 23
                    ' Case 23 is the only branch that writes the blank line before the shared
                    ' 17883 entry rather than after its block.
                    AutoReportModule.WriteBlankLine(Q)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1259622), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1259894), 0, Q, 0)

                Case 24
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1260292), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1260620), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1260850), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1260986), 0, Q, 0)

                Case 25
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1261138), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1261362), 0, Q, 0)

                Case 26
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(17883), 0, Q, 0)
                    AutoReportModule.AddDefinitionParts(StringTable.ReadString(1261744), 0, Q, 0)

            End Select
        End If
        ' This is set on every call, even when no test-reference entries were appended. Because it
        ' is assigned after the Select, it is already in place when the interface messages below
        ' are added.
        Q.AutoReport.DefinitionWrapIndent = 3
        ' The interface block is controlled only by StdInterface, so it can appear without any
        ' test reference, for example when Specify is 0.
        If (Design.StdInterface <> 0) Then
            ' The empty entry acts as a separator only when earlier definitions exist. This covers
            ' entries from the Select above or entries already in Q. With zero definitions, the
            ' interface messages start the list with no leading empty entry.
            If (Q.AutoReport.NumDefinitions > 0) Then AutoReportModule.AddDefinitionParts("", 0, Q, 0)
            ' The messages are added in index order 77, 74, 75, 76. Message 77 is deliberately
            ' placed first, so reordering these lines changes the printed sequence.
            AutoReportModule.AddDefinitionParts(GlobalSettings.UpdateMessages(77), 0, Q, 0)
            AutoReportModule.AddDefinitionParts(GlobalSettings.UpdateMessages(74), 0, Q, 0)
            AutoReportModule.AddDefinitionParts(GlobalSettings.UpdateMessages(75), 0, Q, 0)
            AutoReportModule.AddDefinitionParts(GlobalSettings.UpdateMessages(76), 0, Q, 0)
        End If
    End Sub
#End Region ' Interface

End Module
End Namespace
