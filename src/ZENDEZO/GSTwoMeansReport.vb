' Writes one group's spending table into the shared Report object, one row per look, with the
' InfoPropsAct value, incremental and cumulative spending, nominal level and two percentage
' columns. A header block is written once, before the first row: a title, the accumulator value,
' the boundary names and three or four header rows. A footer follows when the group is not the
' last. Which BE or BH series (Lo, Hi or Tot) fills the columns depends on the first look's design
' code, the group look's test direction and the subreport number. When OutputMode is not zero a
' short message replaces the table, and both paths end with the same keep-together layout call on
' Report.
Imports Reporting

Namespace ZENDEZO
  Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' SubReportNum (0 to 3) picks the title, the boundary-name labels and, for several designs,
    ''' which series fills the columns. Group indexes _looks and marks the rows after it. irow is
    ''' reset to 0 and comes back as the number of rows written, which is _groupCount when
    ''' OutputMode is 0; otherwise it is left untouched. Every series read here must have entries at
    ''' indices 1 through _groupCount.
    ''' </summary>
    Private Sub WriteSpendingTable(ByVal SubReportNum As Integer, ByVal Group As Integer, ByRef irow As Integer)

      Dim intrcnt As Integer
      Dim j As Integer
      Dim strLook() As String
      Dim strPct() As String
      Dim strInc() As String
      Dim strHead() As String
      Dim x As Integer

      ' Only mode 0 builds the table; any other value takes the message branch further down.
      If (OutputMode = 0) Then
        ' intrcnt and irow together gate the header block, so both must start at zero for the
        ' header to be written again on each call.
        intrcnt = 0
        irow = 0
        ' The cumulative low-spending slot before the first look is forced to zero on the group's
        ' own BE. The loop below reads only indices 1 and up, so this changes shared state rather
        ' than anything printed here.
        _looks(Group).BE.LoSpentCum(0) = 0
        ' One row per look, from 1 to _groupCount inclusive. With _groupCount below 1 nothing is
        ' written except the trailing layout call.
        For j = 1 To _groupCount
          ' irow is 0 only on the first pass, and intrcnt is set to 1 at once, so the header block
          ' is written exactly once, just before row 1.
          If (irow = 0 Or intrcnt = 0) Then
            intrcnt = 1
            ' A SubReportNum outside 0 to 3 writes no title and no boundary names, but the header
            ' rows below are still written.
            Select Case SubReportNum
              Case 0
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & Group.ToString(), 0, Report)
              Case 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & Group.ToString(), 0, Report)
              Case 2
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & Group.ToString(), 0, Report)
              Case 3
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & Group.ToString(), 0, Report)
            End Select
            ' The accumulator is shown with _accumulatorFormat, the same format used for the
            ' spending columns 2 and 3.
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Report, 3)
            ' The labels always come from _looks(0), not from the group's look. Subreports 0, 1
            ' and 3 show the BE name, subreport 2 shows the BH name, and subreport 3 shows both,
            ' reusing the labels of subreports 1 and 2.
            Select Case SubReportNum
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

            ' Each of the four header arrays has 13 entries, but only indices 0 to 6 are passed
            ' on, matching the seven data columns.
            strHead = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}

            strInc = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}

            strPct = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}

            strLook = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

            ' The extra top header row appears only for designs 2, 3, 5, 6, 8 and 9. Designs 1, 4
            ' and 7 get only the three rows that follow.
            Select Case _looks(0).GSDesign
              Case 2, 3, 5, 6, 8, 9
                AutoReportModule.Invoke(strHead(0), 0, strHead(1), 0, strHead(2), 0, strHead(3), 0, strHead(4), 0, strHead(5), 0, strHead(6), 0, Report)
            End Select
            ' The remaining three header rows are written in a fixed order for every design:
            ' strInc, then strPct, then strLook.
            AutoReportModule.Invoke(strInc(0), 0, strInc(1), 0, strInc(2), 0, strInc(3), 0, strInc(4), 0, strInc(5), 0, strInc(6), 0, Report)
            AutoReportModule.Invoke(strPct(0), 0, strPct(1), 0, strPct(2), 0, strPct(3), 0, strPct(4), 0, strPct(5), 0, strPct(6), 0, Report)
            AutoReportModule.Invoke(strLook(0), 0, strLook(1), 0, strLook(2), 0, strLook(3), 0, strLook(4), 0, strLook(5), 0, strLook(6), 0, Report)
          End If

          ' A fresh 11-slot array (indices 0 to 10) is made for each row, so no value carries over
          ' from the previous look. A row whose case fills nothing keeps Nothing in columns 1 to
          ' 6.
          _rowValues = New Object(10) {}
          _rowValues(0) = j.ToString()
          ' Looks after the current group get a suffix. With Group = 2 and _groupCount = 4, rows 3
          ' and 4 are marked and rows 1 and 2 are not.
          If (j > Group) Then
            _rowValues(0) = _rowValues(0) & StringTable.ReadString(1122314)
          End If
          ' The design code is read from _looks(0), while the data and test direction come from
          ' _looks(Group). Column 1 always uses _decimalFormatB, columns 2 and 3 use
          ' _accumulatorFormat, column 4 uses UnitsLabel and columns 5 and 6 use CommentText as
          ' the format argument.
          Select Case _looks(0).GSDesign
            Case 1
              ' Design 1 always shows the BE low series, whatever the subreport or test direction.
              _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
              _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentInc(j), _accumulatorFormat)
              _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentCum(j), _accumulatorFormat)
              _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
              _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctInc(j), CommentText)
              _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctCum(j), CommentText)
            Case 2
              ' Design 2 always shows the BE total series, whatever the subreport or test
              ' direction.
              _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
              _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
              _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
              _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
              _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
              _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
            ' For design 3, subreport 1 shows a BE series, subreport 2 the BH series on the
            ' opposite side, and subreport 3 the BE totals. Subreport 0, or a test direction other
            ' than 0 or 1, leaves columns 1 to 6 empty.
            Case 3
              ' Direction 1 pairs BE Hi with BH Lo, and direction 0 (below) pairs BE Lo with BH
              ' Hi. The two boundaries are always read from opposite sides.
              Select Case _looks(Group).BE.TestDirection
                Case 1
                  Select Case SubReportNum
                    Case 1
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctCum(j), CommentText)
                    Case 2
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BH.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentPctCum(j), CommentText)
                    Case 3
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
                      ' In the totals subreport, the nominal-level column holds a fixed text on
                      ' row 1 only. Case 2 and Case Else both give a blank, so every later row is
                      ' empty there.
                      Select Case j
                        Case 1
                          _rowValues(4) = StringTable.ReadString(947823)
                        Case 2
                          _rowValues(4) = ""
                        Case Else
                          _rowValues(4) = ""
                      End Select
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
                  End Select

                ' This mirrors direction 1 with the sides swapped. The subreport 3 totals layout
                ' is identical to direction 1.
                Case 0
                  Select Case SubReportNum
                    Case 1
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctCum(j), CommentText)
                    Case 2
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BH.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentPctCum(j), CommentText)
                    Case 3
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
                      Select Case j
                        Case 1
                          _rowValues(4) = StringTable.ReadString(947823)
                        Case 2
                          _rowValues(4) = ""
                        Case Else
                          _rowValues(4) = ""
                      End Select
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
                  End Select

              End Select
            ' Designs 4 and 7 fill columns only for subreport 0, using BE Hi for direction 1 and
            ' BE Lo for direction 0. Any other subreport or direction leaves the row with just its
            ' index.
            Case 4, 7
              Select Case _looks(Group).BE.TestDirection
                Case 1
                  If SubReportNum = 0 Then
                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                    _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentInc(j), _accumulatorFormat)
                    _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentCum(j), _accumulatorFormat)
                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                    _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctInc(j), CommentText)
                    _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctCum(j), CommentText)
                  End If
                Case 0
                  If SubReportNum = 0 Then
                    _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                    _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentInc(j), _accumulatorFormat)
                    _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentCum(j), _accumulatorFormat)
                    _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                    _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctInc(j), CommentText)
                    _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctCum(j), CommentText)
                  End If
              End Select
            ' Designs 5 and 8 show BE totals in every subreport and every direction. They differ
            ' from design 2 only in also getting the extra header row.
            Case 5, 8
              _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
              _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
              _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
              _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
              _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
              _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
            ' Designs 6 and 9 use exactly the same series mapping as design 3, including the
            ' subreport 3 totals layout with the fixed first-row text.
            Case 6, 9
              Select Case _looks(Group).BE.TestDirection
                Case 1
                  Select Case SubReportNum
                    Case 1
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.HiSpentPctCum(j), CommentText)
                    Case 2
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BH.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BH.LoSpentPctCum(j), CommentText)
                    Case 3
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
                      Select Case j
                        Case 1
                          _rowValues(4) = StringTable.ReadString(947823)
                        Case 2
                          _rowValues(4) = ""
                        Case Else
                          _rowValues(4) = ""
                      End Select
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
                  End Select
                Case 0
                  Select Case SubReportNum
                    Case 1
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BE.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.LoSpentPctCum(j), CommentText)
                    Case 2
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentCum(j), _accumulatorFormat)
                      _rowValues(4) = ListSamples.FormatNumberValue(_looks(Group).BH.NominalLevel(j), UnitsLabel)
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BH.HiSpentPctCum(j), CommentText)
                    Case 3
                      _rowValues(1) = ListSamples.FormatNumberValue(_looks(Group).InfoPropsAct(j), _decimalFormatB)
                      _rowValues(2) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentInc(j), _accumulatorFormat)
                      _rowValues(3) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentCum(j), _accumulatorFormat)
                      Select Case j
                        Case 1
                          _rowValues(4) = StringTable.ReadString(947823)
                        Case 2
                          _rowValues(4) = ""
                        Case Else
                          _rowValues(4) = ""
                      End Select
                      _rowValues(5) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctInc(j), CommentText)
                      _rowValues(6) = ListSamples.FormatNumberValue(_looks(Group).BE.TotSpentPctCum(j), CommentText)
                  End Select
              End Select
          End Select
          ' irow counts rows as they are written. Because it is ByRef, the caller sees the total
          ' after the loop.
          irow = irow + 1
          ' Columns 0 to 6 are passed in order, each followed by a 0 argument. Any column that no
          ' case set is passed as Nothing.
          AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Report, "", 0)
        Next j
        ' A footer is added only when later looks exist. With Group = 2 and _groupCount = 4 it is
        ' written, which matches the suffixed rows 3 and 4. With Group = 4 it is not.
        If (Group < _groupCount) Then
          AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Report, 0)
        End If
      Else
        x = 0
        x = x + 1
        ' In this branch no table and no rows are produced: the report gets a title, a blank line
        ' and one text line, and irow keeps whatever value the caller passed.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
        AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Report, 3)
      End If
      ' This runs after either branch, so the same centred keep-together layout, built entirely
      ' from fixed literal arguments, applies to both the table and the message.
      AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
  End Class
End Namespace
