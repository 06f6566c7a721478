' Builds report definitions for a form and passes them to the WriteTable3 overload that takes an
' AutoReportType. There are two paths to that writer. The first is the WriteTable3 and
' CreateReport overloads that take loose arrays, which pack their arguments into a new
' AutoReportType without touching the form's AutoReport. The second is CommitReport,
' ApplyReportLayout and ApplyKeepTogetherLayout, which send the report already gathered in the
' form's AutoReport and then set it to Nothing. AddRow and SetColumnFormats edit that gathered
' report in place, so they must run before it is committed or laid out.
Imports ZENDEZO.Enums
Imports Reporting.Reporting2
Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>Formats five values with their precisions and adds them as one definition line.</summary>
    Public Sub FormatValues(ByVal Value1 As Object, ByVal Precision1 As Integer,
                            ByVal Value2 As Object, ByVal Precision2 As Integer,
                            ByVal Value3 As Object, ByVal Precision3 As Integer,
                            ByVal Value4 As Object, ByVal Precision4 As Integer,
                            ByVal Value5 As Object, ByVal Precision5 As Integer,
                            ByRef w As HeType, Optional ByVal Mode As Integer = 0)
        ' Each value is formatted on its own with its own precision, and the five results are sent
        ' as one call, in order Value1 to Value5. CType from Integer to _Precision does no range
        ' check, so an integer that matches no member is passed on as that number. Every
        ' FormatValue call gets an empty third argument. Mode is forwarded unchanged and defaults
        ' to 0.
        Call AddDefinitionParts(FormatValue(Value1, CType(Precision1, _Precision), ""),
                                FormatValue(Value2, CType(Precision2, _Precision), ""),
                                FormatValue(Value3, CType(Precision3, _Precision), ""),
                                FormatValue(Value4, CType(Precision4, _Precision), ""),
                                FormatValue(Value5, CType(Precision5, _Precision), ""),
                                w, Mode)
    End Sub

    ''' <summary>Adds a row to the table of Form.AutoReport.</summary>
    ''' <param name="d">I/O Form Information Array</param>
    ''' <history>
    ''' 6 Apr 14 - fix when empty report has tabledata=nothing
    ''' </history>
    Public Sub AddRow(ByRef d As HeType)

        ' NumRows is increased before the resize, so ResizeTable receives the new row count; for
        ' example, a report with 3 rows becomes 4 and the table is resized for 4 rows.
        d.AutoReport.NumRows = d.AutoReport.NumRows + 1
        Dim UpperBound As Integer
        If Not d.AutoReport.TableData Is Nothing Then
            ' Dimension 1 is the column dimension of TableData. Its upper bound is passed twice,
            ' so the column range stays as it was; for example, columns 0 to 5 give 5.
            UpperBound = d.AutoReport.TableData.GetUpperBound(1)
        Else 'NOEXCEPTION(6 Apr 14 - fix when empty report has tabledata=nothing
            ' A report that has no table yet has TableData set to Nothing, and calling
            ' GetUpperBound on it would throw, so 1 is used as the column upper bound instead.
            UpperBound = 1
        End If
        ' 3/19/2016
        ColorPalette.ResizeTable(d.AutoReport.NumRows, UpperBound, d.AutoReport.TableData, 100, UpperBound)
    End Sub

    ''' <summary>Adds a row to Form.AutoReport.</summary>
    Public Sub AppendRow(ByRef d As HeType)
        ' AppendRow has no behaviour of its own, so any change to AddRow also changes AppendRow.
        Call AddRow(d)
    End Sub

    Public Sub SetDefaultTitle(ByRef d As HeType)
        ' The title text is read from StringTable by its numeric id on every call and passed to
        ' WriteValues with an empty third argument.
        Call WriteValues(StringTable.ReadString(532834), d, "")
    End Sub

    ''' <summary>Writes the current report and clears Data.AutoReport.</summary>
    ''' <param name="Data">I/O Form Information Array</param>
    ''' <history>
    ''' 2/26/07. 2/22/08.
    ''' </history>
    Public Sub CommitReport(ByRef Data As HeType)
        ' The whole gathered report is passed to the writer as it stands; no layout settings are
        ' applied here, unlike ApplyReportLayout.
        Call WriteTable3(Data.AutoReport, Data)

        ' The report is cleared only after it has been written; in the reverse order, Nothing
        ' would be passed to the writer. Once cleared, the next report built on this form starts
        ' from Nothing rather than adding to this one.
        Data.AutoReport = Nothing
    End Sub

    ''' <summary>Applies layout settings to a copy of the current report, writes it and clears d.AutoReport.</summary>
    Public Sub ApplyReportLayout(ByRef d As HeType,
                                 Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                                 Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                                 Optional ByVal PTreeReportTitle As String = "",
                                 Optional ByVal PTreeReportTitleAddText As String = "",
                                 Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                                 Optional ByVal PPrecision As _Precision = _Precision.Double,
                                 Optional ByVal PTableColumnSpacingMultFactor As Single = 1,
                                 Optional ByVal PSubheading1ColumnSpacingMultFactor As Single = 0.25,
                                 Optional ByVal PFooter1ColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PLinesPerBlock As Integer = 1,
                                 Optional ByVal PDefinitionColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PFooter2ColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PFooter3ColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PFooter4ColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PSubheading2ColumnSpacingMultFactor As Single = 0.25,
                                 Optional ByVal PSubheading3ColumnSpacingMultFactor As Single = 0.25,
                                 Optional ByVal PSubheading4ColumnSpacingMultFactor As Single = 0.25,
                                 Optional ByVal PBottomInfo1ColumnSpacingMultFactor As Single = 0.5,
                                 Optional ByVal PBottomInfo2ColumnSpacingMultFactor As Single = 0.5)

        ' Settings go onto the object that Clone returns, not directly onto d.AutoReport.
        ' DirectCast throws InvalidCastException unless Clone returns an AutoReportType or a
        ' derived type.
        Dim Data As AutoReportType = DirectCast(d.AutoReport.Clone(), AutoReportType)
        With Data
            .DefaultColumnJustification = PDefaultColumnJustification
            .DefaultAutoDecimalFormat = PDefaultAutoDecimalFormat
            ' An empty tree title keeps the title already on the gathered report. Every other
            ' setting below is overwritten whether or not the caller passed it, so an omitted
            ' optional argument resets that field to its default; for example, an existing
            ' LinesPerBlock of 3 becomes 1.
            If PTreeReportTitle <> "" Then
                .TreeReportTitle = PTreeReportTitle
            End If
            If PTreeReportTitleAddText <> "" Then
                .TreeReportTitleAddText = PTreeReportTitleAddText
            End If
            .ReportTitleType = PReportTitleType
            ' Precision also falls back to Double when it is not passed, whatever precision the
            ' gathered report had before.
            .Precision = PPrecision
            .TableColumnSpacingMultFactor = PTableColumnSpacingMultFactor
            .Subheading1ColumnSpacingMultFactor = PSubheading1ColumnSpacingMultFactor
            .Subheading2ColumnSpacingMultFactor = PSubheading2ColumnSpacingMultFactor
            .Subheading3ColumnSpacingMultFactor = PSubheading3ColumnSpacingMultFactor
            .Subheading4ColumnSpacingMultFactor = PSubheading4ColumnSpacingMultFactor
            .BottomInfo1ColumnSpacingMultFactor = PBottomInfo1ColumnSpacingMultFactor
            .BottomInfo2ColumnSpacingMultFactor = PBottomInfo2ColumnSpacingMultFactor
            .Footer1ColumnSpacingMultFactor = PFooter1ColumnSpacingMultFactor
            .Footer2ColumnSpacingMultFactor = PFooter2ColumnSpacingMultFactor
            .Footer3ColumnSpacingMultFactor = PFooter3ColumnSpacingMultFactor
            .Footer4ColumnSpacingMultFactor = PFooter4ColumnSpacingMultFactor
            .LinesPerBlock = PLinesPerBlock
            .DefinitionColumnSpacingMultFactor = PDefinitionColumnSpacingMultFactor
        End With
        ' The adjusted copy is written, with d passed along as the form information.
        Call WriteTable3(Data, d)
        ' The gathered report is used up by this call, so the next report on d starts from
        ' Nothing. KeepReportTogetherOnOnePage is never set in this routine, so the copy keeps
        ' whatever value the gathered report had.
        d.AutoReport = Nothing

    End Sub

    ''' <summary>Like ApplyReportLayout, but uses automatic decimal format, keeps the report
    ''' together on one page and does not format tagged values.</summary>
    Public Sub ApplyKeepTogetherLayout(ByRef d As HeType,
                                       Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Left,
                                       Optional ByVal PKeepReportTogetherOnOnePage As Boolean = True,
                                       Optional ByVal PTreeReportTitle As String = "",
                                       Optional ByVal PTreeReportTitleAddText As String = "",
                                       Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                                       Optional ByVal PPrecision As _Precision = _Precision.Double,
                                       Optional ByVal PTableColumnSpacingMultFactor As Single = 1,
                                       Optional ByVal PSubheading1ColumnSpacingMultFactor As Single = 0.25,
                                       Optional ByVal PFooter1ColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PLinesPerBlock As Integer = 1,
                                       Optional ByVal PDefinitionColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PFooter2ColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PFooter3ColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PFooter4ColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PSubheading2ColumnSpacingMultFactor As Single = 0.25,
                                       Optional ByVal PSubheading3ColumnSpacingMultFactor As Single = 0.25,
                                       Optional ByVal PSubheading4ColumnSpacingMultFactor As Single = 0.25,
                                       Optional ByVal PBottomInfo1ColumnSpacingMultFactor As Single = 0.5,
                                       Optional ByVal PBottomInfo2ColumnSpacingMultFactor As Single = 0.5)

        ' Uses the same clone, set, write and clear steps as ApplyReportLayout. The differences
        ' are the fixed decimal format, the keep-together flag and the tagged-value flag.
        Dim Data As AutoReportType = DirectCast(d.AutoReport.Clone(), AutoReportType)
        With Data
            ' The decimal format is always Automatic, whatever the caller wants; ApplyReportLayout
            ' takes it as a parameter that defaults to None2.
            .DefaultAutoDecimalFormat = AutoDecimalFormatSpec.Automatic
            .DefaultColumnJustification = PDefaultColumnJustification
            ' Here the keep-together flag is a parameter that defaults to True. Column
            ' justification defaults to Left rather than Center.
            .KeepReportTogetherOnOnePage = PKeepReportTogetherOnOnePage
            If PTreeReportTitle <> "" Then
                .TreeReportTitle = PTreeReportTitle
            End If
            If PTreeReportTitleAddText <> "" Then
                .TreeReportTitleAddText = PTreeReportTitleAddText
            End If
            ' As in ApplyReportLayout, the tree titles change only when non-empty, while the title
            ' type and everything after it are always overwritten.
            .ReportTitleType = PReportTitleType
            .Precision = PPrecision
            .TableColumnSpacingMultFactor = PTableColumnSpacingMultFactor
            .Subheading1ColumnSpacingMultFactor = PSubheading1ColumnSpacingMultFactor
            .Subheading2ColumnSpacingMultFactor = PSubheading2ColumnSpacingMultFactor
            .Subheading3ColumnSpacingMultFactor = PSubheading3ColumnSpacingMultFactor
            .Subheading4ColumnSpacingMultFactor = PSubheading4ColumnSpacingMultFactor
            .BottomInfo1ColumnSpacingMultFactor = PBottomInfo1ColumnSpacingMultFactor
            .BottomInfo2ColumnSpacingMultFactor = PBottomInfo2ColumnSpacingMultFactor
            .Footer1ColumnSpacingMultFactor = PFooter1ColumnSpacingMultFactor
            .Footer2ColumnSpacingMultFactor = PFooter2ColumnSpacingMultFactor
            .Footer3ColumnSpacingMultFactor = PFooter3ColumnSpacingMultFactor
            .Footer4ColumnSpacingMultFactor = PFooter4ColumnSpacingMultFactor
            .LinesPerBlock = PLinesPerBlock
            .DefinitionColumnSpacingMultFactor = PDefinitionColumnSpacingMultFactor
            ' DoNotFormatTaggedValues is forced to True, and no parameter can turn it off.
            .DoNotFormatTaggedValues = True
        End With
        Call WriteTable3(Data, d)
        ' As in ApplyReportLayout, the gathered report is cleared only after the copy has been
        ' written.
        d.AutoReport = Nothing

    End Sub

    ''' <summary>Adds a report to Form.AutoReport.</summary>
    ''' <param name="PReportTitle">                I    </param>
    ''' <param name="PTableColumnTitles">          I    </param>
    ''' <param name="PTableCells">                 I    Table body data</param>
    ''' <param name="PColumnJustification">        I    </param>
    ''' <param name="PTableDataAutoDecimalFormat"> I    </param>
    ''' <param name="PSubheadings1">               I    </param>
    ''' <param name="PSubheading1WrapIndent">      I    </param>
    ''' <param name="PFooters1">                   I    </param>
    ''' <param name="PFooter1WrapIndent">          I    </param>
    ''' <param name="w">                           I/O  Form Information Array</param>
    ''' <param name="PDefaultColumnJustification"> I    Optional. </param>
    ''' <param name="PDefaultAutoDecimalFormat">   I    Optional. Same as data.DefaultAutoDecimalFormat.</param>
    ''' <param name="PTreeReportTitle">            I    Optional. Part I of the Title.</param>
    ''' <param name="PTreeReportTitleAddText">     I    Optional. Part II of the Title.</param>
    ''' <param name="PReportTitleType">            I    Optional. </param>
    ''' <param name="PPrecision">                  I    Optional. </param>
    ''' <param name="PTableColumnSpacingMultFactor">        I    Optional. Table body horizontal spacing multiplication factor.</param>
    ''' <param name="PSubheading1ColumnSpacingMultFactor">  I    Optional. Subheadings1 horizontal spacing multiplication factor.</param>
    ''' <param name="PFooter1ColumnSpacingMultFactor">      I    Optional. Footers1 horizontal spacing multiplication factor.</param>
    ''' <param name="PTableSubTitle">              I    Optional. </param>
    Public Sub WriteTable3(ByVal PReportTitle As String,
                           ByVal PTableColumnTitles As Object(,),
                           ByVal PTableCells As Object(,),
                           ByVal PColumnJustification() As MatrixPrintHelpers.Defaults, ByVal PTableDataAutoDecimalFormat() As Integer,
                           ByVal PSubheadings1() As String, ByVal PSubheading1WrapIndent As Integer,
                           ByVal PFooters1() As String, ByVal PFooter1WrapIndent As Integer,
                           ByRef w As HeType,
                           Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                           Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                           Optional ByVal PTreeReportTitle As String = "",
                           Optional ByVal PTreeReportTitleAddText As String = "",
                           Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                           Optional ByVal PPrecision As _Precision = _Precision.Double,
                           Optional ByVal PTableColumnSpacingMultFactor As Single = 1,
                           Optional ByVal PSubheading1ColumnSpacingMultFactor As Single = 0.25,
                           Optional ByVal PFooter1ColumnSpacingMultFactor As Single = 0.5,
                           Optional ByVal PTableSubTitle As String = "")


        ' 5/2/11 Allow to insert a table subtitle between the lines
        Dim Data As New AutoReportType
        ' Builds a new report from the arguments alone. It neither reads nor modifies
        ' w.AutoReport, so rows added with AddRow are not part of this report. Fields with no
        ' parameter here (Subheading2 to 4, Footer2 to 4, bottom info, LinesPerBlock, the
        ' keep-together flag) keep whatever values a new AutoReportType starts with.
        With Data
            .ReportTitle = PReportTitle
            .ColumnTitles = PTableColumnTitles
            .TableData = PTableCells
            .ColumnJustification = PColumnJustification
            ' CType turns the Integer array into an AutoDecimalFormatSpec array, so each integer
            ' is read as the enum member with that value. A Nothing array, which the shorter
            ' overloads pass, stays Nothing.
            .AutoDecimalFormat = CType(PTableDataAutoDecimalFormat, AutoDecimalFormatSpec())
            .Subheadings1 = PSubheadings1
            .Subheading1WrapIndent = PSubheading1WrapIndent
            .Footers1 = PFooters1
            .Footer1WrapIndent = PFooter1WrapIndent

            'Added (New) 8/5/06
            .DefaultColumnJustification = PDefaultColumnJustification
            .DefaultAutoDecimalFormat = PDefaultAutoDecimalFormat
            ' Unlike the layout routines, the tree titles are assigned even when empty, so the
            ' default "" gives a report with no tree title.
            .TreeReportTitle = PTreeReportTitle
            .TreeReportTitleAddText = PTreeReportTitleAddText
            .ReportTitleType = PReportTitleType
            .Precision = PPrecision
            .TableColumnSpacingMultFactor = PTableColumnSpacingMultFactor
            .Subheading1ColumnSpacingMultFactor = PSubheading1ColumnSpacingMultFactor
            .Footer1ColumnSpacingMultFactor = PFooter1ColumnSpacingMultFactor
            '5/2/11
            .TableSubTitle = PTableSubTitle
        End With
        ' Overload resolution picks the AutoReportType writer because Data has that type; the full
        ' overload does not call itself.
        Call WriteTable3(Data, w)

    End Sub

    Public Sub WriteTable3(ByVal PReportTitle As String,
                           ByVal PTableColumnTitles As Object(,),
                           ByVal PTableCells As Object(,),
                           ByVal PSubheadings1() As String, ByRef w As HeType,
                           Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                           Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                           Optional ByVal PTreeReportTitle As String = "",
                           Optional ByVal PTreeReportTitleAddText As String = "",
                           Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                           Optional ByVal PPrecision As _Precision = _Precision.Double,
                           Optional ByVal PTableColumnSpacingMultFactor As Single = 1,
                           Optional ByVal PSubheading1ColumnSpacingMultFactor As Single = 0.25)

        ' The subheading wrap indent is fixed at 3 here, while the CreateReport overload with the
        ' same parameters takes it from the caller. Column justification and decimal format arrays
        ' are Nothing, there are no footers (indent 0), footer spacing is 0.5 and there is no
        ' subtitle.
        Call WriteTable3(PReportTitle, PTableColumnTitles, PTableCells,
                         Nothing, Nothing,
                         PSubheadings1, 3,
                         Nothing, 0,
                         w,
                         PDefaultColumnJustification,
                         PDefaultAutoDecimalFormat,
                         PTreeReportTitle,
                         PTreeReportTitleAddText,
                         PReportTitleType,
                         PPrecision,
                         PTableColumnSpacingMultFactor, PSubheading1ColumnSpacingMultFactor, 0.5,
                         PTableSubTitle:="")

    End Sub

    Public Sub CreateReport(ByVal PReportTitle As String,
                            ByVal PTableColumnTitles As Object(,),
                            ByVal PTableCells As Object(,),
                            ByVal PSubheadings1() As String, ByVal PSubheading1WrapIndent As Integer,
                            ByRef w As HeType,
                            Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                            Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                            Optional ByVal PTreeReportTitle As String = "",
                            Optional ByVal PTreeReportTitleAddText As String = "",
                            Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                            Optional ByVal PPrecision As _Precision = _Precision.Double,
                            Optional ByVal PTableColumnSpacingMultFactor As Single = 1,
                            Optional ByVal PSubheading1ColumnSpacingMultFactor As Single = 0.25)

        ' Same as the overload above except that the caller chooses the subheading wrap indent;
        ' for example, passing 3 gives exactly the output of that overload.
        Call WriteTable3(PReportTitle, PTableColumnTitles, PTableCells,
                         Nothing, Nothing,
                         PSubheadings1, PSubheading1WrapIndent,
                         Nothing, 0,
                         w,
                         PDefaultColumnJustification,
                         PDefaultAutoDecimalFormat,
                         PTreeReportTitle,
                         PTreeReportTitleAddText,
                         PReportTitleType,
                         PPrecision,
                         PTableColumnSpacingMultFactor, PSubheading1ColumnSpacingMultFactor, 0.5,
                         PTableSubTitle:="")

    End Sub

    Public Sub WriteTable3(ByVal PReportTitle As String,
                           ByVal PTableColumnTitles As Object(,),
                           ByVal PTableCells As Object(,),
                           ByVal PColumnJustification() As MatrixPrintHelpers.Defaults, ByVal PTableDataAutoDecimalFormat() As Integer,
                           ByRef w As HeType,
                           Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                           Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                           Optional ByVal PTreeReportTitle As String = "",
                           Optional ByVal PTreeReportTitleAddText As String = "",
                           Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                           Optional ByVal PPrecision As _Precision = _Precision.Double,
                           Optional ByVal PTableColumnSpacingMultFactor As Single = 1)

        ' Only the table and its per-column justification and decimal format arrays are passed.
        ' Subheadings and footers are Nothing with indent 0, and the spacing factors 0.25 and 0.5
        ' match the defaults of the full overload.
        Call WriteTable3(PReportTitle, PTableColumnTitles, PTableCells,
                         PColumnJustification, PTableDataAutoDecimalFormat,
                         Nothing, 0,
                         Nothing, 0,
                         w,
                         PDefaultColumnJustification,
                         PDefaultAutoDecimalFormat,
                         PTreeReportTitle,
                         PTreeReportTitleAddText,
                         PReportTitleType,
                         PPrecision,
                         PTableColumnSpacingMultFactor,
                         0.25,
                         0.5,
                         PTableSubTitle:="")

    End Sub

    ''' <summary>
    ''' Plain table with column titles and cells only. Justification and decimal format arrays,
    ''' subheadings and footers are all Nothing, and the subtitle is passed by position as an empty
    ''' string.
    ''' </summary>
    Public Sub CreateReport(ByVal PReportTitle As String,
                            ByVal PTableColumnTitles As Object(,),
                            ByVal PTableCells As Object(,),
                            ByRef w As HeType,
                            Optional ByVal PDefaultColumnJustification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center,
                            Optional ByVal PDefaultAutoDecimalFormat As AutoDecimalFormatSpec = AutoDecimalFormatSpec.None2,
                            Optional ByVal PTreeReportTitle As String = "",
                            Optional ByVal PTreeReportTitleAddText As String = "",
                            Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                            Optional ByVal PPrecision As _Precision = _Precision.Double,
                            Optional ByVal PTableColumnSpacingMultFactor As Single = 1)

        '  2/21/08.
        Call WriteTable3(PReportTitle, PTableColumnTitles, PTableCells,
                         Nothing, Nothing,
                         Nothing, 0,
                         Nothing, 0,
                         w,
                         PDefaultColumnJustification,
                         PDefaultAutoDecimalFormat,
                         PTreeReportTitle,
                         PTreeReportTitleAddText,
                         PReportTitleType,
                         PPrecision,
                         PTableColumnSpacingMultFactor,
                         0.25,
                         0.5,
                         "")

    End Sub

    Public Sub CreateReport(ByVal PReportTitle As String,
                            ByVal PSubheadings1() As String, ByRef Data As HeType,
                            Optional ByVal PTreeReportTitle As String = "",
                            Optional ByVal PTreeReportTitleAddText As String = "",
                            Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2)

        ' Gives a text-only report. Column titles and cells are Nothing, so only the title and
        ' subheadings are filled; the wrap indent is 0 and justification, precision and spacing
        ' are fixed. The caller can choose only the tree title parts and the title type.
        Call WriteTable3(PReportTitle, Nothing, Nothing,
                         Nothing, Nothing,
                         PSubheadings1, 0,
                         Nothing, 0,
                         Data,
                         MatrixPrintHelpers.Defaults.Center,
                         AutoDecimalFormatSpec.None2,
                         PTreeReportTitle,
                         PTreeReportTitleAddText,
                         PReportTitleType,
                         _Precision.Double,
                         1.0,
                         0.25,
                         0.5,
                         "")

    End Sub


    ''' <summary>Add a report with bottom information to Form.AutoReport.</summary>
    ''' <param name="PReportTitle">   I    Report title. </param>
    ''' <param name="PTableColumnTitles">   I    Table titles. </param>
    ''' <param name="PTableCells">   I    Table body. </param>
    ''' <param name="PColumnJustification">   I    How to justify columns.</param>
    ''' <param name="PTableDataAutoDecimalFormat">   I    Automatic decimal format of the columns.</param>
    ''' <param name="PSubheadings1">   I    </param>
    ''' <param name="PSubheading1WrapIndent">I    </param>
    ''' <param name="PFooters1">   I    </param>
    ''' <param name="PFooter1WrapIndent">   I    </param>
    ''' <param name="BottomInfo1">   I    </param>
    ''' <param name="BottomInfo1WrapIndent">I    </param>
    ''' <param name="BottomInfo2">   I    </param>
    ''' <param name="BottomInfo2WrapIndent">I    </param>
    ''' <param name="w">   I/O  Form Information Array</param>
    ''' <param name="PReportTitleType">   I    Optional. </param>
    ''' <param name="PTableSubTitle">I    Optional. Table subtitle. </param>
    ''' <history>
    '''   • 8/8/2006, 3/6/07. 2/22/08. 5/2/11.
    ''' </history>
    Public Sub CreateReportWithBottomInfo(ByVal PReportTitle As String,
                                          ByVal PTableColumnTitles As Object(,),
                                          ByVal PTableCells As Object(,),
                                          ByVal PColumnJustification() As MatrixPrintHelpers.Defaults, ByVal PTableDataAutoDecimalFormat() As Integer,
                                          ByVal PSubheadings1() As Object, ByVal PSubheading1WrapIndent As Integer,
                                          ByVal PFooters1() As Object, ByVal PFooter1WrapIndent As Integer,
                                          ByVal BottomInfo1() As Object, ByVal BottomInfo1WrapIndent As Integer, ByVal BottomInfo2() As Object, ByVal BottomInfo2WrapIndent As Integer,
                                          ByRef w As HeType,
                                          Optional ByVal PReportTitleType As BlockKind = BlockKind.Default2,
                                          Optional ByVal PTableSubTitle As String = "")

        ' Fills the report directly rather than through the full WriteTable3, because that
        ' overload has no bottom-info parameters.
        Dim Data As New AutoReportType
        With Data
            .ReportTitle = PReportTitle
            .TableSubTitle = PTableSubTitle
            .ColumnTitles = PTableColumnTitles
            .TableData = PTableCells
            .ColumnJustification = PColumnJustification
            .AutoDecimalFormat = CType(PTableDataAutoDecimalFormat, AutoDecimalFormatSpec())
            ' Subheadings, footers and both bottom-info lists arrive as Object arrays here, while
            ' the other overloads pass String arrays for subheadings.
            .Subheadings1 = PSubheadings1
            .Subheading1WrapIndent = PSubheading1WrapIndent
            .Footers1 = PFooters1
            .Footer1WrapIndent = PFooter1WrapIndent
            .BottomInfo1 = BottomInfo1
            .BottomInfo1WrapIndent = BottomInfo1WrapIndent
            .BottomInfo2 = BottomInfo2
            .BottomInfo2WrapIndent = BottomInfo2WrapIndent
            'Added (New) 8/5/06
            .DefaultColumnJustification = MatrixPrintHelpers.Defaults.Center
            ' Unlike the other builders, the default decimal format is Automatic rather than
            ' None2. The tree titles are cleared and precision and spacing are fixed, with no
            ' optional parameters to change them.
            .DefaultAutoDecimalFormat = AutoDecimalFormatSpec.Automatic
            .TreeReportTitle = ""
            .TreeReportTitleAddText = ""
            .ReportTitleType = PReportTitleType
            .Precision = _Precision.Double
            .TableColumnSpacingMultFactor = 1
            .Subheading1ColumnSpacingMultFactor = 0.25
            .Footer1ColumnSpacingMultFactor = 0.5
            .BottomInfo1ColumnSpacingMultFactor = 0.5
            .BottomInfo2ColumnSpacingMultFactor = 0.5
            ' KeepReportTogetherOnOnePage and FromMatPrint are set to True, and among the builders
            ' in this module only this one sets FromMatPrint.
            .KeepReportTogetherOnOnePage = True
            .FromMatPrint = True
        End With
        ' As in the full overload, w.AutoReport is left untouched; the report goes straight to the
        ' writer.
        Call WriteTable3(Data, w)

    End Sub

    ''' <summary>Set the automatic decimal format for a report.</summary>
    ''' <param name="TData"> I    Format array.</param>
    ''' <param name="w">     I/O Form Information Array CURRENT.AutoReport.AutoDecimalFormat</param>
    Public Sub SetColumnFormats(ByRef TData() As AutoDecimalFormatSpec, ByRef w As HeType)
        ' Array.Clone gives a new array, so later changes to the caller's TData do not reach the
        ' report, and the reverse also holds. The array's length is not checked against
        ' NumColumns.
        w.AutoReport.AutoDecimalFormat = DirectCast(TData.Clone, AutoDecimalFormatSpec())
    End Sub

    ' ----- This subroutine changes the automatic format for one
    ' ----- or more columns in the last report in wList.  The
    ' ----- columns to change are given as an integer array,
    ' ----- and the automatic decimal place is given as an
    ' ----- array of the same size.
    Public Sub SetColumnFormats(ByVal OCols() As Integer, ByVal OVals() As AutoDecimalFormatSpec, ByRef w As HeType)

        ' ----- Get the total number of columns given
        Dim NumCol As Integer = w.AutoReport.NumColumns
        ' NumCol becomes the largest of NumColumns and the MeasureWidth results for the requested
        ' columns; for example, NumColumns 4 and results 4 and 6 give 6.
        For klm As Integer = 0 To OCols.GetUpperBound(0)
            NumCol = Math.Max(NumCol, SpecialFunctions.MeasureWidth(OCols(klm), w.AutoReport.NumColumns))
        Next klm
        Dim NumOld As Integer
        ' A report with no formats yet is treated as if its old upper bound were 0.
        If w.AutoReport.AutoDecimalFormat Is Nothing Then
            NumOld = 0
        Else
            NumOld = w.AutoReport.AutoDecimalFormat.GetUpperBound(0)
        End If

        ' ReDim Preserve sets the upper bound to NumCol, giving NumCol + 1 elements and keeping
        ' existing values up to that bound. If the old upper bound was larger than NumCol, the
        ' trailing elements are dropped.
        ReDim Preserve w.AutoReport.AutoDecimalFormat(NumCol)

        ' ----- Initialize any new element
        For klm As Integer = NumOld + 1 To NumCol
            ' Only elements past the old upper bound are set to Blank; for example, an old bound
            ' of 3 and NumCol 6 sets elements 4, 5 and 6. When the old bound is NumCol or more,
            ' this loop does nothing.
            w.AutoReport.AutoDecimalFormat(klm) = AutoDecimalFormatSpec.Blank
        Next klm
        For klm As Integer = 0 To OCols.GetUpperBound(0)
            ' OVals is matched to OCols by position, so it needs at least as many elements. A
            ' column index above NumCol throws IndexOutOfRangeException, and if a column appears
            ' twice the later value wins. An empty OCols still resizes the array but assigns
            ' nothing.
            w.AutoReport.AutoDecimalFormat(OCols(klm)) = OVals(klm)
        Next klm
    End Sub

    ' ----- This subroutine applies one automatic decimal format
    ' ----- to each of the given columns.
    Public Sub SetColumnFormats(ByVal OCols() As Integer, ByVal Num2Zero As AutoDecimalFormatSpec, ByRef w As HeType)

        ' Declaring with OCols' upper bound gives one element per requested column; an empty OCols
        ' (upper bound -1) gives an empty array, which the array overload accepts.
        Dim Num2One(OCols.GetUpperBound(0)) As AutoDecimalFormatSpec
        For klm As Integer = 0 To OCols.GetUpperBound(0)
            Num2One(klm) = Num2Zero
        Next klm

        ' Delegates so that the column count, resize and Blank-fill rules are the same as in the
        ' array overload.
        Call SetColumnFormats(OCols, Num2One, w)

    End Sub

    Public Sub SetColumnFormats(ByVal OCol As Integer, ByVal Num2Zero As AutoDecimalFormatSpec, ByRef w As HeType)
        ' The single column and its format are wrapped into one-element arrays so the array
        ' overload applies its resize and Blank-fill rules here too; for example, column 7 on a
        ' report whose formats end at 5 fills element 6 with Blank and sets element 7.
        Dim COls(0) As Integer
        COls(0) = OCol
        Dim OVals(0) As AutoDecimalFormatSpec
        OVals(0) = Num2Zero
        SetColumnFormats(COls, OVals, w)

    End Sub


End Module
End Namespace
