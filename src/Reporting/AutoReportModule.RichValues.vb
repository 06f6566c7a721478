' Turns report values into text and writes it into the output form's text control as styled runs.
' FormatValue converts a value to text by its variant type and a precision. WriteRichValue and
' WriteTrimmedValue share a caller-owned ByRef buffer: in Plain mode they only add to it, and in
' the other modes they write the buffer plus the value as one run and then clear it. The
' SetValues, section and header overloads wrap single values into arrays and pass them to row and
' title writers, while SyncState and RestoreState forward to WriteHeaderSection.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Module AutoReportModule
        ''' <summary>
        ''' Builds the run format from Font's bold, italic and underline flags; if Font has no
        ''' color, a color made from GlobalSettings.TitleFontSize is used instead. Formatted and
        ''' Line2 write the buffer through InsertRun and leave AllString empty, so the next call
        ''' starts a fresh buffer.
        ''' </summary>
        Public Sub WriteRichValue(ByVal choice As ContentKind, ByRef AllString As String, ByRef value As Object, ByRef dec As Integer, ByRef Font As Reporting2.HeType)
            Dim r As Reporting2.TextFormat, rbold As Reporting2.TextFormat
            ' Left at its default value, so comparing Font.Color against it tells whether the
            ' caller gave any color.
            Dim noColor As Color
            Select Case choice
                Case ContentKind.Plain
                    ' Plain writes nothing to the control; the text piles up in AllString until a
                    ' later Formatted or Line2 call flushes it.
                    AllString = AllString & FormatValue(value, dec) & StringTable.ReadString(279731)
                Case ContentKind.Formatted
                    r.Font.Bold = Font.Bold
                    r.Font.Italics = Font.Italics
                    r.Font.Underline = Font.Underline
                    If Not Font.Color = noColor Then
                        r.Color = Font.Color
                    Else
                        r.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
                    End If
                    ' The value and a table string go out together in one run with the third
                    ' argument True, whereas Line2 writes the table string as its own run.
                    AllString = AllString & FormatValue(value, dec) & StringTable.ReadString(530262)
                    InsertRun(AllString, r, True)
                    ' The sheet index is reset to 0 and the control's selection underline is set
                    ' to a fixed style after every flushed run in this method.
                    GlobalSettings.ActiveSheetIndex = 0
                    r.Font.Underline = 0
                    GlobalSettings.LastOutputForm.textControl1.Selection.Underline = CType(20992, TXTextControl.FontUnderlineStyle)
                    AllString = ""
                ' Line2 splits the output in two runs: the buffer plus the value, then the string
                ' that Plain uses as its separator.
                Case ContentKind.Line2
                    rbold.Font.Bold = Font.Bold
                    rbold.Font.Italics = Font.Italics
                    rbold.Font.Underline = Font.Underline
                    If Font.Color = noColor Then
                        rbold.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
                    Else
                        rbold.Color = Font.Color
                    End If
                    AllString = AllString & FormatValue(value, dec)
                    InsertRun(AllString, rbold, False)
                    GlobalSettings.ActiveSheetIndex = 0
                    ' Underline is cleared on the local format before the second InsertRun, so the
                    ' trailing separator run is written without the value's underline.
                    rbold.Font.Underline = 0
                    GlobalSettings.LastOutputForm.textControl1.Selection.Underline = CType(20992, TXTextControl.FontUnderlineStyle)
                    InsertRun(StringTable.ReadString(279731), rbold, False)
                    AllString = ""
            End Select
        End Sub

        ''' <summary>
        ''' Same buffer contract as WriteRichValue, but runs go through AppendRun and take their
        ''' size from GlobalSettings.CurrentTextLine, with no underline set.
        ''' </summary>
        Public Sub WriteTrimmedValue(ByVal choice As ContentKind, ByRef AllString As String, ByRef value As Object, ByRef dec As Integer, ByRef Font As Reporting2.HeType)
            Dim stringtemp As String
            Dim r As Reporting2.TextFormat, c As Reporting2.TextFormat, r1 As Reporting2.TextFormat
            Dim noColor As Color
            Select Case choice
                Case ContentKind.Plain
                    AllString = AllString & FormatValue(value, dec) & StringTable.ReadString(279731)
                Case ContentKind.Formatted
                    r.Font.Bold = Font.Bold
                    r.Font.Italics = Font.Italics
                    r.Font.Size = GlobalSettings.CurrentTextLine.Font.Size
                    If Not Font.Color = noColor Then
                        r.Color = Font.Color
                    Else
                        r.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
                    End If
                    AllString = AllString & FormatValue(value, dec)
                    ' Checks whether anything is left once the buffer plus value is trimmed and
                    ' two table strings are removed. For example, a buffer holding only spaces and
                    ' those strings counts as empty.
                    stringtemp = Trim(AllString)
                    stringtemp = Replace(stringtemp, StringTable.ReadString(279731), "")
                    stringtemp = Replace(stringtemp, StringTable.ReadString(50523), "")
                    ' An empty result writes a blank line and returns early. The buffer is
                    ' cleared, and the terminator from the next step is never added.
                    If stringtemp = "" Then
                        AllString = ""
                        WriteBlankLine(Font)
                        Exit Sub
                    End If
                    AllString = AllString & StringTable.ReadString(530262)
                    AppendRun(AllString, r, True)
                    AllString = ""
                ' Both cases write one run with the third argument False. Only Line2 adds the
                ' separator string: with value 5 and an empty buffer, Paragraph writes "5" and
                ' Line2 writes "5" followed by the separator.
                Case ContentKind.Line2, ContentKind.Paragraph
                    c.Font.Bold = Font.Bold
                    c.Font.Italics = Font.Italics
                    c.Font.Size = GlobalSettings.CurrentTextLine.Font.Size
                    If Font.Color = noColor Then
                        c.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
                    Else
                        c.Color = Font.Color
                    End If
                    AllString = AllString & FormatValue(value, dec) & If(choice = ContentKind.Line2, StringTable.ReadString(279731), "")
                    AppendRun(AllString, c, False)
                    AllString = ""
                ' Inline writes only the text already in AllString. value and dec are not used here.
                Case ContentKind.Inline
                    r1.Font.Bold = Font.Bold
                    r1.Font.Italics = Font.Italics
                    r1.Font.Size = GlobalSettings.CurrentTextLine.Font.Size
                    If Font.Color = noColor Then
                        r1.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
                    Else
                        r1.Color = Font.Color
                    End If
                    AppendRun(AllString, r1, False)
                    AllString = ""
            End Select
        End Sub

        ''' <summary>
        ''' Forwards unchanged to AppendFormattedText.
        ''' </summary>
        Public Sub AppendRun(ByVal str As String, ByVal r As Reporting2.TextFormat, ByVal yn As Boolean)
            AppendFormattedText(str, r, yn)
        End Sub

        ''' <summary>
        ''' Forwards unchanged to AppendUnderlinedText, which is the only difference from AppendRun.
        ''' </summary>
        Public Sub InsertRun(ByVal str As String, ByVal r As Reporting2.TextFormat, ByVal yn As Boolean)
            AppendUnderlinedText(str, r, yn)
        End Sub

        ''' <summary>
        ''' Chooses the result by VarType. Strings are returned as they are, Empty and Null give "",
        ''' and any other non-numeric value also gives "". Numbers are formatted by precision.
        ''' </summary>
        Public Function FormatValue(ByVal st As Object, ByVal dec As _Precision, Optional ByVal fmt As String = "") As String
            Dim conv As String
            Select Case VarType(st)
                Case VariantType.String
                    conv = CStr(st)
                Case VariantType.Empty, VariantType.Null
                    conv = ""
                Case Else
                    If IsNumeric(st) Then
                        ' A numeric value equal to -1.7E+308 is returned as "", the same as a
                        ' missing value.
                        If st <> -1.7E+308 Then
                            Select Case dec
                                Case _Precision.Single
                                    ' With Single precision, values below Single.MaxValue are
                                    ' converted to Single and formatted. For example, 2.5 gives
                                    ' "2.5", and anything at or above the limit gives a table
                                    ' string followed by Single.MaxValue.
                                    If st < Single.MaxValue Then
                                        conv = Format(CSng(st), "")
                                    Else
                                        conv = StringTable.ReadString(244249) & CStr(Single.MaxValue)
                                    End If
                                Case Else
                                    ' Any other precision ignores dec and formats the value with
                                    ' fmt, which is "" unless the caller gives one.
                                    conv = Format(st, fmt)
                            End Select
                        Else
                            conv = ""
                        End If
                    Else
                        conv = ""
                    End If
            End Select
            FormatValue = conv
        End Function

        ''' <summary>
        ''' Takes the precision from the format's Decimals field and then uses the precision
        ''' overload.
        ''' </summary>
        Public Function FormatValue(ByVal st As Object, ByVal e As Reporting2.TextFormat, Optional ByVal fmt As String = "") As String
            Dim conv As String
            conv = FormatValue(st, e.Decimals, fmt)
            FormatValue = conv
        End Function

        ''' <summary>
        ''' Writes a blank line with the given font.
        ''' </summary>
        Public Sub ResetContent(ByVal Font As Reporting2.HeType)
            WriteBlankLine(Font)
        End Sub

        ''' <summary>
        ''' Only index 1 of each array is filled, and index 0 stays unset, before the pair is sent
        ''' to WriteStyledRow.
        ''' </summary>
        Public Sub SetValues(ByVal value1 As Object, ByVal f As Reporting2.TextFormat, ByVal Font As Reporting2.HeType)
            Dim values(1) As Object
            values(1) = value1
            Dim fmts(1) As Reporting2.TextFormat
            fmts(1) = f
            WriteStyledRow(values, fmts, Font)
        End Sub

        Public Sub SetValues(ByVal value1 As Object, ByVal value2 As Integer, ByVal Font As Reporting2.HeType)
            Dim values(1) As Object
            values(1) = value1
            Dim precisions(1) As Integer
            precisions(1) = value2
            WriteStyledRow(values, precisions, Font)
        End Sub

        ''' <summary>
        ''' Writes one value as a bold or plain run in the given color, using the font name and size
        ''' of GlobalSettings.CurrentTextLine. The run has no terminator, and False is passed on.
        ''' </summary>
        Public Sub WriteColoredValue(ByVal value1 As Object, ByVal value2 As Integer, ByVal color1 As Color, ByVal f As Reporting2.HeType)
            Dim r As Reporting2.TextFormat
            r.Font.Bold = f.Bold
            r.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
            r.Font.Size = GlobalSettings.CurrentTextLine.Font.Size
            r.Color = color1
            Dim text As String = FormatValue(value1, value2)
            AppendFormattedText(text, r, False)
        End Sub

        ''' <summary>
        ''' Same as WriteColoredValue, but it adds a table string to the text and passes True.
        ''' </summary>
        Public Sub WriteColoredLine(ByVal value1 As Object, ByVal value2 As Integer, ByVal color1 As Color, ByVal f As Reporting2.HeType)
            Dim r As Reporting2.TextFormat
            r.Font.Bold = f.Bold
            r.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
            r.Font.Size = GlobalSettings.CurrentTextLine.Font.Size
            r.Color = color1
            Dim text As String = FormatValue(value1, value2) & StringTable.ReadString(280206)
            AppendFormattedText(text, r, True)
        End Sub

        ''' <summary>
        ''' Same array wrapping as SetValues, but it sends the data to WriteRedRow.
        ''' </summary>
        Public Sub SetSectionValues(ByVal value1 As Object, ByVal value2 As Integer, ByVal Font As Reporting2.HeType)
            Dim values(1) As Object
            values(1) = value1
            Dim precisions(1) As Integer
            precisions(1) = value2
            WriteRedRow(values, precisions, Font)
        End Sub

        Public Sub WriteSectionTitle(ByVal value1 As Object, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            WriteSectionTitle(value1, "", value2, Font)
        End Sub

        ''' <summary>
        ''' Font is ByRef, so setting FirstSectionTitle to 0 after the write is visible to the
        ''' caller. WriteSectionHeader reads this flag.
        ''' </summary>
        Public Sub WriteSectionTitle(ByVal value1 As Object, ByVal str As String, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            Dim values(1) As Object
            values(1) = value1
            Dim precisions(1) As Integer
            precisions(1) = value2
            WriteSectionTitle(values, str, precisions, Font)
            Font.FirstSectionTitle = 0
        End Sub

        Public Sub WriteSectionLabel(ByVal value1 As Object, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            WriteSectionLabel(value1, "", value2, Font)
        End Sub

        ''' <summary>
        ''' When str is not empty, it is wrapped between two table strings and added to the value's
        ''' text. For example, value "Sales" with str "" gives just "Sales", and one title is
        ''' written.
        ''' </summary>
        Public Sub WriteSectionLabel(ByVal value1 As Object, ByVal str As String, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            Dim values(1) As Object
            values(1) = value1
            Dim tt1 As String
            If str = "" Then
                tt1 = ""
            Else
                tt1 = StringTable.ReadString(49839) & str & StringTable.ReadString(37224)
            End If
            Dim ds As String = CStr(value1) & tt1
            Dim precisions(1) As Integer
            precisions(1) = value2
            ' When LegendFontSize is 0, the combined text replaces the value. Otherwise the raw
            ' value is kept and, if str is given, a second title line with str in another wrapper
            ' follows.
            If GlobalSettings.LegendFontSize = 0 Then
                values(1) = ds
            End If
            WriteSectionTitle(values, ds, precisions, Font)
            Font.FirstSectionTitle = 0
            If GlobalSettings.LegendFontSize <> 0 And str <> "" Then
                values(1) = StringTable.ReadString(37525) & str & StringTable.ReadString(37224)
                WriteSectionTitle(values, "", precisions, Font)
            End If
        End Sub

        Public Sub WriteSectionHeader(ByVal value1 As Object, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            WriteSectionHeader(value1, "", value2, Font)
        End Sub

        ''' <summary>
        ''' Adds a table-string suffix to value1 only while Font.FirstSectionTitle is 0. The label
        ''' write resets that flag to 0, so every call after a call made with a non-zero flag gets
        ''' the suffix.
        ''' </summary>
        Public Sub WriteSectionHeader(ByVal value1 As Object, ByVal str As String, ByVal value2 As Integer, ByRef Font As Reporting2.HeType)
            Dim ds As Object
            ds = value1
            WriteSectionLabel(ds & If(Font.FirstSectionTitle <> 0, "", StringTable.ReadString(295487)), str, value2, Font)
        End Sub

        ''' <summary>
        ''' Packs two value and precision pairs into indexes 1 and 2 for WriteStyledRow. The
        ''' four-pair overload below uses indexes 1 to 4 in the same way.
        ''' </summary>
        Public Sub SetValues(ByVal value1 As Object, ByVal value2 As Integer, ByVal value3 As Object, ByVal value4 As Integer, ByVal Font1 As Reporting2.HeType)
            Dim values(2) As Object
            values(1) = value1
            values(2) = value3
            Dim precisions(2) As Integer
            precisions(1) = value2
            precisions(2) = value4
            WriteStyledRow(values, precisions, Font1)
        End Sub

        Public Sub SetValues(ByVal value1 As Object, ByVal value2 As Integer, ByVal value3 As Object, ByVal value4 As Integer, ByVal value5 As Object, ByVal value6 As Integer, ByVal value7 As Object, ByVal value8 As Integer, ByVal Font1 As Reporting2.HeType)
            Dim values(4) As Object
            values(1) = value1
            values(2) = value3
            values(3) = value5
            values(4) = value7
            Dim precisions(4) As Integer
            precisions(1) = value2
            precisions(2) = value4
            precisions(3) = value6
            precisions(4) = value8
            WriteStyledRow(values, precisions, Font1)
        End Sub

        ''' <summary>
        ''' Forwards the file name, the pw value and the picture ratio to the output form's EMF
        ''' image writer.
        ''' </summary>
        Public Sub InsertEmfImage(ByVal fn As String, ByVal pw As Integer, ByVal pic_ratio As Double)
            GlobalSettings.LastOutputForm.WriteNewEMFImage(fn, pw, pic_ratio)
        End Sub

        ''' <summary>
        ''' Writes a header section with no row data, passing 0, Nothing and 0 for the row count,
        ''' values and value count, and two empty strings for the text fields.
        ''' </summary>
        Public Sub SyncState(ByRef section As Integer, ByRef title As String, ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef lines() As String, ByRef lineCount As Integer, ByRef labels() As String, ByRef rulers() As Reporting2.RulerType, ByRef sections() As Reporting2.SectionListType, ByRef Font As Reporting2.HeType)
            WriteHeaderSection(section, title, "", "", first, second, third, lines, lineCount, labels, rulers, sections, Font, 0, Nothing, 0)
        End Sub

        ''' <summary>
        ''' Same as SyncState, but it passes the caller's row count, values and value count through
        ''' to WriteHeaderSection.
        ''' </summary>
        Public Sub RestoreState(ByRef section As Integer, ByRef title As String, ByRef rowCount As Integer, ByRef values() As Object, ByRef valueCount As Integer, ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef lines() As String, ByRef lineCount As Integer, ByRef labels() As String, ByRef rulers() As Reporting2.RulerType, ByRef sections() As Reporting2.SectionListType, ByRef Font As Reporting2.HeType)
            WriteHeaderSection(section, title, "", "", first, second, third, lines, lineCount, labels, rulers, sections, Font, rowCount, values, valueCount)
        End Sub

        ''' <summary>
        ''' Passes subtitle in the second text slot, which the other overloads leave empty.
        ''' </summary>
        Public Sub SyncState(ByRef section As Integer, ByRef title As String, ByRef subtitle As String, ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef lines() As String, ByRef lineCount As Integer, ByRef labels() As String, ByRef rulers() As Reporting2.RulerType, ByRef sections() As Reporting2.SectionListType, ByRef Font As Reporting2.HeType)
            WriteHeaderSection(section, title, "", subtitle, first, second, third, lines, lineCount, labels, rulers, sections, Font, 0, Nothing, 0)
        End Sub

    End Module
End Namespace
