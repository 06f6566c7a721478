' Gives each procedure entry a group number based on its index. Also rewrites a string through a
' fixed chain of substitutions, with every pattern and replacement read from the string table.
Namespace Reporting
Partial Module RibbonBuilder

    Public Sub Touch()
    End Sub

    Public Sub InitializeCharClasses()

        Dim i As Int32

        ' Index 0 is skipped. Entries 264–281 and 283–285 get group 2, entry 90 gets group 1, and
        ' every other index, including 282, gets 0.
        For i = 1 To GlobalSettings.MaxProcedureCount
            Select Case i
                Case 264 To 281, 283 To 285
                    GlobalSettings.ProcedureEntries(i).GroupNum = 2
                Case 90
                    GlobalSettings.ProcedureEntries(i).GroupNum = 1
                Case Else
                    GlobalSettings.ProcedureEntries(i).GroupNum = 0
            End Select

        Next
    End Sub


    Friend Function NormalizeText(ByVal Qua As String) As String

        Dim QS As String

        ' Each Replace runs on the previous result, so reordering these lines can change the
        ' output; two of the patterns are deleted outright.
        QS = Replace(Qua, StringTable.ReadString(1753), StringTable.ReadString(295317))
        QS = Replace(QS, StringTable.ReadString(1714945), StringTable.ReadString(295317))
        QS = Replace(QS, StringTable.ReadString(49839), StringTable.ReadString(295317))
        QS = Replace(QS, StringTable.ReadString(201028), "")
        QS = Replace(QS, StringTable.ReadString(37525), StringTable.ReadString(295317))
        QS = Replace(QS, StringTable.ReadString(37224), "")
        QS = Replace(QS, StringTable.ReadString(50523), StringTable.ReadString(78470))
        QS = Replace(QS, StringTable.ReadString(202338), StringTable.ReadString(306623))

        NormalizeText = QS

    End Function


End Module
End Namespace
