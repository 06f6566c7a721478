' Sets page-orientation, font-size and indent state held in GlobalSettings while a report document
' is built. ApplySectionState picks the template orientation from the print option, and
' GetDefaultFontSize then reads that orientation together with the paper size, so the first should
' run before the second. Under a Test license with MaxFontCount equal to 1, GetDefaultFontSize,
' AdjustIndentForTrial and ApplyLayoutMode alter sizes and indents. ApplyLayoutMode mode 0 saves
' the current font size, orientation and legend size into other GlobalSettings fields, and mode 3
' restores them from there, so mode 0 must come before mode 3. ComputeBreakFlag compares the
' anchored row count with the sheet's row limit to decide whether a title must stay with what
' follows.
Namespace Reporting
Partial Module AutoReportModule


#Region "Document Building Code"
    ''' <summary>
    ''' With PerSection, a nonzero index no greater than MaxProcedureCount takes the orientation
    ''' stored in that procedure entry's ColorProfile; the default index 0, or a larger index, falls
    ''' back to Portrait.
    ''' </summary>
    Sub ApplySectionState(Optional index As Integer = 0)
        ' A CurrentTemplateOptions value matching none of these cases leaves CurrentTemplateStyle
        ' as it was.
        Select Case GlobalSettings.CurrentTemplateOptions
            Case PrintSettings.PerSection

                If index <> 0 And index <= GlobalSettings.MaxProcedureCount Then
                    GlobalSettings.CurrentTemplateStyle = GlobalSettings.ProcedureEntries(index).ColorProfile
                Else
                    GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait
                End If

            Case PrintSettings.Portrait
                GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait

            Case PrintSettings.Landscape
                GlobalSettings.CurrentTemplateStyle = Orientation2.Landscape

        End Select
    End Sub
#Region "MakeFontBold"
    ''' <summary>
    ''' Each mode acts only on 0 or 1, so any other value such as 2 leaves that attribute unchanged,
    ''' and a caller can set bold alone or underline alone.
    ''' </summary>
    Sub SetBoldAndUnderline(ByRef heading As Reporting2.HeType, ByRef boldMode As Integer, ByRef underlineMode As Integer)

        Select Case boldMode
            Case 0      '  Don't Bold
                heading.Bold = False

            Case 1       '  Bold it
                heading.Bold = True

        End Select

        '
        '       Underline the Text?
        '
        Select Case underlineMode
            Case 0
                heading.Underline = False

            Case 1
                heading.Underline = True

        End Select

    End Sub

    ''' <summary>
    ''' Same 0/1 rule as SetBoldAndUnderline, but only Underline is touched.
    ''' </summary>
    Sub SetUnderline(ByRef heading As Reporting2.HeType, ByRef underlineMode As Integer)
        '
        '       Underline the Text?
        '
        Select Case underlineMode
            Case 0
                heading.Underline = False

            Case 1
                heading.Underline = True

        End Select

    End Sub
#End Region

#End Region
#Region "WordLen"

    ''' <summary>
    ''' An empty or Nothing string returns 0 without creating a Graphics object. Otherwise the width
    ''' measured in the output form's text-control font is multiplied by 11, and the Single result
    ''' is rounded to Integer; a width of 12.5 gives 137.5, which rounds to 138.
    ''' </summary>
    Function MeasureTextWidth(ByRef Word As String) As Integer
        '
        '       Parameters:
        '       Word = String to get Length of for formatting
        '
        If Len(Word) > 0 Then

            ' A new Graphics is created from the form on each call and disposed right after the
            ' single measurement.
            Dim drpt As Graphics = GlobalSettings.LastOutputForm.CreateGraphics
            MeasureTextWidth = drpt.MeasureString(Word, GlobalSettings.LastOutputForm.textControl1.Font).Width * 11
            drpt.Dispose()
        Else

            MeasureTextWidth = 0

        End If

    End Function

#End Region

#Region "Warnings"

    Sub ReadSectionList(ByRef sectionCount As Integer, ByRef sectionIndex As Integer, ByRef sections() As Reporting2.SectionListType, ByRef labels() As String)
    End Sub

    Sub WriteSectionList(ByRef sectionIndex As Integer, ByRef sectionCount As Integer, ByRef lineCount As Integer, ByRef sections() As Reporting2.SectionListType)
    End Sub


#End Region
    ''' <summary>
    ''' The result is picked by orientation and then by paper size; for example, Landscape with
    ''' Legal gives 13.0 and Portrait with Legal gives 7.5. A combination with no matching case
    ''' returns 0.
    ''' </summary>
    Function GetDefaultFontSize() As Double

        Select Case GlobalSettings.CurrentTemplateStyle
            Case Orientation2.Portrait
                Select Case GlobalSettings.CurrentTemplate
                    Case ReportSettings.A4
                        GetDefaultFontSize = 7.3
                    Case ReportSettings.Letter, ReportSettings.Legal
                        GetDefaultFontSize = 7.5
                End Select
            Case Orientation2.Landscape

                Select Case GlobalSettings.CurrentTemplate

                    Case ReportSettings.A4
                        GetDefaultFontSize = 10.7

                    Case ReportSettings.Letter
                        GetDefaultFontSize = 10.0

                    Case ReportSettings.Legal
                        GetDefaultFontSize = 13.0

                End Select
        End Select

        ' This override replaces whatever size was chosen above, regardless of orientation or
        ' paper.
        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
            If GlobalSettings.MaxFontCount = 1 Then GetDefaultFontSize = 6.85
        End If

    End Function


    ''' <summary>
    ''' The indent grows by the same DaysToMinutes(0.1875) amount that mode 4 of ApplyLayoutMode
    ''' uses as its left indent. Outside the Test license with MaxFontCount 1, the indent is left
    ''' unchanged.
    ''' </summary>
    Sub AdjustIndentForTrial(ByRef indent As Single)

        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
            If GlobalSettings.MaxFontCount = 1 Then indent = indent + ChartHelpers.DaysToMinutes(0.1875)
        End If

    End Sub

#Region "Set/Remove a Hanging Indent and Move it for One IW Paragraph"

    ''' <summary>
    ''' Nothing happens unless the license is Test. With MaxFontCount 1, modes 0–4 apply; with any
    ''' other MaxFontCount, only mode 4 acts, and it clears both indents. Mode values not listed do
    ''' nothing.
    ''' </summary>
    Sub ApplyLayoutMode(ByVal mode As Integer, Optional index As Integer = 0)

        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
            If GlobalSettings.MaxFontCount = 1 Then
                Select Case mode

                    Case 0
                        ' The font size, orientation and legend size saved here are the values
                        ' that mode 3 later restores, and mode 2 uses the saved size as its second
                        ' argument to FitFontSize.
                        GlobalSettings.MinFontCount = GlobalSettings.CurrentTextLine.Font.Size
                        If GlobalSettings.ProcedureEntries(index).ColorProfile = Orientation2.Portrait Then
                            GlobalSettings.CurrentTextLine.Font.Size = 9
                        Else
                            GlobalSettings.CurrentTextLine.Font.Size = 7
                        End If
                        ' Every font-size change is followed by Serialize, so LastImportedPath
                        ' always holds the text line with its latest size.
                        GlobalSettings.LastImportedPath = GlobalSettings.CurrentTextLine.Serialize()
                        GlobalSettings.CurrentFontStyle = GlobalSettings.CurrentTemplateStyle

                        GlobalSettings.CurrentTemplateStyle = Orientation2.Portrait

                        GlobalSettings.AxisFontSize = GlobalSettings.LegendFontSize
                        ' LegendFontSize is zeroed only after its value has been copied into
                        ' AxisFontSize, so mode 3 can restore it.
                        GlobalSettings.LegendFontSize = 0

                    Case 1
                        GlobalSettings.CurrentTextLine.Font.Size = 9
                        GlobalSettings.LastImportedPath = GlobalSettings.CurrentTextLine.Serialize()

                    Case 2
                        GlobalSettings.CurrentTextLine.Font.Size = _
                                SpecialFunctions.FitFontSize(9, GlobalSettings.MinFontCount)
                        GlobalSettings.LastImportedPath = GlobalSettings.CurrentTextLine.Serialize()


                    Case 3
                        ' Reset values from an earlier set
                        GlobalSettings.CurrentTextLine.Font.Size = GlobalSettings.MinFontCount
                        GlobalSettings.LastImportedPath = GlobalSettings.CurrentTextLine.Serialize()

                        GlobalSettings.CurrentTemplateStyle = GlobalSettings.CurrentFontStyle
                        GlobalSettings.LegendFontSize = GlobalSettings.AxisFontSize

                    Case 4
                        GlobalSettings.LastOutputForm.textControl1.ParagraphFormat.LeftIndent = CInt(ChartHelpers.DaysToMinutes(0.1875))
                        ' The hanging indent is set to the negative of the left indent that was
                        ' just assigned.
                        GlobalSettings.LastOutputForm.textControl1.ParagraphFormat.HangingIndent = -GlobalSettings.LastOutputForm.textControl1.ParagraphFormat.LeftIndent

                End Select
            Else

                Select Case mode
                    Case 4
                        GlobalSettings.LastOutputForm.textControl1.ParagraphFormat.HangingIndent = 0
                        GlobalSettings.LastOutputForm.textControl1.ParagraphFormat.LeftIndent = 0
                End Select

            End If
        End If


    End Sub
#End Region

#Region "Construction for the Page Titles"

    Sub ResetPageTitle(ByRef TheTitle As Reporting2.PageTitleType)

        Dim blankTitle As Reporting2.PageTitleType

        ' The caller's title is replaced by the default value of PageTitleType, because blankTitle
        ' is declared but never assigned.
        TheTitle = blankTitle

    End Sub

    ''' <summary>
    ''' With glueType 0 and MaxRowCount 50, an Anchored value of 30 leaves 20 free rows. A paragraph
    ''' length of 25 exceeds those 20 rows, and 20 is below 60% of 50 (30), so the result is 1. An
    ''' Anchored value of 10 leaves 40 free rows; with a length of 45, 40 is not below 30, so the
    ''' result stays 0.
    ''' </summary>
    Function ComputeBreakFlag(ByVal paragraphLength As Integer, ByVal glueType As Integer) As Integer
        'Function: determines whether adding the next para would glue Title and next line
        'Parameter 1: length of next paragraph to be added ,plus 3 tabs
        'Parameter 2:   which type: 0 to glue to next cie & next line
        '                           1 to glue to next line
        'Public Return Value:  0 if no gluing necessary;  1 otherwise

        ComputeBreakFlag = 0
        Select Case glueType
            Case 0

                If GlobalSettings.CurrentSheetFormat.Anchored <= 2 Then
                    ComputeBreakFlag = 1
                ElseIf (GlobalSettings.CurrentSheetFormat.MaxRowCount - GlobalSettings.CurrentSheetFormat.Anchored) < paragraphLength Then
                    If (GlobalSettings.CurrentSheetFormat.MaxRowCount - GlobalSettings.CurrentSheetFormat.Anchored) < GlobalSettings.CurrentSheetFormat.MaxRowCount * 0.6 Then
                        ComputeBreakFlag = 1
                    End If
                End If
            ' With MaxRowCount 50, an Anchored value of 46 gives 0.92, which is above 0.9 and
            ' returns 1 even for a one-row paragraph. Any glueType other than 0 or 1 returns 0.
            Case 1
                If GlobalSettings.CurrentSheetFormat.Anchored <= 2 Then
                    ComputeBreakFlag = 1
                ElseIf (GlobalSettings.CurrentSheetFormat.Anchored + paragraphLength) > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
                    ComputeBreakFlag = 1
                ElseIf (GlobalSettings.CurrentSheetFormat.Anchored / GlobalSettings.CurrentSheetFormat.MaxRowCount) > 0.9 Then
                    ComputeBreakFlag = 1
                End If

        End Select
        '
        '   don't break next IW when is a table

        If GlobalSettings.CurrentSheetFormat.InTable Then ComputeBreakFlag = 0

    End Function
#End Region


End Module
End Namespace
