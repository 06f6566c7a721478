' Parses single cell references from import-spec lines, reads their values back, and turns the
' current file's import settings into one string. ReadToken returns one token per call and moves
' Col past it. ParseCell classifies a token through ParseTokenType and stores it in a CellValue
' with a Position code from 1 to 4. GetCellText and GetNumericValue read that CellValue back, and
' for codes 3 and 4 they look up the stored name in the current sheet's Macros through
' FindNameIndex. Every lookup reads GlobalSettings.CurrentSheetSettings or CurrentFileInfoType, so
' results depend on what is loaded there when the call is made.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System
Imports System.ComponentModel
Imports FarPoint.Win
Imports FarPoint.Win.Spread


Namespace Reporting
Partial Module ImportSpecParser


   ''' <summary>
   ''' Returns the text form of a parsed cell. Position 1 or 2 returns the stored Unit. Position 3
   ''' returns the trimmed Weight of the matching macro's first argument, and position 4 returns
   ''' that argument's Unit. For codes 3 and 4 the result stays an empty string when FindNameIndex
   ''' finds no macro.
   ''' </summary>
   Function GetCellText( _
      ByRef Var As CellValue) As String

      Dim LibNum As Integer
      Dim V As String

      Select Case Var.Position
         Case 1, &H2
            V = Var.Unit
         Case &H3
            V = ""
            LibNum = FindNameIndex(Var.Text)
            If LibNum > 0 Then
               V = Trim(CStr(GlobalSettings.CurrentSheetSettings.Macros(LibNum).Arguments(1).Weight))
            End If
         Case &H4
            V = ""
            LibNum = FindNameIndex(Var.Text)
            If LibNum > 0 Then
               V = GlobalSettings.CurrentSheetSettings.Macros(LibNum).Arguments(1).Unit
            End If
      End Select

      ' Every occurrence of the string-table entry 388185 is removed from the result, whichever
      ' case produced it, so callers never see that marker in returned text.
      ListSamples.RemoveAllOccurrences(V, StringTable.ReadString(388185))
      Return V

   End Function


   ''' <summary>
   ''' Does a linear search of the first Columns entries of Commands for a first argument whose Text
   ''' equals the upper-cased name. The first match's Weight is converted with CInt, and Integer
   ''' defaults to 0 when nothing matches.
   ''' </summary>
   Function LookupRoundedValue( _
      ByRef VarName As String) As Integer

      Dim UName As String
      Dim I As Integer
      Dim Result As Integer

      UName = UCase(VarName)
      For I = 1 To GlobalSettings.CurrentSheetSettings.Columns
         If GlobalSettings.CurrentSheetSettings.Commands(I).Arguments(1).Text = UName Then
            ' CInt rounds the Double to the nearest even number on ties, so a Weight of 2.5 gives
            ' 2 and 3.5 gives 4.
            Result = CInt(GlobalSettings.CurrentSheetSettings.Commands(I).Arguments(1).Weight)
            Exit For
         End If
      Next I

      Return Result

   End Function


   ''' <summary>
   ''' Returns the 1-based index of the first macro among the first Scale entries whose
   ''' first-argument Text equals the upper-cased name, or 0 when none matches. Callers treat 0 as
   ''' "not found". Because only the search key is upper-cased, a stored macro Text must already be
   ''' upper case to match.
   ''' </summary>
   Function FindNameIndex( _
      ByRef VarName As String) As Integer

      Dim I As Integer
      Dim Index As Integer
      Dim UName As String

      UName = UCase(VarName)
      For I = 1 To GlobalSettings.CurrentSheetSettings.Scale
         If GlobalSettings.CurrentSheetSettings.Macros(I).Arguments(1).Text = UName Then
            Index = I
            Exit For
         End If
      Next I

      Return Index

   End Function


   ''' <summary>
   ''' Returns the numeric value of a parsed cell. Position 1 uses the stored Weight. Position 2
   ''' parses Unit and gives 0 when Unit is not numeric. Position 3 uses the matching macro's
   ''' Weight, or 0 if there is none. Position 4 and any other code fall through, so the Double
   ''' keeps its default of 0.
   ''' </summary>
   Function GetNumericValue( _
      ByRef Var As CellValue) As Double

      Dim LibNum As Integer
      Dim V As Double

      Select Case Var.Position
         Case 1
            V = Var.Weight
         Case &H2
            ' The marker entry is removed before the IsNumeric test, so a value wrapped in that
            ' marker can still parse as a number.
            ListSamples.RemoveAllOccurrences(Var.Unit, StringTable.ReadString(388185))
            If IsNumeric(Var.Unit) Then
               V = CDbl(Var.Unit)
            Else
               V = 0.0#
            End If
         Case &H3
            V = 0.0#
            LibNum = FindNameIndex(Var.Text)
            If LibNum > 0 Then
               V = GlobalSettings.CurrentSheetSettings.Macros(LibNum).Arguments(1).Weight
            End If
      End Select

      Return V

   End Function


   ''' <summary>
   ''' Fills Var from one token of Line. ParseTokenType returns the data-type code, the token text
   ''' and a number, and that code picks the Position code: 9 gives 3, 8 gives 4, 6, 11 or 12 give
   ''' 2, and 10 gives 1. VariableNo 0 and 1 differ only in detail. Any other VariableNo leaves Var
   ''' untouched.
   ''' </summary>
   Sub ParseCell( _
      ByRef VariableNo As Integer, _
      ByRef Line As String, _
      ByRef Var As CellValue, _
      ByRef ImportListString As String)

      Dim I As Double
      Dim DataType As Integer
      Dim VarName As String

      ParseTokenType(Line, DataType, VarName, I)

      Select Case VariableNo
         Case 0
            Select Case DataType
               Case 9
                  ' For the first variable, name-type tokens are upper-cased so that FindNameIndex
                  ' can later match them against macro names. The second variable stores the name
                  ' as written.
                  Var.Position = &H3
                  Var.Text = UCase(VarName)
                  Var.Weight = 0.0#
                  Var.Unit = ""
               Case 8
                  Var.Position = &H4
                  Var.Text = UCase(VarName)
                  Var.Unit = ""
               Case 6, 11, 12
                  Var.Position = &H2
                  Var.Text = VarName
                  ' Here the marker entry is removed before the text is copied into Unit. Text
                  ' keeps the unstripped token.
                  ListSamples.RemoveAllOccurrences(VarName, StringTable.ReadString(388185))
                  Var.Unit = VarName
               Case 10
                  Var.Position = 1
                  Var.Text = VarName
                  Var.Unit = VarName
                  Var.Weight = I
               Case Else
                  ' An unrecognised data-type code raises error 33000. Its description is built
                  ' from string entry 517820 followed by the whole import list string, so the
                  ' message shows the spec being parsed.
                  Err.Description = StringTable.ReadString(517820) & ImportListString
                  Err.Raise(33000)
            End Select
         Case 1
            Select Case DataType
               Case 8
                  Var.Position = &H4
                  Var.Text = VarName
                  Var.Unit = ""
               Case 9
                  Var.Position = &H3
                  Var.Text = VarName
                  Var.Unit = ""
               Case 6, 11, 12
                  Var.Position = &H2
                  Var.Text = VarName
                  Var.Unit = VarName
               Case 10
                  Var.Position = 1
                  Var.Text = VarName
                  Var.Unit = VarName
                  Var.Weight = I
               Case Else
                  Err.Description = StringTable.ReadString(517820) & ImportListString
                  Err.Raise(33000)
            End Select
      End Select

   End Sub


   ''' <summary>
   ''' Reads one token from TL starting at the 1-based position Col, returns it in Word and moves
   ''' Col forward for the next call. Example: with Col at 3 on an ordinary character and a
   ''' single-character token character at position 6, Word gets characters 3 to 5 and Col becomes
   ''' 6. The next call then returns that character as its own token.
   ''' </summary>
   Sub ReadToken( _
      ByRef Col As Integer, _
      ByRef TL As String, _
      ByRef Word As String)

      Dim DLM As String
      Dim J As Integer
      Dim TL_Len As Integer

      TL_Len = Len(TL)
      DLM = Mid(TL, Col, 1)
      J = Col
      ' A run of the separator entry 50523 is skipped first. J stops on the first other character
      ' or at the end of the line.
      If DLM = StringTable.ReadString(50523) Then
         Do
            J = J + 1
            DLM = Mid(TL, J, 1)
            If DLM <> StringTable.ReadString(50523) Then
               Exit Do
            End If
         Loop While J < TL_Len
      End If

      Word = ""
      ' A token opened by the marker entry 388185 takes every character up to and including the
      ' next marker, and Col moves just past the closing one.
      If DLM = StringTable.ReadString(388185) Then
         Word = DLM
         Do
            J = J + 1
            DLM = Mid(TL, J, 1)
            If DLM = StringTable.ReadString(388185) Then
               Word = Word & DLM
               Col = J + 1
               Exit Do
            Else
               Word = Word & DLM
               Col = J
            End If
         Loop While J < TL_Len
      Else
         ' Each of these entries is a one-character token on its own, and Col moves one place past
         ' it.
         Select Case DLM
            Case StringTable.ReadString(241810)
               Word = DLM
               Col = J + 1
            Case StringTable.ReadString(393449)
               Word = DLM
               Col = J + 1
            Case StringTable.ReadString(295317)
               Word = DLM
               Col = J + 1
            Case StringTable.ReadString(195739)
               Word = DLM
               Col = J + 1
            Case StringTable.ReadString(244237)
               Word = DLM
               Col = J + 1
            Case StringTable.ReadString(202338)
               Word = DLM
               Col = J + 1
            ' The 244246 and 244249 entries may pair with the next character to form a
            ' two-character token. That happens when 244246 is followed by 241810 or 244249, or
            ' when 244249 is followed by 241810 or 244246. J then takes one extra step so that Col
            ' skips both characters.
            Case StringTable.ReadString(244246)
               Word = DLM
               If J < TL_Len Then
                  DLM = Mid(TL, J + 1, 1)
                  If DLM = StringTable.ReadString(241810) Then
                     Word = Word & DLM
                     J = J + 1
                  ElseIf DLM = StringTable.ReadString(244249) Then
                     Word = Word & DLM
                     J = J + 1
                  End If
                  Col = J + 1
               End If
            Case StringTable.ReadString(244249)
               Word = DLM
               If J < TL_Len Then
                  DLM = Mid(TL, J + 1, 1)
                  If DLM = StringTable.ReadString(241810) Then
                     Word = Word & DLM
                     J = J + 1
                  ElseIf DLM = StringTable.ReadString(244246) Then
                     Word = Word & DLM
                     J = J + 1
                  End If
                  Col = J + 1
               End If
            ' An ordinary word gathers characters until a separator or a single-character token
            ' character is found. That character is not taken, and Col is left on it so the next
            ' call starts there.
            Case Else
               Word = DLM
               Do
                  J = J + 1
                  DLM = Mid(TL, J, 1)
                  Select Case DLM
                     Case StringTable.ReadString(50523)
                        Col = J
                        Exit Do
                     Case StringTable.ReadString(393449)
                        Col = J
                        Exit Do
                     Case StringTable.ReadString(295317)
                        Col = J
                        Exit Do
                     Case StringTable.ReadString(195739)
                        Col = J
                        Exit Do
                     Case StringTable.ReadString(244237)
                        Col = J
                        Exit Do
                     Case StringTable.ReadString(202338)
                        Col = J
                        Exit Do
                     Case Else
                        ' Entries 383243 and 517849 are included in the word and end it at once,
                        ' so Col moves past them.
                        If DLM = StringTable.ReadString(383243) Or DLM = StringTable.ReadString(517849) Then
                           Word = Word & DLM
                           Col = J + 1
                           Exit Do
                        End If
                        ' At the last character of the line it is added to the word and Col
                        ' becomes Len(TL)+1, which tells the caller the line is used up.
                        If J = TL_Len Then
                           Word = Word & DLM
                           Col = J + 1
                           Exit Do
                        End If
                        Word = Word & DLM
                        Col = J
                  End Select
               Loop While J < TL_Len
         End Select
      End If

   End Sub

   ''' <summary>
   ''' When a data path is set, the menu item shows entry 520447 followed by the quoted path and is
   ''' enabled. Otherwise it shows entry 520458 and is disabled.
   ''' </summary>
   Sub UpdateFileMenuItem( _
      ByRef MI As System.Windows.Forms.ToolStripMenuItem)
      If Len(GlobalSettings.CurrentSheetSettings.DataPath) > 0 Then
         MI.Text = StringTable.ReadString(520447) & ListSamples.Quote(GlobalSettings.CurrentSheetSettings.DataPath, False)
         MI.Enabled = True
      Else
         MI.Text = StringTable.ReadString(520458)
         MI.Enabled = False
      End If
   End Sub

   ''' <summary>
   ''' Builds the import-spec string from CurrentFileInfoType. It starts with a quoted type label,
   ''' the first name and the import list, each followed by the separator. Then comes a block opened
   ''' by entry 388185 and closed by entry 520467 that lists the special data types. Fields that
   ''' depend on the file type come last.
   ''' </summary>
   Function BuildImportSpecString() As String
      Dim I As Integer
      Dim S As String

      Select Case GlobalSettings.CurrentFileInfoType.Type
         ' The Excel and RENLEVO types get fixed labels from the string table. Every other type is
         ' labelled with its enum name.
         Case Values._FileList.Excel_XLS, Values._FileList.Excel_XLSX
            S = ListSamples.Quote(StringTable.ReadString(519842), False) & StringTable.ReadString(50523)
         Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z
            S = ListSamples.Quote(StringTable.ReadString(385320), False) & StringTable.ReadString(50523)
         Case Else
            S = ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Type.ToString(), False) & StringTable.ReadString(50523)
      End Select

      S = S & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(0), False) & StringTable.ReadString(50523)
      S = S & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.ImportListString, False) & StringTable.ReadString(50523)

      S = S & StringTable.ReadString(388185)

      ' Each special data type is written as its original variable number, entry 241810, then the
      ' type name. Entry 37484 is placed only between entries, so two types give "a 241810 X 37484
      ' b 241810 Y" with no trailing joiner.
      For I = 1 To GlobalSettings.CurrentFileInfoType.NumSpecialDataTypes
         S = S & CStr(GlobalSettings.CurrentFileInfoType.SDTOrigVarNo(I)) & StringTable.ReadString(241810) _
            & ProcDataHelpers.DataTypeToString(GlobalSettings.CurrentFileInfoType.SDTDataType(I))
         If I < GlobalSettings.CurrentFileInfoType.NumSpecialDataTypes Then
            S = S & StringTable.ReadString(37484)
         Else
            S = S & ""
         End If
      Next I

      S = S & StringTable.ReadString(520467)
      Select Case GlobalSettings.CurrentFileInfoType.Type
         Case Values._FileList.ASCII_Delimited
            Dim Delim As String
            Delim = GlobalSettings.CurrentFileInfoType.Delimiter
            ' Inside the delimiter, every occurrence of entry 279731 is replaced with entry 519853
            ' before it is quoted.
            Delim = Replace(Delim, StringTable.ReadString(279731), StringTable.ReadString(519853))
            S = S & ListSamples.Quote(Delim, False) & StringTable.ReadString(50523)
            S = S & CStr(GlobalSettings.CurrentFileInfoType.VarNamesRow) & StringTable.ReadString(50523)
            S = S & CStr(GlobalSettings.CurrentFileInfoType.LinesPerObs) & StringTable.ReadString(50523)
         Case Values._FileList.ASCII_CSV
            S = S & CStr(GlobalSettings.CurrentFileInfoType.VarNamesRow) & StringTable.ReadString(50523)
            S = S & CStr(GlobalSettings.CurrentFileInfoType.LinesPerObs) & StringTable.ReadString(50523)
         Case Values._FileList.ASCII_Fixed
            S = S & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.FixedTextFileFormat, False) & StringTable.ReadString(50523)
            S = S & CStr(GlobalSettings.CurrentFileInfoType.VarNamesRow) & StringTable.ReadString(50523)
            S = S & CStr(GlobalSettings.CurrentFileInfoType.LinesPerObs) & StringTable.ReadString(50523)
         Case Else
            ' Types that are not plain text add, where they apply, the first imported table name,
            ' a bracketed list of trimmed table names joined the same way as the data types, and a
            ' custom encoding. The encoding is added only when the type needs one and a custom
            ' encoding is chosen.
            If GlobalSettings.CurrentFileInfoType.HasTables Then
               S = S & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.TablesImportedName(0), False) & StringTable.ReadString(50523)
            End If
            If GlobalSettings.CurrentFileInfoType.HasSheets Then
               S = S & StringTable.ReadString(388185)
               For I = 1 To GlobalSettings.CurrentFileInfoType.NumTablesImported
                  S = S & Trim(GlobalSettings.CurrentFileInfoType.TablesImportedName(I - 1))
                  If I < GlobalSettings.CurrentFileInfoType.NumTablesImported Then
                     S = S & StringTable.ReadString(37484)
                  Else
                     S = S & ""
                  End If
               Next
               S = S & StringTable.ReadString(520467)
            End If
            If GlobalSettings.CurrentFileInfoType.NeedsEncoding Then
               If GlobalSettings.CurrentFileInfoType.UseCustomEncoding = True Then
                  S = S & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.CustomEncoding, False) & StringTable.ReadString(50523)
               End If
            End If
      End Select
      Return S
   End Function

End Module
End Namespace
