' Writes report text into the notes rich text box, then adds the chart sections. With
' DegreesOfFreedom 2 it first adds optional X-bar, range and sequence-plot sections. It then loops
' over the views, builds a path label for each view, and adds a boxplot (DegreesOfFreedom 1) or a
' sequence plot (DegreesOfFreedom 2). SortOrder, HeSettings and InputPath are shared state that is
' rewritten before each step that follows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class ChartParameters

    Private Sub BuildReport()

        ' The active flag is cleared before anything is appended, so the report starts from an
        ' inactive sheet format.
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        Dim Strs() As String


        'Text start

        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(33))
        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(46))

        ' This block runs once, before the per-view loop, and sets SortOrder to 1 ahead of each
        ' chart routine.
        If DegreesOfFreedom = 2 Then
            If _chartParams.ShowXBARplot Then
                SortOrder = 1
                BuildXbarChart()
            End If
            If _chartParams.ShowRplot Then
                SortOrder = 1
                BuildRangeChart()
            End If


            'Seq Plot
            SortOrder = 1
            ' The section is added only when SelectionIndexes(1) is positive, and that value is
            ' then passed to SyncState as the count for TextLines.
            If SelectionIndexes(1) > 0 Then
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(138))
                HeSettings.PictureSizeFlag = 1


                ' For input type 1 the label is the first and last chart rows joined by table
                ' strings, and OutputPath is appended only when RowKeepMethod is nonzero. Any
                ' other input type uses OutputPath alone.
                If _chartParams.InputType = 1 Then

                    If _chartParams.CalcRows.RowKeepMethod = 0 Then
                        FileName = StringTable.ReadString(1149954) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last
                    Else
                        FileName = StringTable.ReadString(1149954) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last & OutputPath
                    End If

                Else
                    FileName = OutputPath
                End If
                HeSettings.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(SelectionIndexes(1), Headers(129) & FileName, 129, 130, 7, TextLines, SectionCount, Headers, RulerItems, SectionItems, HeSettings)
            End If
        End If


        ' The loop runs for views 1 through FilterMode and does nothing when FilterMode is below
        ' 1. For example, FilterMode 3 reads rFirst(1..3) and RLast(1..3).
        For ViewIndex = 1 To FilterMode

            'Boxplot
            If DegreesOfFreedom = 1 Then
                If _chartParams.InputType = 1 Then

                    If _chartParams.CalcRows.RowKeepMethod = 0 Then
                        InputPath = StringTable.ReadString(1149954) & _chartParams.CalcRows.rFirst(ViewIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(ViewIndex)
                    Else
                        InputPath = StringTable.ReadString(1149954) & _chartParams.CalcRows.rFirst(ViewIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(ViewIndex) & OutputPath
                    End If

                Else
                    ' With stage type 1 the view number is appended, so view 2 gives OutputPath,
                    ' then a table string, then "2".
                    If _chartParams.StageType = 1 Then
                        InputPath = OutputPath & StringTable.ReadString(946955) & ViewIndex
                    Else
                        InputPath = OutputPath
                    End If
                End If
                ' Under Option Strict Off, ZoomLevel acts as a Boolean, and any nonzero value
                ' draws the boxplot.
                If ZoomLevel Then
                    set_Box_Plot()
                End If
            End If

            'Seq Plot Layout
            SortOrder = 2
            ' SortOrder becomes 2 on every pass, even when no sequence plot follows.
            If DegreesOfFreedom = 2 Then
                If _chartParams.InputType = 1 Then

                    If _chartParams.CalcRows.RowKeepMethod = 0 Then
                        InputPath = StringTable.ReadString(1149954) & _chartParams.CalcRows.rFirst(ViewIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(ViewIndex)
                    Else
                        InputPath = StringTable.ReadString(1149954) & _chartParams.CalcRows.rFirst(ViewIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(ViewIndex) & OutputPath
                    End If

                Else
                    If _chartParams.StageType = 1 Then
                        InputPath = OutputPath & StringTable.ReadString(946955) & ViewIndex
                    Else
                        InputPath = OutputPath
                    End If
                End If
                'Plot
                If SelectionIndexes(2) > 0 Then
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(138))
                    HeSettings.PictureSizeFlag = 1
                    ' ReDim Strs(1) creates indexes 0 and 1. Only index 1 is filled, and SyncState
                    ' is called with a count of 1.
                    ReDim Strs(1)
                    ' The header is always appended, but note text is added only for views up to
                    ' SelectionIndexes(2). If that value is 2 and FilterMode is 3, view 3 gets the
                    ' header alone.
                    If SelectionIndexes(2) >= ViewIndex Then
                        Strs(1) = NoteLines(ViewIndex)
                        HeSettings.FirstSectionTitle = 1
                        Call AutoReportModule.SyncState(1, Headers(131) & InputPath, 131, 132, 7, Strs, SectionCount, Headers, RulerItems, SectionItems, HeSettings)
                    End If
                End If


                If GridCount Then
                    set_Seq_Plot()
                End If
            End If
        Next


    End Sub

End Class
End Namespace
