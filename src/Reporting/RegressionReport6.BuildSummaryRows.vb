' Builds a two-column summary block for a regression report and writes it through AutoReportModule
' to _reportWriter. The left column holds model settings and fit statistics, the right column
' holds row counts. Both columns are filled into parallel label/value arrays, printed row by row,
' and then laid out as one kept-together table. FormatCells separately formats a pair of values
' and sets a category code from the second one.
Namespace Reporting

  Partial Friend NotInheritable Class RegressionReport6

    Private Sub BuildSummaryRows()
      Dim Lab(), Val(), Lab2(), Val2() As Object
      Dim Irow As Integer
      Dim C As String
      Dim iCnt As Integer

      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(680020))    'Notes heading
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _reportWriter)

      AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _reportWriter) 'Header line

      ' Fourteen is the last left-column index actually filled, so adding a left row means raising
      ' iCnt, or the assignment goes past the array bounds.
      iCnt = 14
      ReDim Lab(iCnt), Val(iCnt), Lab2(iCnt), Val2(iCnt)
      ' Index 0 is never used. The field _rowIndex serves as the loop variable, so its value is
      ' overwritten here.
      For _rowIndex = 1 To iCnt
        Lab(_rowIndex) = ""             'Blank
        Val(_rowIndex) = ""             'Blank
        Lab2(_rowIndex) = ""             'Blank
        Val2(_rowIndex) = ""             'Blank
      Next

      Irow = 0
      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1164389)
      Val(Irow) = _model.Mdl.VLab(_model.YPos)

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1267270)
      Val(Irow) = _model.NAX

      ' _dataPath is reused as a scratch string here and again for the status row below.
      If _model.FreqPos > 0 Then      'If using freq, use Freq var.
        _dataPath = _model.Mdl.VLab(_model.FreqPos)
      Else
        _dataPath = StringTable.ReadString(167297)
      End If
      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(614229)
      Val(Irow) = _dataPath
      ' Skipping by two leaves row 4 blank in the left column as a visual gap.
      Irow = Irow + 2
      Lab(Irow) = StringTable.ReadString(1326545)
      C = ""
      ' A bx value other than 0, 1 or 2 leaves C empty, so the row prints with no value.
      Select Case _model.Rob.bx
        Case 0
          C = StringTable.ReadString(1212200)
        Case 1
          C = StringTable.ReadString(1212227)
        Case 2
          C = StringTable.ReadString(1212260)
      End Select
      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(657971)
      Val(Irow) = C
      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1212310)
      Val(Irow) = _model.Rob.C.ToString()

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1212341)
      Val(Irow) = ListSamples.FormatNumberValue(_model.Rob.Cs, _model.Fmt(8))

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(835720)
      Val(Irow) = _model.Rob.iter - (1).ToString()        'Don't count iteration 0

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1326594)
      ' MaxChange and MAD are read at index iter - 1, which assumes at least one iteration has
      ' run.
      Val(Irow) = ListSamples.FormatNumberValue(_model.Rob.MaxChange(_model.Rob.iter - 1), _model.Fmt(7))

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1326657)
      Val(Irow) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1326708)
      Val(Irow) = ListSamples.FormatNumberValue(_model.Rob.MAD(_model.Rob.iter - 1), _model.Fmt(6))

      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(1326731)
      Val(Irow) = ListSamples.FormatNumberValue(_model.RootMSE, _model.Fmt(6))

      ' The later checks overwrite the earlier ones, so a FormError takes precedence over a
      ' Warning, which takes precedence over the default text.
      _dataPath = StringTable.ReadString(923217)
      If Len(_model.Warning) > 0 Then _dataPath = StringTable.ReadString(923252)
      If Len(_model.FormError) > 0 Then _dataPath = StringTable.ReadString(923283)
      Irow = Irow + 1
      Lab(Irow) = StringTable.ReadString(923592)
      Val(Irow) = _dataPath

      'Row info box
      Irow = 0

      Irow = Irow + 1
      Lab2(Irow) = StringTable.ReadString(923314)
      Val2(Irow) = _model.NumRows.Total

      Irow = Irow + 1
      Lab2(Irow) = StringTable.ReadString(923510)
      Val2(Irow) = _model.NumRows.Used

      If AppHost.Forms.GetActiveForm().FilterState.Active Or AppHost.Forms.GetActiveForm().GroupSettings.SetupComplete Then
        Irow = Irow + 1
        Lab2(Irow) = StringTable.ReadString(923356)
        Val2(Irow) = _model.NumRows.Filtered
      End If

      Irow = Irow + 1
      Lab2(Irow) = StringTable.ReadString(923430)
      Val2(Irow) = _model.NumRows.XMissing

      Irow = Irow + 1
      Lab2(Irow) = StringTable.ReadString(923391)
      Val2(Irow) = _model.NumRows.YMissing

      If _model.NumFVars > 0 Then
        Irow = Irow + 1
        Lab2(Irow) = StringTable.ReadString(1267364)
        Val2(Irow) = _model.NumRows.FMissing
      End If

      Irow = Irow + 1
      Lab2(Irow) = StringTable.ReadString(1212757)
      Val2(Irow) = ListSamples.FormatNumberValue(_model.SumWeights, _model.Fmt(12))


      'Print out the rows
      For Irow = 1 To iCnt
        AutoReportModule.AppendValues(Lab(Irow), 0, Val(Irow), ZeroPad, Lab2(Irow), 0, Val2(Irow), ZeroPad, _reportWriter, "", 0)
      Next

      'Spacer
      AutoReportModule.ScaleColumnSpacing(2, 2.0F, _reportWriter)

      'Print the table
      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Both outputs start as DBNull, so an input with VarType 0 (Empty) or 1 (Null) yields a null
    ''' cell. iPassCnt depends only on vForm: it is 1 when vForm is empty or equals -1.7E+308, 2
    ''' when vForm is below iPass, and 3 otherwise. For example, vForm 0.5 with iPass 1 gives 2.
    ''' </summary>
    Private Sub FormatCells(ByRef vPass As Object, ByRef vForm As Object, ByRef sX As Object, ByRef sF As Object, ByRef iPass As Double, ByRef iPassCnt As Integer, ByVal sFormatX As String, ByVal sFormatF As String)
      sX = DBNull.Value   'set all
      sF = DBNull.Value

      If VarType(vPass) > 1 Then  'Not empty
        sX = ListSamples.FormatNumberValue(vPass, sFormatX)
      End If

      If VarType(vForm) > 1 Then  'Not empty
        sF = ListSamples.FormatNumberValue(vForm, sFormatF)

        If vForm = -1.7E+308 Then
          iPassCnt = 1
        ElseIf vForm < iPass Then
          iPassCnt = 2
        Else
          iPassCnt = 3
        End If
      Else
        iPassCnt = 1
      End If
    End Sub

  End Class

End Namespace
