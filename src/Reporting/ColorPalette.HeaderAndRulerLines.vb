' Writes already collected lines of text into a report output as a titled block, then applies a
' page layout to it. Both writers first switch the layout mode, cut the caller's line array to the
' printed count, set a title, emit each non-blank line and finish with ApplyReportLayout. They
' differ in where the title comes from, whether rows are appended between lines, and which block
' kind is chosen.
Namespace Reporting
Partial Module ColorPalette

#Region "Characteristics"


  Sub ResetLayout(ByRef NumCols As Integer, ByRef NumRows As Integer, ByRef PrintedData() As String)
  End Sub


  ''' <summary>
  ''' PrintedData(0) holds the title and entries 1 to NumRowsPrinted the body lines. Nothing is
  ''' written when NumRowsPrinted is zero or negative.
  ''' </summary>
  Sub WriteHeaderLines(ByRef NumRowsPrinted As Integer, ByRef PrintedData() As String, ByRef Out As Reporting2.HeType, Optional ByVal Multiple As Boolean = False)
    Dim J As Integer
    If NumRowsPrinted > 0 Then
      AutoReportModule.ApplyLayoutMode(1, 0)
      ' Because PrintedData is ByRef, this resizes the caller's array to exactly NumRowsPrinted.
      ' Later entries are dropped, and a short array is padded so the loop below stays in range.
      ReDim Preserve PrintedData(NumRowsPrinted)
      AutoReportModule.SetReportTitle(PrintedData(0), 0, Out)
      For J = 1 To NumRowsPrinted
        If Len(Trim(PrintedData(J))) > 0 Then AutoReportModule.WriteTextLine(PrintedData(J), 0, Out, False, "", StringTable.ReadString(50523), 3)
      Next J
      ' The block kind depends on the title first. A title equal to this string-table entry gets
      ' Default2 whatever Multiple is; otherwise Multiple picks Figure and the default picks
      ' ResidualStyle.
      If PrintedData(0) = StringTable.ReadString(201753) Then
        AutoReportModule.ApplyReportLayout(Out, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.Automatic, "", "",
            AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
      ElseIf Multiple Then
        AutoReportModule.ApplyReportLayout(Out, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.Automatic, "", "",
            AutoReportModule.BlockKind.Figure, ZENDEZO.Enums._Precision.[Double],
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
      Else
        AutoReportModule.ApplyReportLayout(Out, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.Automatic, "", "",
            AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.[Double],
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
      End If
    End If
  End Sub


  ''' <summary>
  ''' Unlike WriteHeaderLines, the title comes from InLine and every entry from 1 up is a body line.
  ''' The output may also split across pages, and the block kind is always Default2.
  ''' </summary>
  Sub WriteRulerLines(ByRef NumGraphs As Integer, ByRef InLine As String, ByRef GraphType As Integer, ByRef NumCols As Integer, ByRef PrintedData() As String, ByRef NumColsPrinted As Integer, ByRef NumRowsPrinted As Integer, ByRef VariableType As Reporting2.RulerType, ByRef ListTitle As String, ByRef Out As Reporting2.HeType)
    Dim J As Integer
    If NumColsPrinted > 0 Then
      AutoReportModule.ApplyLayoutMode(1, 0)
      ReDim Preserve PrintedData(NumColsPrinted)
      AutoReportModule.SetReportTitle(InLine, 0, Out)
      For J = 1 To NumColsPrinted
        If Len(Trim(PrintedData(J))) > 0 Then
          AutoReportModule.WriteTextLine(PrintedData(J), 0, Out, False, "", StringTable.ReadString(50523), 0)
          ' Rows are appended only when more than one column is printed, so a single entry
          ' produces one text line with no extra row.
          If NumColsPrinted > 1 Then AutoReportModule.AppendRow(Out)
        End If
      Next J
      Out.AutoReport.KeepReportTogetherOnOnePage = False
      AutoReportModule.ApplyReportLayout(Out, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.Automatic, "", "",
          AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End If
  End Sub

#End Region



End Module
End Namespace
