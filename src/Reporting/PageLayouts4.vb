'=========================================================================================
' Module cdt_STATS_Reliability_Survival: User control dialogs for STATS_Reliability_Survival.vb
'=========================================================================================

Namespace Reporting
Module PageLayouts4
   ''' <summary>
   ''' Fills the caller's title, item count and items array with the dialog layout for the procedure
   ''' chosen by procedureId; every argument is ByRef, so the caller's variables are replaced in
   ''' place. Only ids 61, 63 and 70 are handled, and any other id returns with all five arguments
   ''' left exactly as they came in. Each case follows the same order: set the title, set the count,
   ''' resize the array, call Push on layout, then call the builders and store each returned string
   ''' in a numbered slot.
   ''' </summary>
   Public Sub FillPageLayout(ByRef procedureId As Integer, ByRef title As String, ByRef itemCount As Integer, ByRef items As String(),
                              ByRef layout As PanelLoader.LayoutState)

      ' SEE THE DESCRIPTION OF CONTROL DIALOGS ABOVE DEFINING THE VARIABLES USED IN THE CDT_ FILES.
      ' SEE THE TOP OF PanelLoader.vb FOR A SAMPLE PARAMETERIZED CDT_ FILE FOR NONDIAGNOSTICS USE.

      ' Note:  Spaces are not allowed in any variable name.

      Select Case procedureId
         ' Case 61 uses slots 1 to 9 and 12 to 21. ReDim items(21) makes 22 slots (0 to 21), so
         ' slots 0, 10 and 11 stay Nothing.
         Case 61 ' SS_ShapeExpo: Shape parameter estimate from exponential data

         '-----Default Variables-----
            title = "ShapeExpo" 'Cdialog.Settitle default
               'Always leave as is; may change to support specific warning text/license/purchase link
            itemCount = 21 ' # of variables listed below
            ' ReDim without Preserve replaces the caller's array with a new one, dropping any
            ' earlier contents. VB bounds are inclusive, so items(itemCount) gives itemCount + 1
            ' entries, and the highest index written must not pass itemCount.
            ReDim items(itemCount)

            'Dialog Size
            layout.Push(176, 110) 'X,Y

         '-----Modifiable (Specialized) Variables-----
            items(16) = layout.BuildHeadingPanel("Data", 0, 0, 0)
               ' The slot number and the call order are independent. Calls reach layout in the
               ' order written here, so moving a line changes the sequence layout receives even if
               ' its index stays the same.
               items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "DataVariable", "L", 1171, 200, 0, 0, "", 0, 0, 0)
            items(17) = layout.BuildHeadingPanel("Quality", 0, 0, 0)
               items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "QualityVariable", "L", 224, 200, 0, 0, "", 0, 0, 0)
            items(18) = layout.BuildHeadingPanel("Subset", 0, 0, 0)
               items(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, "SubsetVariables", "L", 223, 4, 390, 0, 0, "", 0, 0)
               items(19) = layout.BuildHeadingPanel("Maximum Time", 0, 0, 0)
               items(5) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "MaxTime", 0, 52, 20, 0, 0, 0, "", 0, 0, 0)
               items(6) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Units", "L", 53, 232, 0, 0, 0, "", 0, 0, 0)
               items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "FailRateUnits", "L", 53, 233, 0, 0, 0, "", 0, 0, 0)
               items(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "MTBFUnits", "L", 56, 235, 0, 0, 0, "", 0, 0, 0)
               items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Decimals", "R", 40, 16, 0, 0, 0, "", 0, 0, 0)
            ' Stored in slot 4 but built last among the visible controls, after the Decimals line
            ' in slot 9, and just before the second Push.
            items(4) = layout.BuildCheckBox("Reports", 0, 225, 0, "", 0, 0)
            '-----Hidden Variables-----
            'Reference Sample Definitions
            layout.Push(110, 110)
            ' Built after the second layout.Push(110, 110), so this and the remaining builders in
            ' the case follow that call rather than the first Push.
            items(20) = layout.BuildHeadingPanel("Summary Setup", 0, 0, 0)
            items(14) = layout.BuildCheckBox("StandardsActive", 0, 226, 0, "", 0, 0)
            items(15) = layout.BuildCheckBox("ShowSetupSummary", 0, 226, 0, "", 0, 0)
            items(21) = layout.BuildHeadingPanel("Missing Data", 0, 0, 0)
            items(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "MissingValue", 0, 32, 234, 0, 0, 0, "", 0, 0, 0)
         '-----Automatically Create Buttons for a Column of Pages-----
            'Column Definitions
            items(12) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "ColumnList", 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

         ' Case 63 declares 69 items, but it fills only 22 slots (1 to 9, 11, 13, 14, 16, 22, 25,
         ' 52 to 54, 57 and 64 to 66). The remaining slots in 0 to 69 stay Nothing.
         Case 63 ' SSP_ShapeExpo: Shape parameter estimate power from exponential data

         '-----Default Variables-----
            title = "ShapeExpoPower"
            ' Raising this count only enlarges the array. Lowering it below 66 would make the
            ' assignment to items(66) throw an index-out-of-range error.
            itemCount = 69 ' # of variables listed below
            ' Same resize rule as in case 61: 70 slots, indexed 0 to 69.
            ReDim items(itemCount)

            'Dialog Size
            layout.Push(170, 110, True)

         '-----Modifiable (Specialized) Variables-----
            items(53) = layout.BuildHeadingPanel("Parameters", 0, 0, 0)
            items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, "NPower", "L", 1191, 3, 410, 0, 0, "", 0, 0)
            items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "Alpha", "L", 353, 200, 0, 0, "", 0, 0, 0)
            items(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "TailDirection", 0, 181, 354, 160, 0, 0, "", 0, 0, 0)
            items(57) = layout.BuildHeadingPanel("Estimation MSEs and Standard Errors Options", 0, 0, 0)
            items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "NReps", "L", 1192, 200, 0, 0, "", 0, 0, 0)
            items(5) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "Start1", "", 1193, 0, 0, 0, 0, "", 0, 0, 0, 0)
            items(6) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "EstimateType", "C", 356, 0, 200, 0, 0, "", 0, 0, 0, 0)
            items(54) = layout.BuildHeadingPanel("MSEs and Standard Errors Reports", 0, 0, 0)
            ' The four names are joined into one string with Values.PrimaryText placed between
            ' each pair, so the result holds four entries and three separators. The third and
            ' fourth entries hold the same text.
            Dim list1 As String = "MSE"  ' Create the listed criterion entries.
            Dim list2 As String = "EStandardError"
            Dim list3 As String = "IStandardDeviation"
            Dim list4 As String = "IStandardDeviation"
            Dim list As String = list1 & Values.PrimaryText & list2 & Values.PrimaryText & list3 & Values.PrimaryText & list4
            ' The control name is "MSEReports" followed directly by whatever
            ' layout.JoinColumnNames returns for the joined list and an empty second argument.
            items(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "MSEReports" & layout.JoinColumnNames(list, ""), 0, 182, 695, 200, 0, 0, "", 0, 0, 0)
            items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "MSEPlots", "C", 231, 328, 0, 0, 0, "", 0, 0, 0)
            items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "ISEPlots", "C", 231, 340, 0, 0, 0, "", 0, 0, 0)
            items(52) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Decimals", "R", 231, 17, 0, 0, 0, "", 0, 0, 0)

'Gif variables
            layout.Push(80, 110)
            ' Follows layout.Push(80, 110), the second of three Push calls in this case. The
            ' third, Push(110, 110), comes before the Power Curve heading.
            items(64) = layout.BuildHeadingPanel("Gif Options ", 0, 0, 0)
            items(16) = layout.BuildCheckBox("GifFiles", 1, 226, 0, "", 0, 0)
            items(65) = layout.BuildHeadingPanel("Missing Data", 0, 0, 0)
            items(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "ColumnList", 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
            items(66) = layout.BuildHeadingPanel("Find Sample Size", 0, 0, 0)
            items(11) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "NOptions", "", 1189, 0, 450, 0, 0, "", 0, 0, 0, 0)
            layout.Push(110, 110)
            items(25) = layout.BuildHeadingPanel("Power Curve", 0, 0, 0)
            items(14) = layout.BuildCheckBox("PowerCurveFiles", 1, 226, 0, "", 0, 0)


            ' BuildPlotCommand is given the items array itself and runs after every other
            ' assignment in this case. Anything it reads from items is therefore already filled,
            ' and its own result goes into slot 22.
            items(22) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonParetoChart_73, 23, items, 0, 0, 0, 1, 1, 0, 0, 0)


         ' Case 70 fills slots 1 to 9 and 13 to 19, leaving 0 and 10 to 12 as Nothing in the
         ' 20-slot array.
         Case 70 '' FD_Kaplan
            title = "KaplanMeier"
            itemCount = 19
            ReDim items(itemCount)

            'Dialog Size
            layout.Push(135, 200)

         '---- Variables
            items(14) = layout.BuildHeadingPanel("Variables", 0, 0, 0)
            items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "TimeVar", "L", 741, 0, 0, 0, "", 0, 0, 0)
            items(15) = layout.BuildHeadingPanel("Time", 0, 0, 0)
            items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "DataVar", "L", 140, 0, 0, 0, "", 0, 0, 0)
            items(16) = layout.BuildHeadingPanel("Status", 0, 0, 0)
            items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "StatusVar", "L", 742, 0, 0, 0, "", 0, 0, 0)
            items(17) = layout.BuildHeadingPanel("Strata", 0, 0, 0)
            items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "StrataUpTo", "L", 57, 644, 110, 0, 0, "", 0, 0, 0)
            items(18) = layout.BuildHeadingPanel("Optional Freq.", 0, 0, 0)
            items(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "FreqVar", "L", 743, 0, 0, 0, "", 0, 0, 0)
            items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "Mask", "L", 743, 0, 0, 0, "", 0, 0, 0)
            items(6) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "Mask", "L", 743, 0, 0, 0, "", 0, 0, 0)
            items(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "Mask", "L", 743, 0, 0, 0, "", 0, 0, 0)
            items(19) = layout.BuildHeadingPanel("Missing Data", 0, 0, 0)
            ' SetGap and SetPosition2 are called only in this case, just before the last two
            ' builders, so they apply to the MissingValue and ColumnList lines and to nothing
            ' built earlier.
            layout.SetGap(110)
            layout.SetPosition2(75)
            items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "MissingValue", "L", 51, 142, 0, 0, 0, "", 0, 0, 0)
            '-----Automatically Create Buttons for a Column of Pages-----
            'Column Definitions
            items(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "ColumnList", 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

      End Select
   End Sub
End Module
End Namespace
