' Builds one section of a group sequential report for look GS and writes it into the shared Report
' object through AutoReportModule. When ReportMode is 0, it writes a title and heading block once.
' It then writes one seven-column row per group from 1 to GroupCount. Which spending arrays of
' _looks(GS) fill a row depends on _looks(0).GSDesign, the GS look's BE.TestDirection and
' ReportType. Heading text, names and the design code come from _looks(0), while row figures come
' from _looks(GS). The row count goes back through R, and a closing layout call runs in every mode
' after all content is appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

#Region " Group Sequential Routines" ''''''''''''''''''''''''''''''''''''''''''

  ''' <summary>
  ''' ReportType picks the title and the names shown. For designs 3, 4, 6, 7 and 9 it also picks
  ''' which arrays fill the rows. GS is the index of the look being tabulated and decides which rows
  ''' are marked as lying beyond it. In ReportMode 0, R is reset and on return holds the number of
  ''' rows written: GroupCount when that is at least 1, otherwise 0. In the other mode R keeps the
  ''' caller's value.
  ''' </summary>
  Private Sub WriteReport(ReportType As Integer, GS As Integer, ByRef R As Integer)

    ' Crv is 0 until the heading block has been written, then 1 for the rest of the loop.
    Dim Crv As Integer
    Dim i As Integer
    Dim FT() As String
    Dim ST() As String
    Dim HT() As String
    Dim TT() As String
    Dim C As Integer

    ' ReportMode 0 produces the full table; any other value writes only a title and a short
    ' message in the Else branch.
    If ReportMode = 0 Then
      Crv = 0
      R = 0
      ' Clears slot 0 of BE.LoSpentCum on the GS look before rows are formatted; the loop below
      ' only reads slots 1 to GroupCount.
      _looks(GS).BE.LoSpentCum(0) = 0
      ' One pass per group, so every array indexed by i must hold at least GroupCount + 1 entries.
      ' With GroupCount 0 the body never runs, so neither heading nor rows are written.
      For i = 1 To GroupCount
        ' True only on the first pass, since afterwards R is at least 1 and Crv is 1. VB Or
        ' evaluates both sides, which is harmless for two plain comparisons. For GroupCount 3,
        ' pass 1 writes the heading and a row, and passes 2 and 3 write rows only.
        If R = 0 Or Crv = 0 Then
          Crv = 1
          ' The title text depends on ReportType and always ends with the look number GS; a
          ' ReportType outside 0 to 3 writes no title line.
          Select Case ReportType
            Case 0
              AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & GS.ToString, 0, Report)
            Case 1
              AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & GS.ToString, 0, Report)
            Case 2
              AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & GS.ToString, 0, Report)
            Case 3
              AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & GS.ToString, 0, Report)
          End Select
          ' RunningTotal uses TotalFormat, the same format the rows use for their spent columns 2
          ' and 3.
          AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Report, 3)

          ' Names come from _looks(0), not _looks(GS). ReportType 3 lists both the BE and BH
          ' names, types 0 and 1 list only BE, and type 2 lists only BH.
          Select Case ReportType
            Case 0
              AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, Report, 3)
            Case 1
              AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
            Case 2
              AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
            Case 3
              AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
              AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
          End Select

          ' Four heading rows are built in 13-slot arrays, but only slots 0 to 6 are passed on,
          ' matching the seven row columns; slots 7 to 12 are set empty and never read.
          ReDim FT(12)
          FT(0) = StringTable.ReadString(525666)
          FT(1) = StringTable.ReadString(294841)
          FT(2) = StringTable.ReadString(294841)
          FT(3) = StringTable.ReadString(294841)
          FT(4) = StringTable.ReadString(1122165)
          FT(5) = StringTable.ReadString(294841)
          FT(6) = StringTable.ReadString(941689)
          FT(7) = ""
          FT(8) = ""
          FT(9) = ""
          FT(10) = ""
          FT(11) = ""
          FT(12) = ""

          ReDim ST(12)
          ST(0) = StringTable.ReadString(525666)
          ST(1) = StringTable.ReadString(294841)
          ST(2) = StringTable.ReadString(294841)
          ST(3) = StringTable.ReadString(294841)
          ST(4) = StringTable.ReadString(1122186)
          ST(5) = StringTable.ReadString(1123190)
          ST(6) = StringTable.ReadString(1123213)
          ST(7) = ""
          ST(8) = ""
          ST(9) = ""
          ST(10) = ""
          ST(11) = ""
          ST(12) = ""

          ReDim HT(12)
          HT(0) = StringTable.ReadString(525666)
          HT(1) = StringTable.ReadString(193437)
          HT(2) = StringTable.ReadString(193460)
          HT(3) = StringTable.ReadString(1123213)
          HT(4) = StringTable.ReadString(1122228)
          HT(5) = StringTable.ReadString(193460)
          HT(6) = StringTable.ReadString(1123190)
          HT(7) = ""
          HT(8) = ""
          HT(9) = ""
          HT(10) = ""
          HT(11) = ""
          HT(12) = ""

          ReDim TT(12)
          TT(0) = StringTable.ReadString(193426)
          TT(1) = StringTable.ReadString(1122249)
          TT(2) = StringTable.ReadString(1123236)
          TT(3) = StringTable.ReadString(193460)
          TT(4) = StringTable.ReadString(1123259)
          TT(5) = StringTable.ReadString(1123236)
          TT(6) = StringTable.ReadString(193460)
          TT(7) = ""
          TT(8) = ""
          TT(9) = ""
          TT(10) = ""
          TT(11) = ""
          TT(12) = ""

          ' The FT heading row is written only for designs 2, 3, 5, 6, 8 and 9, so designs 1, 4
          ' and 7 start their heading with the ST row.
          Select Case _looks(0).GSDesign
            Case 2, 3, 5, 6, 8, 9
              AutoReportModule.Invoke(FT(0), 0, FT(1), 0, FT(2), 0, FT(3), 0, FT(4), 0, FT(5), 0, FT(6), 0, Report)
          End Select
          ' ST, HT and TT are always written in this order after FT, so the heading block has
          ' three or four rows.
          AutoReportModule.Invoke(ST(0), 0, ST(1), 0, ST(2), 0, ST(3), 0, ST(4), 0, ST(5), 0, ST(6), 0, Report)
          AutoReportModule.Invoke(HT(0), 0, HT(1), 0, HT(2), 0, HT(3), 0, HT(4), 0, HT(5), 0, HT(6), 0, Report)
          AutoReportModule.Invoke(TT(0), 0, TT(1), 0, TT(2), 0, TT(3), 0, TT(4), 0, TT(5), 0, TT(6), 0, Report)

        End If
        ' RowBuffer is reallocated each pass, so no cell carries over from the previous group.
        ' Cells 7 to 10 are never filled. Any of cells 1 to 6 that no branch below assigns stays
        ' Nothing when passed to AppendValues.
        ReDim RowBuffer(10)
        RowBuffer(0) = i.ToString
        ' Groups past the current look GS get a suffix string. For GS 2 and GroupCount 4, rows 3
        ' and 4 are marked.
        If i > GS Then RowBuffer(0) = RowBuffer(0) & StringTable.ReadString(1122314)
        ' Every branch uses the same columns: 1 is InfoPropsAct in PropsFormat, 2 and 3 are
        ' incremental and cumulative spent values in TotalFormat, 4 is NominalLevel in
        ' _markerStyle, and 5 and 6 are incremental and cumulative percentages in _gridFormat.
        ' Only the arrays and the BE or BH source differ. A GSDesign outside 1 to 9 fills no data
        ' cells.
        Select Case _looks(0).GSDesign
          ' Design 1 uses the BE Lo arrays whatever ReportType and TestDirection are.
          Case 1
            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentInc(i), TotalFormat)
            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentCum(i), TotalFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctInc(i), _gridFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctCum(i), _gridFormat)

          ' Design 2 uses the BE Tot arrays whatever ReportType and TestDirection are.
          Case 2
            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)
          Case 3
            ' With TestDirection 1, ReportType 1 takes BE Hi and ReportType 2 takes BH Lo. With
            ' TestDirection 0 the bounds swap to BE Lo and BH Hi. ReportType 3 takes BE Tot in
            ' both directions. ReportType 0, or a TestDirection other than 0 or 1, fills no data
            ' cells.
            Select Case _looks(GS).BE.TestDirection
              Case 1
                Select Case ReportType
                  Case 1
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctCum(i), _gridFormat)
                  Case 2
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BH.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentPctCum(i), _gridFormat)

                  Case 3
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
                    ' For ReportType 3, column 4 shows a fixed string on group 1 only and is blank
                    ' on every later group, so no NominalLevel appears in these rows.
                    Select Case i
                      Case 1
                        RowBuffer(4) = StringTable.ReadString(947823)
                      Case 2
                        RowBuffer(4) = ""
                      Case Else
                        RowBuffer(4) = ""
                    End Select
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)

                End Select

              ' The mirror of the TestDirection 1 branch: the Hi and Lo arrays trade places
              ' between BE and BH, while the ReportType 3 rows stay identical.
              Case 0
                Select Case ReportType
                  Case 1
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctCum(i), _gridFormat)
                  Case 2
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BH.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentPctCum(i), _gridFormat)

                  Case 3
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
                    Select Case i
                      Case 1
                        RowBuffer(4) = StringTable.ReadString(947823)
                      Case 2
                        RowBuffer(4) = ""
                      Case Else
                        RowBuffer(4) = ""
                    End Select
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)
                End Select
            End Select

          ' Designs 4 and 7 fill cells only for ReportType 0, taking BE Hi for TestDirection 1 and
          ' BE Lo for TestDirection 0. Every other ReportType leaves cells 1 to 6 unassigned.
          Case 4, 7
            Select Case _looks(GS).BE.TestDirection
              Case 1
                If ReportType = 0 Then
                  RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                  RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentInc(i), TotalFormat)
                  RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentCum(i), TotalFormat)
                  RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                  RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctInc(i), _gridFormat)
                  RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctCum(i), _gridFormat)
                End If
              Case 0
                If ReportType = 0 Then
                  RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                  RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentInc(i), TotalFormat)
                  RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentCum(i), TotalFormat)
                  RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                  RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctInc(i), _gridFormat)
                  RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctCum(i), _gridFormat)
                End If
            End Select

          ' Designs 5 and 8 use BE Tot for every ReportType and direction.
          Case 5, 8
            RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
            RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
            RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
            RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
            RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
            RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)

          ' Designs 6 and 9 repeat the design 3 mapping exactly, including the fixed column 4 text
          ' on group 1 for ReportType 3.
          Case 6, 9

            Select Case _looks(GS).BE.TestDirection
              Case 1
                Select Case ReportType
                  Case 1
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.HiSpentPctCum(i), _gridFormat)
                  Case 2
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BH.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BH.LoSpentPctCum(i), _gridFormat)

                  Case 3
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
                    Select Case i
                      Case 1
                        RowBuffer(4) = StringTable.ReadString(947823)
                      Case 2
                        RowBuffer(4) = ""
                      Case Else
                        RowBuffer(4) = ""
                    End Select
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)
                End Select
              Case 0
                Select Case ReportType
                  Case 1
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BE.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.LoSpentPctCum(i), _gridFormat)
                  Case 2
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentCum(i), TotalFormat)
                    RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GS).BH.NominalLevel(i), _markerStyle)
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BH.HiSpentPctCum(i), _gridFormat)

                  Case 3
                    RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GS).InfoPropsAct(i), PropsFormat)
                    RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentInc(i), TotalFormat)
                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentCum(i), TotalFormat)
                    Select Case i
                      Case 1
                        RowBuffer(4) = StringTable.ReadString(947823)
                      Case 2
                        RowBuffer(4) = ""
                      Case Else
                        RowBuffer(4) = ""
                    End Select
                    RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctInc(i), _gridFormat)
                    RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GS).BE.TotSpentPctCum(i), _gridFormat)
                End Select
            End Select

        End Select
        ' R counts appended rows; because it was reset before the loop, after the last pass it
        ' equals GroupCount and goes back to the caller.
        R = R + 1
        ' Cells 0 to 6 are appended in column order, lining up with the seven-entry heading rows
        ' written above.
        AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
      Next i

      ' The footer appears only when some rows carry the beyond-GS suffix, which happens exactly
      ' when GS is below GroupCount.
      If GS < GroupCount Then
        AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Report, 0)
      End If

    Else

      C = 0
      C = 1
      ' Non-zero ReportMode writes a title, an empty line and one message line instead of the
      ' table, with no rows and no change to R.
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
      AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
      AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Report, 3)

    End If

    ' Runs in both modes as the last step and lays out everything appended to Report above, so any
    ' new content must be added before this call.
    AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

  End Sub

#End Region ' Group Sequential Routines

End Class
End Namespace
