Namespace Reporting
Friend Module PanelValueReader
    ''' <summary>
    ''' Found is 1 only when a value was read. For a variable, Value is written before the missing
    ''' check, so it may change even when Found is 0; check Found before using Value.
    ''' </summary>
    Public Sub ReadPanelNumber(ByRef TypeIndex As Integer, ByRef EditIndex As Integer, ByRef VarIndex As Integer, ByRef RowNo As Integer, ByRef Found As Integer, ByRef Value As Double, ByRef PanelObjs As Reporting2.PanelObjType())
        ' Gets number value of an edit box, either empty, numeric or a variable
        Dim i As Integer
        Dim ThePanelObjType As Integer
        Dim EditBoxText As String
        Dim Mdp As Values.ValueType
        ThePanelObjType = CInt(PanelObjs(TypeIndex).V(0))
        Found = 0
        Select Case ThePanelObjType
            ' Type 1 is typed text. Empty or non-numeric text leaves Found at 0 and Value
            ' unchanged.
            Case 1
                EditBoxText = Trim(CStr(PanelObjs(EditIndex).V(0)))
                If Len(EditBoxText) > 0 Then
                    If IsNumeric(EditBoxText) Then
                        Value = SpecialFunctions.ParseDouble(EditBoxText)
                        Found = 1
                    End If
                End If
            Case 2
                'Code to extract numeric value from a variable name in the panel
                i = SpecParser.ParseSingleIndex(0, PanelObjs(VarIndex).V(0))
                Mdp.VarNo = i
                ' A variable number of 0 or a row below 1 reads nothing.
                If Mdp.VarNo <> 0 And RowNo >= 1 Then
                    Mdp.Row = RowNo
                    Value = ProcDataHelpers.GetSheetValue(Mdp)
                    If Not Mdp.IsMissing Then
                        Found = 1
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Works like ReadPanelNumber, but always reads row 1 of the variable, through GetCellDouble
    ''' rather than GetSheetValue.
    ''' </summary>
    Public Sub ReadPanelCell(ByRef TypeIndex As Integer, ByRef EditIndex As Integer, ByRef VarIndex As Integer, ByRef Found As Integer, ByRef Value As Double, ByRef PanelObjs As Reporting2.PanelObjType())
        ' Gets number value of an edit box, either empty, numeric or a variable
        Dim i As Integer
        Dim ThePanelObjType As Integer
        Dim EditBoxText As String
        Dim Mdp As Values.ValueType
        ThePanelObjType = CInt(PanelObjs(TypeIndex).V(0))
        Found = 0
        Select Case ThePanelObjType
            Case 1
                EditBoxText = Trim(CStr(PanelObjs(EditIndex).V(0)))
                If Len(EditBoxText) > 0 Then
                    If IsNumeric(EditBoxText) Then
                        Value = SpecialFunctions.ParseDouble(EditBoxText)
                        Found = 1
                    End If
                End If
            Case 2
                'Code to extract numeric value from a variable name in the panel
                i = SpecParser.ParseSingleIndex(0, PanelObjs(VarIndex).V(0))
                Mdp.VarNo = i
                If Mdp.VarNo <> 0 Then
                    'Get first row (row 1) of numeric value in Mdp
                    Mdp.Row = 1
                    Value = ProcDataHelpers.GetCellDouble(Mdp)
                    If Not Mdp.IsMissing Then
                        Found = 1
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The type code is passed in rather than read from the panel, and the codes are shifted by
    ''' one: 2 is typed text and 3 is a variable.
    ''' </summary>
    Public Sub ReadPanelIndexed(ByRef ObjType As Integer, ByRef EditIndex As Integer, ByRef VarIndex As Integer, ByRef Found As Integer, ByRef Value As Double, ByRef PanelObjs As Reporting2.PanelObjType())
        ' Gets number value of an edit box, either empty, numeric or a variable
        Dim i As Integer
        Dim EditBoxText As String
        Dim Mdp As Values.ValueType
        Found = 0
        Select Case ObjType
            Case 2
                EditBoxText = Trim(CStr(PanelObjs(EditIndex).V(0)))
                If Len(EditBoxText) > 0 Then
                    If IsNumeric(EditBoxText) Then
                        Value = SpecialFunctions.ParseDouble(EditBoxText)
                        Found = 1
                    End If
                End If
            Case 3
                'Code to extract numeric value from a panel variable name
                i = SpecParser.ParseSingleIndex(0, PanelObjs(VarIndex).V(0))
                Mdp.VarNo = i
                If Mdp.VarNo <> 0 Then
                    'Get first row (row 1) of numeric value in Mdp
                    Mdp.Row = 1
                    Value = ProcDataHelpers.GetCellDouble(Mdp)
                    If Not Mdp.IsMissing Then
                        Found = 1
                    End If
                End If
        End Select
    End Sub
    Public Sub ReadPanelRange(ByRef TypeMode As Integer, ByRef TypeIndex As Integer, ByRef EditIndex As Integer, ByRef VarIndex As Integer, ByRef Found As Integer, ByRef Numbers() As Double, ByRef RowCount As Integer, ByRef ValueCount As Integer, ByRef PanelObjs() As Reporting2.PanelObjType)
        ' Gets edit box numeric value or a list of values into an array of doubles
        Dim i, j As Integer
        Dim ThePanelObjType, EditBoxType As Integer
        Dim EditBoxText As String
        Dim ListBoxText() As String
        Dim N As Integer
        Dim Temp As Double
        Dim ListBoxValue As Values.ValueType
        ' For any TypeMode other than 1, the caller passes the type code plus one, e.g. TypeIndex
        ' 2 selects typed text.
        If TypeMode = 1 Then
            ThePanelObjType = CInt(PanelObjs(TypeIndex).V(0))
        Else
            ThePanelObjType = TypeIndex - 1
        End If
        Found = 0
        N = 0
        Select Case ThePanelObjType
            Case 1
                'Code to find out how many values there are in the Edit Box
                'The edit box text is split into ListBoxText.
                EditBoxText = Trim(CStr(PanelObjs(EditIndex).V(0)))
                j = SeriesModule.NormalizeAndSplit(EditBoxText, ListBoxText)
                ' Numbers is filled from index 1. Non-numeric tokens are skipped, so ValueCount
                ' can be smaller than the token count. If nothing is found, Numbers is left as
                ' passed in.
                For i = 1 To j
                    If Len(ListBoxText(i)) > 0 Then
                        If IsNumeric(ListBoxText(i)) Then
                            N += 1
                            ReDim Preserve Numbers(N)
                            Numbers(N) = SpecialFunctions.ParseDouble(ListBoxText(i))
                            Found = 1
                        End If
                    End If
                Next i
            Case 2
                'Code to find out how many variable values there are in (panel) Mdp
                'Copies them into array Numbers, setting
                ' ValueCount to the number found
                'First get variable number of the Mdp
                EditBoxType = 0
                i = SpecParser.ParseSingleIndex(EditBoxType, PanelObjs(VarIndex).V(0))
                ListBoxValue.VarNo = i
                If ListBoxValue.VarNo <> 0 Then
                    ' Rows 1 to RowCount are scanned. Missing cells are skipped, so positions in
                    ' Numbers do not match row numbers.
                    For j = 1 To RowCount
                        ListBoxValue.Row = j
                        Temp = ProcDataHelpers.GetCellDouble(ListBoxValue)
                        If Not ListBoxValue.IsMissing Then
                            N += 1
                            ReDim Preserve Numbers(N)
                            Numbers(N) = Temp
                            Found = 1
                        End If
                    Next j
                End If
        End Select
        ValueCount = N
    End Sub
    Public Function GetPanelLabel(ByRef QcParms As ChartParameterTypes.QcParmsType, ByRef PlotMake As Reporting2.ScatPlotMakeType, ByRef PlotIn As Reporting2.ScatPlotInType, ByRef ScatterPlots() As LegendStructures.ScatterPlotType, ByRef PanelObjs() As Reporting2.PanelObjType, ByRef Xbars() As ChartParameterTypes.Xbartype, ByRef Labels() As String, ByRef ValueList() As Values.ValueType, ByRef Items() As Object, ByRef Item As Object) As String
        Dim Temp As String
        Return Temp
    End Function
    Public Sub FinishPanel(ByRef ShowPlot As Integer, ByRef FileName As String, ByRef PlotIndex As Integer, ByRef MDPlotF As LegendStructures.MDPlotFtype, ByRef FileNumber As Integer, ByRef ScatPlot As LegendStructures.ScatterPlotType, ByRef Symbols() As LegendStructures.SymType, ByRef SymbolCount As Integer, ByRef Items1() As Object, ByRef ItemCount As Integer, ByRef Items2() As Object, ByRef PanelForm As ZENDEZO.PanelFrm)
        ' Opens the plot file and displays it.
        If ShowPlot > 0 Then
            ScatterPlotDrawing.PreparePlotState(PlotIndex, MDPlotF, FileNumber, ScatPlot, Symbols, SymbolCount, Items1, ItemCount, Items2, PanelForm)
        End If
        ' The file is closed whether or not the plot was drawn, and before its name goes to
        ' ShowPlotFile, so buffered output is written first.
        FileClose(FileNumber)
        PathHelper.ShowPlotFile(FileName)
    End Sub
End Module

End Namespace
