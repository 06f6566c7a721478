' Declares the entry points of STATRN32.dll and provides the helpers the reporting code uses
' around them: NUL-terminated UTF-8 conversion for the library's string arguments, data-file
' rename and copy, and a binary record file with a fixed layout that holds cell values by row and
' variable. The record routines share state through the ImportOptions value passed ByRef. Limit
' marks the file as open, Cost holds its file number, Status holds the highest row padded so far,
' and Tier holds a pending row count. WriteValues, ReadValues and ReadAndValidateValues each open
' the file lazily through OpenRecordFile and pad unseen rows through WritePadding before touching
' a row, and SaveAndCloseRecord writes the header back and closes the file.
Option Strict Off
Option Explicit On
Imports ZENDEZO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Math
Imports ZENDEZO.Enums
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Reporting
Module StatTransferNative

    ''' <summary>
    ''' With no Ansi or Unicode modifier, these Declare statements marshal String parameters as
    ''' ANSI, while the Byte() parameters receive buffers built by GetUtf8Bytes, so that text
    ''' reaches the library as UTF-8 with a terminating zero byte.
    ''' </summary>
    Declare Function ST_OpenEnvironment Lib "STATRN32.dll" () As Integer

    Declare Sub ST_CloseEnvironment Lib "STATRN32.dll" (ByVal hENV As Integer)

    Declare Function ST_FormatHasMembers Lib "STATRN32.dll" (ByVal hBlk As Integer) As Integer

    Declare Function ST_ReadMembers Lib "STATRN32.dll" (ByVal hBlk As Integer) As Integer

    Declare Function ST_GetMemberName Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal m As Integer, ByVal MemberName As String) As Integer


    Declare Function ST_SetMember Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal MemberString As String) As Integer


    Declare Function ST_DBSetParm Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal KeyWordItem As Integer, ByVal setting As Integer, ByVal strValue As String) As Integer


    Declare Function ST_AddUserVar Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarType As Integer, ByVal VarName As String, ByVal scope As Integer, ByVal nDims As Integer, ByVal Abort As Integer) As Integer

    Declare Function ST_CloseFiles Lib "STATRN32.dll" (ByVal hENV As Integer) As Integer

    Declare Function ST_CopyErrorMsg Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal strMsg As String) As Integer

    Declare Function ST_CopyVarDataNumb Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer, ByVal ndbValue As Double) As Integer

    Declare Function ST_CopyVarDataStr Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer, ByVal strValue As Byte()) As Integer


    Declare Function ST_CopyVarName Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer, ByVal strName As Byte()) As Integer


    Declare Function ST_CopyVarLabel Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer, ByVal strName As Byte()) As Integer


    ''' <summary>
    ''' info is marshalled ByRef as an ANSI BSTR, so the library can hand back a string that the
    ''' runtime converts to a .NET String on return.
    ''' </summary>
    Declare Function ST_GetDatasetInfo Lib "STATRN32.dll" (ByVal hBLK As Integer, ByVal item As Integer, ByRef size As Integer, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef info As String) As Integer


    Declare Function ST_GetNCases Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_GetPercentTransferred Lib "STATRN32.dll" (ByVal hENV As Integer) As Integer

    Declare Function ST_GetVarNDec Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer) As Integer

    Declare Function ST_GetVarPrintWidth Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer) As Integer

    Declare Function ST_GetVarSelect Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer) As Integer

    ''' <summary>
    ''' The numeric result comes back as the function's Double return value; strValue and strDateFmt
    ''' are passed as ANSI strings.
    ''' </summary>
    Declare Function ST_GetVarDataVB Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer, ByVal strValue As String, ByVal strDateFmt As String) As Double


    Declare Function ST_GetVarType Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer) As Integer

    Declare Function ST_GetTType Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal VarNo As Integer) As Integer

    Declare Function ST_GetNValueLabels Lib "STATRN32.dll" (ByVal hBLK As Integer, ByVal VarNo As Integer) As Integer

    Declare Function ST_GetValueLabelExt Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByRef Value As Double, ByVal strValue As Byte(), ByVal strLabel As Byte(), ByVal nSize As Integer) As Integer


    Declare Function ST_SetNValueLabels Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal nVL As Integer) As Integer


    Declare Function ST_SetValueLabelExt Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal Value As Double, ByVal VL As String, ByVal strMsg As String) As Integer


    Declare Function ST_SetValueLabel Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal strValue As Integer, ByVal strLabel As String) As Integer


    Declare Function ST_GetWksNameStat Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_GetWksNPages Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_GetWksNRanges Lib "STATRN32.dll" (ByVal hWKs As Integer) As Integer

    Declare Function ST_GetWksPageName Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal pageNo As Integer, ByVal PageName As String) As Integer


    Declare Function ST_GetWksRangeCoord Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal rangeNo As Integer, ByVal RangeCoord As String) As Integer


    Declare Function ST_GetWksRangeName Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal rangeNo As Integer, ByVal RangeName As String) As Integer


    Declare Function ST_GetWksStartPage Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_GetWksStartRow Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_InitUserDict Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal Size As Integer) As Integer


    Declare Function ST_OLENoInit Lib "STATRN32.dll" (ByVal hENV As Integer) As Integer

    Declare Function ST_OpenInputFile Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal Action As Integer, ByVal strFile As Byte()) As Integer


    Declare Function ST_OpenOutFile Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal Action As Integer, ByVal strName As Byte()) As Integer


    Declare Function ST_ReadDict Lib "STATRN32.dll" (ByVal hENV As Integer) As Integer

    Declare Function ST_ReadRecord Lib "STATRN32.dll" (ByVal hBlk As Integer) As Integer

    Declare Function ST_SelectAllVars Lib "STATRN32.dll" (ByVal hBlk As Integer) As Integer

    Declare Function ST_SetVarSelect Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal select_Renamed As Integer) As Integer


    Declare Function ST_SetWksPage Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal pageNo As Integer) As Integer


    Declare Function ST_SetWksRangeWithName Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal strName As String) As Integer


    Declare Function ST_SetWksRangeWithNumb Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal RangeNo As Integer) As Integer


    Declare Function ST_TransferAllRecords Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_TransferData Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal query As Integer, ByVal C As String, ByVal r As Integer, ByVal strMessage As String) As Integer


    Declare Function ST_TransferNRecords Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal nRows As Integer) As Integer


    Declare Function ST_VarNameMadeUp Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal VarNo As Integer) As Integer


    Declare Function ST_WriteRecord Lib "STATRN32.dll" (ByVal hBlk As Integer) As Integer

    Declare Function St_FileHasVarLabels Lib "STATRN32.dll" (ByVal hENV As Integer) As Integer

    Declare Sub ST_InitReadOnly Lib "STATRN32.dll" (ByVal hBlk As Integer)

    Declare Sub ST_SetVarDouble Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByRef Value As Double)

    Declare Sub ST_SetVarAnyFromStr Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal strValue As Byte())


    Declare Sub ST_SetVarMissing Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer)

    Declare Sub ST_SetWksMinStrWidth Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal minWidth As Integer)

    Declare Sub ST_SetWksNameRow Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal row As Integer, ByVal startCol As Integer)

    Declare Sub ST_SetWksRange Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)

    Declare Sub ST_SetWksRetNullRows Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal nullRows As Integer)

    Declare Sub ST_SetWksUseNullCol Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal NullCol As Integer)

    Declare Sub ST_UseGFormat Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal Value As Integer)

    Declare Sub ST_SetWksReadMode Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal Value As Integer)

    Declare Sub ST_SetDictVarToString Lib "STATRN32.dll" (ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal sAsString As Integer)

    Declare Sub ST_SetOption Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal KeyWordCode As Integer, ByVal KeyWordCodeVal As Integer, ByVal OptionValue As String)

    Declare Sub ST_SetWksNoVnames Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal noNames As Integer)

    Declare Function ST_WriteVNames Lib "STATRN32.dll" (ByVal hWKS As Integer) As Integer

    Declare Function ST_WriteWksText Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal strValue As String, ByVal row As Integer, ByVal Col As Integer) As Integer


    Declare Sub ST_IncHdrRow Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal sOrN As Integer)

    Declare Sub ST_SetWksVarToString Lib "STATRN32.dll" (ByVal hWKS As Integer, ByVal VarNo As Integer, ByVal bString As Integer)

    Declare Sub ST_SetWksWriteHeading Lib "STATRN32.dll" (ByVal hWKS As Integer)

    Declare Sub ST_TxtMaxCols Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal MaxCols As Integer)

    Declare Sub ST_TxtMaxLineWidth Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal MaxWidth As Integer)

    Declare Sub ST_TxtReadVNames Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal vNames As Integer)

    Declare Sub ST_TxtLookMaxLines Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal nLines As Integer)

    Declare Sub ST_TxtQuoteChar Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal cQuote As Integer)

    Declare Sub ST_TxtDelimiter Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal cComma As Integer)

    Declare Sub ST_TxtCurrencyMark Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal cMark As Integer)

    Declare Sub ST_TxtDecimalPoint Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal c As Integer)

    Declare Sub ST_Txt000Punct Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal c As Integer)

    Declare Sub ST_TxtDateOrder Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal order As Integer)

    Declare Sub ST_TxtDatePunct Lib "STATRN32.dll" (ByVal hENV As Integer, ByVal c As Integer)

    ''' <summary>
    ''' Passes s through GetUtf8Bytes so that the byte-array overload receives UTF-8 text ending in
    ''' a zero byte, rather than the ANSI conversion that a String parameter would get.
    ''' </summary>
    Friend Sub SetVariableFromString(ByVal hBlk As Integer, ByVal VarNo As Integer, ByVal s As String)
        'This subroutine will copy a VB string to a C string
        ST_SetVarAnyFromStr(hBlk, VarNo, GetUtf8Bytes(s))
    End Sub

    ''' <summary>
    ''' The structure is serializable, and Clone copies each of its six fields one by one into a new
    ''' instance that is returned boxed as Object.
    ''' </summary>
    <Serializable>
    Public Structure NDBVarInfoType
        Implements ICloneable
        Dim Name As String ' Name of the Variable
        Dim Label As String ' Variable Label for the Variable
        Dim Format As String
        Dim ValueLabel As String ' Value Labels

        Dim DataType As Integer
        Dim Transform As String ' to hold transform names
        ''' <summary>
        ''' The fields are plain values and immutable strings, so copying each field makes the clone
        ''' independent of the source.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim maskCopy As NDBVarInfoType
            maskCopy.Name = Name
            maskCopy.Label = Label
            maskCopy.DataType = DataType
            maskCopy.Format = Format
            maskCopy.ValueLabel = ValueLabel
            maskCopy.Transform = Transform
            Return maskCopy
        End Function
    End Structure

    ''' <summary>
    ''' Action 0 copies TempFilename onto NewFilename, renaming the temp file first when its base
    ''' name differs from NewFilename's. Action 1 copies NewFilename onto TempFilename. Any other
    ''' Action sets errNum to 9. On a successful Action 0, errNum is left as the caller passed it.
    ''' </summary>
    Sub ReplaceDataFile(ByVal Action As Integer,
                    ByVal TempFilename As String,
                    ByVal NewFilename As String, ByRef errNum As Integer)
        '--------------------------------------------------------------------------------------
        Dim j, lenFil As Integer
        Dim enName, FPost1, extName, NewFileExtension As String
        Dim copyErr As Integer

        Select Case Action
            Case 0

                ' The whole Action 0 branch runs only when PathHelper.IsEmptyName returns nonzero
                ' for TempFilename; otherwise the cursor is reset, a message is shown and errNum
                ' becomes 1.
                If PathHelper.IsEmptyName(TempFilename) <> 0 Then

                    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                    ' Base names are compared in upper case, so names that differ only in letter
                    ' case count as equal and skip the rename.
                    Dim oldFileExtension As String = UCase(GetBaseFileName(NewFilename))
                    NewFileExtension = UCase(GetBaseFileName(TempFilename))
                    'Only rename a file if it has changed
                    If oldFileExtension <> NewFileExtension Then
                        Dim mLen As Integer = 1
                        ' Each base name gets the same StringTable suffix, so ReplaceWithMode
                        ' replaces the suffixed temp base name inside the full TempFilename with
                        ' the suffixed target base name.
                        Dim Fpre As String = NewFileExtension & StringTable.ReadString(1417051)
                        Dim Fpost As String = oldFileExtension & StringTable.ReadString(1417051)
                        FPost1 = ListSamples.ReplaceWithMode(mLen, TempFilename, Fpre, Fpost)
                        ' A file already at the new name is deleted first, because Rename fails
                        ' when the destination exists.
                        If PathHelper.IsEmptyName(FPost1) <> 0 Then
                            PathHelper.DeleteFile(FPost1)
                        End If
                        Rename(TempFilename, FPost1)
                        ' TempFilename is ByVal, so pointing it at the renamed file only changes
                        ' the source used by the FileCopy below; the caller's variable keeps the
                        ' old name.
                        TempFilename = FPost1
                        FPost1 = ""
                    End If
                    oldFileExtension = ""
                    NewFileExtension = ""

                    ' NewFilename is deleted before the copy when IsEmptyName returns nonzero for
                    ' it. FileCopy and Rename have no error handler here, so their exceptions
                    ' reach the caller.
                    If PathHelper.IsEmptyName(NewFilename) <> 0 Then
                        PathHelper.DeleteFile(NewFilename)
                    End If
                    FileCopy(TempFilename, NewFilename)
                Else
                    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    MsgBox(StringTable.ReadString(1417060) & TempFilename & StringTable.ReadString(1417131))
                    errNum = 1
                End If
            Case 1 'SaveAs
                ' SaveAs runs only when IsEmptyName returns nonzero for NewFilename; otherwise a
                ' message is shown and errNum becomes 1.
                If PathHelper.IsEmptyName(NewFilename) <> 0 Then
                    If PathHelper.IsEmptyName(TempFilename) <> 0 Then
                        PathHelper.DeleteFile(TempFilename)
                    End If
                    lenFil = Len(TempFilename)
                    enName = ""
                    For j = lenFil To 1 Step -1
                        If Mid(TempFilename, j, 1) = StringTable.ReadString(163827) Or Mid(TempFilename, j, 1) = StringTable.ReadString(244237) Then
                            enName = Mid(TempFilename, 1, j - 1)
                            extName = Mid(TempFilename, j + 1, lenFil - j)
                            Exit For
                        End If
                    Next j
                    ' The copy runs from NewFilename to TempFilename, the reverse of Action 0's
                    ' direction.
                    FileCopy(NewFilename, TempFilename)
                    If copyErr <> 0 Then
                        MsgBox(StringTable.ReadString(1417164) & NewFilename)
                        errNum = 2
                    Else
                        errNum = 0
                    End If
                Else
                    MsgBox(StringTable.ReadString(1417219) & TempFilename & StringTable.ReadString(1417131))
                    errNum = 1
                End If

            Case Else
                errNum = 9
        End Select
    End Sub

    ''' <summary>
    ''' Joins GlobalSettings.YAxisLabel, one StringTable separator, the base name of strFile,
    ''' another StringTable separator and strExtension. Because of GetBaseFileName, any directory
    ''' and extension of strFile are dropped.
    ''' </summary>
    Function BuildTempFileName(ByRef strFile As String, ByRef strExtension As String) As String
        Dim sBase As String = GetBaseFileName(strFile)
        BuildTempFileName = GlobalSettings.YAxisLabel & StringTable.ReadString(163827) & sBase & StringTable.ReadString(201514) & strExtension
        sBase = ""
    End Function

    ''' <summary>
    ''' Scans strFile backwards and stops at the last occurrence of either StringTable separator
    ''' (163827 or 244237). While scanning, it remembers the rightmost occurrence of the 201514 mark
    ''' that lies to the right of that separator.
    ''' </summary>
    Function GetBaseFileName(ByRef strFile As String) As String
        Dim iPeriod1 As Integer                 'Index of last period in file name
        Dim iBackSlash1 As Integer              'Index of last back slash in file name
        Dim j As Integer                        'Loop Counter
        Dim lenFile As Integer = Len(strFile)
        '--------------------------------------------------------------------------------------
        iPeriod1 = 0
        iBackSlash1 = 0
        ' Example: for a 20-character name with the separator at 8 and the mark at 17, the result
        ' is Mid(strFile, 9, 8), which is characters 9 to 16.
        For j = lenFile To 1 Step -1
            ' Only the first mark met from the right is kept, so a name with several marks loses
            ' only the text after the last one.
            If iPeriod1 = 0 Then
                If Mid(strFile, j, 1) = StringTable.ReadString(201514) Then
                    iPeriod1 = j
                End If
            End If
            If Mid(strFile, j, 1) = StringTable.ReadString(163827) Then
                iBackSlash1 = j
                Exit For
            End If
            If Mid(strFile, j, 1) = StringTable.ReadString(244237) Then
                iBackSlash1 = j
                Exit For
            End If
        Next j
        ' When no separator is found, strFile is returned unchanged, including any text after the
        ' mark.
        If iBackSlash1 > 0 Then
            If iPeriod1 > 0 Then
                GetBaseFileName = Mid(strFile, iBackSlash1 + 1, iPeriod1 - iBackSlash1 - 1)
            Else
                ' When there is a separator but no mark after it, everything to the right of the
                ' separator is returned.
                GetBaseFileName = Mid(strFile, iBackSlash1 + 1, lenFile - iBackSlash1)
            End If
        Else
            GetBaseFileName = strFile
        End If
    End Function

    ''' <summary>
    ''' Opens rec.Description in binary mode under a fresh file number stored in rec.Cost. If the
    ''' record is already open (Limit 1) and Bound is 1, the open file is first closed through
    ''' SaveAndCloseRecord mode 2, so one record never holds two file numbers.
    ''' </summary>
    Sub OpenRecordFile(ByRef rec As DerivativeConstants.ImportOptions)
        If rec.Limit = 1 Then
            If rec.Bound = 1 Then
                SaveAndCloseRecord(rec, 2)
            End If
        End If
        rec.Cost = FreeFile()
        FileOpen(rec.Cost, rec.Description, OpenMode.Binary)
        ' Limit 1 is the open flag that every read and write routine checks before it opens the
        ' file lazily.
        rec.Limit = 1
        rec.Turn = 0
    End Sub

    ''' <summary>
    ''' Writes cells(1..count) into variables firstVar..lastVar of one row. The cells array is read
    ''' from index 1, so it must hold at least lastVar - firstVar + 1 elements above index 0.
    ''' </summary>
    Sub WriteValues(ByRef rec As DerivativeConstants.ImportOptions, ByVal row As Integer, ByVal firstVar As Integer, ByVal lastVar As Integer, ByRef cells() As Object)
        On Error GoTo ErrorHandler
        If rec.Limit = 0 Then
            OpenRecordFile(rec)
        End If
        Dim count As Integer = lastVar - firstVar + 1
        ' Rows beyond Status are first padded with empty values, so a later read of any variable
        ' in that row finds an entry.
        If row > rec.Status Then
            WritePadding(rec, row)
        End If
        Dim n, varNo As Integer
        For n = 1 To count
            varNo = firstVar + n - 1
            WriteCell(rec, row, varNo, cells(n))
        Next n
        ' When Node is 0 and Status is still below row, the row is recorded as pending in Tier and
        ' applied at once through ApplyPendingCases.
        If rec.Node = 0 AndAlso rec.Status < row Then
            rec.Tier = row
            ApplyPendingCases(rec)
        End If
        Exit Sub
' Any runtime error in the loop ends the write at that cell and reports the row number; cells
' after it in the row are not written.
ErrorHandler:
        MsgBox(StringTable.ReadString(1417294) & CStr(row))
    End Sub

    ''' <summary>
    ''' Writes one cell at its fixed slot. Numbers of types Short, Integer, Single and Long are
    ''' widened to Double; Double and Date values are stored as they are; non-numeric text is cut to
    ''' fit the slot.
    ''' </summary>
    Sub WriteCell(ByRef rec As DerivativeConstants.ImportOptions, ByRef row As Integer, ByRef varNo As Integer, ByRef cellValue As Object)
        ' The row starts at Page + (row - 1) * Slot + 1. Example: with Page 100, Slot 200 and
        ' Priority 12, row 3 starts at 501, and variable 2 sits at 501 + 12 = 513.
        Dim rowStart As Integer = rec.Page + (row - 1) * rec.Slot + 1
        If rec.Limit = 0 Then
            OpenRecordFile(rec)
        End If
        If row > rec.Status Then
            WritePadding(rec, row)
        End If
        Dim position As Integer = rowStart + (varNo - 1) * rec.Priority
        ' Numbers are stored as Double and dates as given. Numeric text stays text and is converted only
        ' when read back. Empty text and every other type, Nothing included, become
        ' GlobalSettings.EmptyValue.
        Select Case VarType(cellValue)
            Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Long
                FilePutObject(rec.Cost, CDbl(cellValue), rowStart + (varNo - 1) * rec.Priority)
            Case VariantType.Double, VariantType.Date
                FilePutObject(rec.Cost, cellValue, rowStart + (varNo - 1) * rec.Priority)
            Case VariantType.String
                If IsNumeric(cellValue) Then
                    FilePutObject(rec.Cost, cellValue, rowStart + (varNo - 1) * rec.Priority)
                ElseIf cellValue = "" Then
                    FilePutObject(rec.Cost, GlobalSettings.EmptyValue, rowStart + (varNo - 1) * rec.Priority)
                Else
                    ' Text is limited to Priority - 4 characters. With Priority 12, a 10-character
                    ' string is cut to its first 8 characters.
                    If Len(cellValue) > rec.Priority - 4 Then
                        cellValue = Left(CStr(cellValue), rec.Priority - 4)
                    End If
                    FilePutObject(rec.Cost, cellValue, rowStart + (varNo - 1) * rec.Priority)
                End If
            Case Else
                FilePutObject(rec.Cost, GlobalSettings.EmptyValue, rowStart + (varNo - 1) * rec.Priority)
        End Select
    End Sub

    ''' <summary>
    ''' Reads one object at a position and swallows any exception, so on failure cellValue keeps
    ''' whatever it held before the call.
    ''' </summary>
    Sub TryReadObject(ByRef fileNumber As Integer, ByRef position As Integer, ByRef cellValue As Object)
        Try
            FileGetObject(fileNumber, cellValue, position)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mode 1 and mode 3 rebuild the header (Version 2 plus Revision, Status, Kind, Priority,
    ''' Category, Group and Slot from rec), write it at byte 1 and close the file. Mode 2 only
    ''' closes. Any other mode does nothing.
    ''' </summary>
    Sub SaveAndCloseRecord(ByRef rec As DerivativeConstants.ImportOptions, ByRef mode As Integer)
        Dim header As DerivativeConstants.GroupCounts
        Select Case mode
            Case 1
                header.Version = 2
                header.Revision = rec.Revision
                header.Status = rec.Status
                header.Kind = rec.Kind
                header.Priority = rec.Priority
                header.Category = rec.Category
                header.Group = rec.Group
                header.Slot = rec.Slot
                ' The file is closed, and then Limit is cleared before reopening. Without this,
                ' OpenRecordFile would see Limit 1 with Bound 1 and call mode 2, which closes the
                ' same file number a second time.
                FileClose(rec.Cost)
                rec.Limit = 0
                OpenRecordFile(rec)
                ' The header overwrites the start of the file, so it must be written after all row
                ' data has been put, and Status must already hold the final row count.
                FilePut(rec.Cost, header, 1)
                rec.Limit = 0
                FileClose(rec.Cost)
                ' Cost 0 and Limit 0 together mean closed, so the next read or write reopens the
                ' file through OpenRecordFile.
                rec.Cost = 0
                rec.Turn = 0
            Case 2
                rec.Limit = 0
                FileClose(rec.Cost)
                rec.Cost = 0
                rec.Turn = 0
            Case 3
                header.Version = 2
                header.Revision = rec.Revision
                header.Status = rec.Status
                header.Kind = rec.Kind
                header.Priority = rec.Priority
                header.Category = rec.Category
                header.Group = rec.Group
                header.Slot = rec.Slot
                FileClose(rec.Cost)
                rec.Limit = 0
                OpenRecordFile(rec)
                FilePut(rec.Cost, header, 1)
                rec.Limit = 0
                FileClose(rec.Cost)
                rec.Cost = 0
                rec.Turn = 0
        End Select
    End Sub

    ''' <summary>
    ''' Fills row with GlobalSettings.EmptyValue in two blocks: Revision variable slots, each
    ''' Priority apart, starting at the row start; then Category entries, each Group + 4 apart,
    ''' starting Channel positions after the row start.
    ''' </summary>
    Sub WritePadding(ByRef rec As DerivativeConstants.ImportOptions, ByRef row As Integer)
        Dim position As Integer = rec.Page + (row - 1) * rec.Slot + 1
        Dim i, j As Integer
        ' Revision acts as the variable count of the first block. If it is 0, no variable slots
        ' are written and only the second block is padded.
        For i = 1 To rec.Revision
            FilePutObject(rec.Cost, GlobalSettings.EmptyValue, position + (i - 1) * rec.Priority)
        Next i
        position = position + rec.Channel
        For j = 1 To rec.Category
            FilePutObject(rec.Cost, GlobalSettings.EmptyValue, position + (j - 1) * (rec.Group + 4))
        Next j
        ' Status only ever grows here, and only when Node is 0, which is why callers compare row
        ' with Status before calling.
        If rec.Node = 0 AndAlso row > rec.Status Then
            rec.Status = row
        End If
    End Sub

    ''' <summary>
    ''' Moves a pending row count from Tier into Status and clears Tier. When Bound is 1, the header
    ''' is also written and the file closed through mode 1, so the new count reaches the disk.
    ''' </summary>
    Sub ApplyPendingCases(ByRef rec As DerivativeConstants.ImportOptions)
        If rec.Tier > 0 Then
            rec.Status = rec.Tier
            rec.Tier = 0
            If rec.Bound = 1 Then
                SaveAndCloseRecord(rec, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads variables firstVar..lastVar of one row into cells(1..count) and counts in nMissing the
    ''' values that are missing or empty. Numeric text comes back as Double.
    ''' </summary>
    Sub ReadValues(ByRef rec As DerivativeConstants.ImportOptions, ByVal row As Integer, ByVal firstVar As Integer, ByVal lastVar As Integer, ByRef cells() As Object, ByRef nMissing As Integer)
        If rec.Limit = 0 Then
            OpenRecordFile(rec)
        End If
        If row > rec.Status Then
            WritePadding(rec, row)
        End If
        Dim n, errCode, rowStart As Integer
        Dim count As Integer = lastVar - firstVar + 1
        ' nMissing is reset here, so it reports this row only.
        nMissing = 0
        rowStart = rec.Page + (row - 1) * rec.Slot + 1
        ' With On Error Resume Next, a failed read leaves cells(n) as it was, and the Select below
        ' classifies that old content.
        On Error Resume Next
        Dim varNo As Integer
        Dim numValue As Double
        For n = 1 To count
            varNo = n + firstVar - 1
            FileGetObject(rec.Cost, cells(n), rowStart + (varNo - 1) * rec.Priority)
            Select Case VarType(cells(n))
                ' Double, Currency and Date values are already in final form and are kept.
                Case VariantType.Double, VariantType.Currency, VariantType.Date
                Case VariantType.String
                    If IsNumeric(cells(n)) Then
                        SpecialFunctions.ParseNumber(cells(n), numValue, errCode)
                        cells(n) = numValue
                    End If
                ' A stored Short is an index into the row's second block. The text is read from
                ' position rowStart + Channel + (index - 1) * (Group + 4). Example: with Channel
                ' 60 and Group 16, index 3 is read at rowStart + 60 + 40.
                Case VariantType.Short
                    FileGetObject(rec.Cost, cells(n), rowStart + rec.Channel + (cells(n) - 1) * (rec.Group + 4))
                    If cells(n) = "" Then
                        nMissing = nMissing + 1
                    End If
                ' Any other type, including the padding value written by WritePadding, becomes the
                ' -1.7E+308 missing marker and adds one to nMissing.
                Case Else
                    cells(n) = -1.7E+308
                    nMissing = nMissing + 1
            End Select
        Next n
    End Sub

    ''' <summary>
    ''' Reads the variables listed in vals(1..nVars) for one row. It then applies each variable's
    ''' range limits, constant and inverse power transform, and finally its missing codes. nMissing
    ''' is only added to, never reset, so the caller sets its starting value.
    ''' </summary>
    Sub ReadAndValidateValues(ByRef rec As DerivativeConstants.ImportOptions, ByVal row As Integer, ByVal nVars As Integer, ByRef vals() As Values.ValueType, ByRef nMissing As Integer)
        Dim errCode As Integer
        Dim numValue As Double
        If rec.Limit = 0 Then
            OpenRecordFile(rec)
        End If
        If row > rec.Status Then
            WritePadding(rec, row)
        End If
        Dim readState, n, r, textLen, matchCode As Integer
        Dim rowStart As Integer = rec.Page + (row - 1) * rec.Slot + 1
        ' Errors in any read or conversion skip to the next statement, so a failed FileGetObject
        ' leaves the old Value to be classified.
        On Error Resume Next
        For n = 1 To nVars
            FileGetObject(rec.Cost, vals(n).Value, rowStart + (vals(n).VarNo - 1) * rec.Priority)
            ' First pass: readState becomes 1 for a usable numeric or plain text value, 2 for text
            ' fetched from the second block, and 0 for missing. The later Select Case uses this
            ' state.
            Select Case VarType(vals(n).Value)
                Case VariantType.Double, VariantType.Currency, VariantType.Date
                    vals(n).IsMissing = False
                    readState = 1
                ' For a Numeric variable, numeric text is parsed to Double and any other text is
                ' missing. For other variables, only empty text is missing.
                Case VariantType.String
                    If vals(n).InternalType = _InternalType.Numeric Then
                        If IsNumeric(vals(n).Value) Then
                            SpecialFunctions.ParseNumber(vals(n).Value, numValue, errCode)
                            vals(n).Value = numValue
                            readState = 1
                        Else
                            vals(n).Value = -1.7E+308
                            nMissing = nMissing + 1
                            vals(n).IsMissing = True
                            readState = 0
                        End If
                    ElseIf vals(n).Value = "" Then
                        nMissing = nMissing + 1
                        vals(n).IsMissing = True
                        readState = 0
                    Else
                        vals(n).IsMissing = False
                        readState = 1
                    End If
                ' A Short is an index into the second block. Numeric variables cannot use that
                ' text, so they treat it as missing.
                Case VariantType.Short
                    If vals(n).InternalType = _InternalType.Numeric Then
                        vals(n).Value = -1.7E+308
                        nMissing = nMissing + 1
                        vals(n).IsMissing = True
                        readState = 0
                    Else
                        ' Reads the text entry addressed by the index. A DBNull becomes the
                        ' marker; anything else is trimmed through TrimSurroundingChars before the
                        ' empty check.
                        FileGetObject(rec.Cost, vals(n).Value, rowStart + rec.Channel + (vals(n).Value - 1) * (rec.Group + 4))
                        vals(n).IsMissing = False
                        If IsDBNull(vals(n).Value) Then
                            vals(n).Value = -1.7E+308
                        Else
                            vals(n).Value = SeriesModule.TrimSurroundingChars(CStr(vals(n).Value))
                        End If
                        readState = 2
                        If vals(n).Value = "" Then
                            nMissing = nMissing + 1
                            vals(n).IsMissing = True
                            readState = 0
                        Else
                            vals(n).IsMissing = False
                            readState = 2
                        End If
                    End If
                ' Any other type is missing, whatever the variable's InternalType.
                Case Else
                    If vals(n).InternalType = _InternalType.Numeric Then
                        vals(n).Value = -1.7E+308
                    Else
                        vals(n).Value = -1.7E+308
                    End If
                    nMissing = nMissing + 1
                    vals(n).IsMissing = True
                    readState = 0
            End Select

            ' Second pass by InternalType. Numeric and TextOrNumeric values are checked against
            ' ValueSelect limits. Other variables are turned into text.
            Select Case vals(n).InternalType
                Case _InternalType.Numeric
                    Select Case readState
                        Case 1
                            ' Limits are applied only when their active flag is nonzero. Example:
                            ' with maximum 10, the value 12 becomes the marker, IsMissing becomes
                            ' True and nMissing rises by one.
                            If vals(n).ValueSelect.maxactive <> 0 Then
                                If vals(n).Value > vals(n).ValueSelect.maximum Then
                                    vals(n).Value = -1.7E+308
                                    vals(n).IsMissing = True
                                    nMissing = nMissing + 1
                                End If
                            End If
                            ' The minimum test is skipped once the maximum test has flagged the
                            ' value, so one value never adds two to nMissing.
                            If vals(n).ValueSelect.minactive <> 0 Then
                                If Not vals(n).IsMissing Then
                                    If vals(n).Value < vals(n).ValueSelect.minimum Then
                                        vals(n).Value = -1.7E+308
                                        vals(n).IsMissing = True
                                        nMissing = nMissing + 1
                                    End If
                                End If
                            End If
                        ' Text from the second block is range-checked only when it is numeric;
                        ' other text counts as missing.
                        Case 2
                            If IsNumeric(vals(n).Value) Then
                                vals(n).Value = vals(n).Value
                                If vals(n).ValueSelect.maxactive <> 0 Then
                                    If vals(n).Value > vals(n).ValueSelect.maximum Then
                                        vals(n).Value = -1.7E+308
                                        vals(n).IsMissing = True
                                        nMissing = nMissing + 1
                                    End If
                                End If
                                If vals(n).ValueSelect.minactive <> 0 Then
                                    If Not vals(n).IsMissing Then
                                        If vals(n).Value < vals(n).ValueSelect.minimum Then
                                            vals(n).Value = -1.7E+308
                                            vals(n).IsMissing = True
                                            nMissing = nMissing + 1
                                        End If
                                    End If
                                End If
                            Else
                                vals(n).Value = -1.7E+308
                                vals(n).IsMissing = True
                                nMissing = nMissing + 1
                            End If
                        Case Else
                            vals(n).Value = -1.7E+308
                    End Select
                    ' The constant is added before the inverse power transform, and each step is
                    ' skipped when its setting is 0 or the marker. Missing values are never
                    ' transformed.
                    If Not vals(n).IsMissing Then
                        If Not (vals(n).addconstant = 0) And Not (vals(n).addconstant = -1.7E+308) Then
                            vals(n).Value = vals(n).Value + vals(n).addconstant
                        End If
                        If Not (vals(n).powertrans = 0) And Not (vals(n).powertrans = -1.7E+308) Then
                            vals(n).Value = ProcDataHelpers.ApplyInversePowerTransform(vals(n).powertrans, vals(n).Value)
                        End If
                    End If
                ' TextOrNumeric values get the same range checks and transforms as Numeric ones
                ' when they were read as numbers. Text from the second block is only checked for
                ' being empty or DBNull.
                Case _InternalType.TextOrNumeric
                    Select Case readState
                        Case 1
                            If vals(n).ValueSelect.maxactive <> 0 Then
                                If vals(n).Value > vals(n).ValueSelect.maximum Then
                                    vals(n).Value = -1.7E+308
                                    vals(n).IsMissing = True
                                    nMissing = nMissing + 1
                                End If
                            End If
                            If vals(n).ValueSelect.minactive <> 0 Then
                                If Not vals(n).IsMissing Then
                                    If vals(n).Value < vals(n).ValueSelect.minimum Then
                                        vals(n).Value = -1.7E+308
                                        vals(n).IsMissing = True
                                        nMissing = nMissing + 1
                                    End If
                                End If
                            End If
                            If Not vals(n).IsMissing Then
                                If Not (vals(n).addconstant = 0) And Not (vals(n).addconstant = -1.7E+308) Then
                                    vals(n).Value = vals(n).Value + vals(n).addconstant
                                End If
                                If Not (vals(n).powertrans = 0) And Not (vals(n).powertrans = -1.7E+308) Then
                                    vals(n).Value = ProcDataHelpers.ApplyInversePowerTransform(vals(n).powertrans, vals(n).Value)
                                End If
                            End If
                        Case 2
                            textLen = Len(vals(n).Value)
                            If textLen > 0 Then
                                If IsDBNull(vals(n).Value) Then
                                    vals(n).Value = -1.7E+308
                                    vals(n).IsMissing = True
                                    nMissing = nMissing + 1
                                End If
                            Else
                                vals(n).IsMissing = True
                                vals(n).Value = -1.7E+308
                                nMissing = nMissing + 1
                            End If
                        Case Else
                            vals(n).Value = -1.7E+308
                            vals(n).IsMissing = True
                    End Select
                ' For any other InternalType, numbers read in state 1 are turned into text with
                ' Format, and empty text from the second block becomes "" with IsMissing set.
                Case Else
                    Select Case readState
                        Case 1
                            vals(n).Value = Format(vals(n).Value, "")
                        Case 2
                            textLen = Len(vals(n).Value)
                            If textLen > 0 Then
                                If IsDBNull(vals(n).Value) Then
                                    vals(n).Value = ""
                                    vals(n).IsMissing = True
                                    nMissing = nMissing + 1
                                End If
                            Else
                                vals(n).IsMissing = True
                                vals(n).Value = ""
                            End If
                    End Select
            End Select

            ' Third pass: Value is compared with each of the variable's NumMissing user missing
            ' codes, stopping at the first match, which sets the marker and IsMissing.
            For r = 1 To vals(n).NumMissing
                matchCode = 0
                ' For the Secondary DataKind, both sides go through the same late-bound Strings
                ' function named in the StringTable before comparison; other kinds compare
                ' Missing(r) and Value directly.
                If vals(n).DataType = Values.DataKind.Secondary Then
                    If NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {vals(n).Missing(r)}, Nothing, Nothing, Nothing) = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {vals(n).Value}, Nothing, Nothing, Nothing) Then
                        matchCode = -1
                    End If
                ElseIf vals(n).Missing(r) = vals(n).Value Then
                    matchCode = -1
                End If
                If matchCode = -1 Then
                    If vals(n).InternalType = _InternalType.Numeric Then
                        vals(n).Value = -1.7E+308
                    Else
                        vals(n).Value = -1.7E+308
                    End If
                    vals(n).IsMissing = True
                    Exit For
                End If
            Next r
        Next n
    End Sub

    Sub LoadFactorTypes(ByVal hBlk As Integer, ByVal VarNo As Integer, ByRef factorTypes() As Factors.FactorType, ByRef count As Integer)
    End Sub

    ''' <summary>
    ''' The True flag only affects GetPreamble. GetBytes adds no byte-order mark; the terminating
    ''' zero byte the library's C strings need is added here.
    ''' </summary>
    Friend Function GetUtf8Bytes(ByVal s As String) As Byte()
        ' The UTF8Encoding instance is used only for GetBytes.
        Dim encoder As New UTF8Encoding(True)
        Dim strBytes As Byte() = encoder.GetBytes(s)
        ' ReDim Preserve grows the array by one zero element. Example: "abc" gives 3 bytes, which
        ' become 4 with a final 0; an empty string gives a single zero byte.
        ReDim Preserve strBytes(strBytes.Length)
        Return strBytes
    End Function

    ''' <summary>
    ''' Decodes a UTF-8 buffer by converting it to UTF-16 bytes and then to chars. Zero bytes
    ''' survive as NUL characters, so a whole C buffer comes back with its terminator and any
    ''' trailing bytes in place. Invalid UTF-8 sequences decode to replacement characters.
    ''' </summary>
    Friend Function GetStringFromUtf8(ByVal B As Byte()) As String
        ' Convert the UTF-8 bytes to chars.

        Dim unicode As Encoding
        Dim bytesUnicode As Byte()
        Dim chars As Char()
        Dim utf8 As Encoding = Encoding.UTF8
        unicode = Encoding.Unicode
        bytesUnicode = Encoding.Convert(utf8, unicode, B)

        ' The char array is sized from GetCharCount on the converted bytes, so GetChars fills it
        ' exactly.
        ReDim chars(unicode.GetCharCount(bytesUnicode, 0, bytesUnicode.Length) - 1)
        Dim charsDecoded As Integer = unicode.GetChars(bytesUnicode, 0, bytesUnicode.Length, chars, 0)

        Return New String(chars)
    End Function

    ''' <summary>
    ''' Input that lacks the StringTable 37525 delimiter is returned unchanged.
    ''' </summary>
    Friend Function TrimAfterDelimiter(ByVal s As String) As String
        If InStr(s, StringTable.ReadString(37525)) > 0 Then
            Dim sTInput(0) As String
            ' Every occurrence of the StringTable 37224 text is removed before splitting, so it
            ' never appears in the returned piece.
            s = Replace(s, StringTable.ReadString(37224), "")
            Dim numberOfSplitArrayItems As Integer = SeriesModule.SplitByAnyChar(s, StringTable.ReadString(37525), sTInput)
            ' Returns the element at the index that SplitByAnyChar reports, using any character of
            ' the 37525 string as a split point.
            s = sTInput(numberOfSplitArrayItems)
        End If
        Return s
    End Function
End Module
End Namespace
