Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    ''' <summary>
    ''' The step LoadRecords ends with, right after the report document is reset, where the other
    ''' procedures set up their report rulers: the tables' rulers RulerArray1, 0 to 13 as it is
    ''' sized, which the table writers and the plot sections read and nothing else fills, in
    ''' AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeTableData()
        RulerArray1 = AutoReportModule.PlainRulers(13)
    End Sub

    ''' <summary>
    ''' A reserved step before the residual probability plot: the plot's panel slots (Int113 and
    ''' Int114) are set just before it and read by the plot itself, and nothing is left for it to
    ''' do.
    ''' </summary>
    Private Sub Reserved()
    End Sub

    ''' <summary>
    ''' The text of a term code of the surface model: characters 1 and 3 are the indexes of its two
    ''' variables in names, characters 2 and 4 their powers. A power other than the one the report
    ''' leaves bare (string 28406) is put after its variable as ParseLine writes it; the two parts
    ''' are joined as ParseLine joins them. A variable index of 0 or past names gives no part.
    ''' </summary>
    Private Sub ResolveCodeText(ByVal code As String, ByRef text As String, ByVal names() As String)
        Dim parts(2) As String
        Dim k, index As Integer
        text = ""
        For k = 1 To 2
            index = CInt(Val(Mid(code, 2 * k - 1, 1)))
            If names IsNot Nothing AndAlso index > 0 AndAlso index <= UBound(names) Then
                parts(k) = names(index)
                If Mid(code, 2 * k, 1) <> "" And Mid(code, 2 * k, 1) <> StringTable.ReadString(28406) Then
                    parts(k) = parts(k) & StringTable.ReadString(392393) & Mid(code, 2 * k, 1)
                End If
            End If
        Next k
        If parts(1) <> "" And parts(2) <> "" Then
            text = parts(1) & StringTable.ReadString(195739) & parts(2)
        Else
            text = parts(1) & parts(2)
        End If
    End Sub

    ''' <summary>The report table written first when its panel flag (Int96) is set.</summary>
    Private Sub WriteSeriesTable()
        ' Stand-in: the first commit holds no part of this table and nothing beside its caller says what it holds.
        Throw New NotSupportedException("GridSolver.WriteSeriesTable")
    End Sub

    ''' <summary>The report section written second when its panel flag (Int95) is set.</summary>
    Private Sub BuildReport()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("GridSolver.BuildReport")
    End Sub

    ''' <summary>The report section written after the row passes when its panel flag (Int92) is set.</summary>
    Private Sub WriteMainSection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("GridSolver.WriteMainSection")
    End Sub

End Class
End Namespace
