' Records a new output path for a scatter plot, optionally lets the user edit the plot in a modal
' dialog, and then saves the plot image. RunScatterPlot3D first appends the caller's message to
' the notes box and stops there when there are no rows. Otherwise it grows the caller's path list
' by one slot and points SPL at the new path. It runs the dialog only when interactive editing is
' requested and the global settings are not saved, then hands the possibly edited InString to the
' save step.
Imports System.Drawing.Imaging
Imports ZENDEZO

Namespace Reporting

''' <summary>
''' This program creates and displays a scatter plot.
''' </summary>
Partial Friend NotInheritable Class ScatterPlot3DRunner

#Region "Specific Data Declarations"
    '----------------------------------------------------------------------
    '   DATA DECLARATIONS FOR THIS PROCEDURE.
    '----------------------------------------------------------------------

    Private workObject1 As Object
    Private workObject2 As Object
    Private workObject3 As Object
    Private workObjects1() As Object
    Private workObjects2() As Object
    Private workObjects3() As Object
    Private workObject4 As Object
    Private workObject5 As Object
    Private workObject6 As Object
    Private workObject7 As Object
    Private workObject8 As Object
    Private workObject9 As Object
    Private workObject10 As Object
    Private screenGraphics As Graphics
    Private plotMetafile As Metafile
    Private metafileGraphics As Graphics
    Private workText1 As String
    Private workText2 As String
    Private workText3 As String
    Private workText4 As String
    Private workText5 As String
    ''' <summary>
    ''' Declared with upper bound 4, so it holds five strings, indices 0 through 4, each Nothing
    ''' until assigned.
    ''' </summary>
    Private headings(4) As String
    Private MessageTable() As String
    Private workInt1 As Integer
    Private workInt2 As Integer
    Private workInt3 As Integer
    Private workInt4 As Integer
    Private workInt5 As Integer
    Private workInt6 As Integer
    Private workInt7 As Integer
    Private workInt8 As Integer
    Private workInt9 As Integer
    Private workInt10 As Integer
    Private workInt11 As Integer
    Private workInt12 As Integer
    Private workInt13 As Integer
    Private workInt14 As Integer
    Private workInt15 As Integer
    Private workInt16 As Integer
    Private workInt17 As Integer
    Private workInt18 As Integer
    Private workInt19 As Integer
    Private workInt20 As Integer
    Private workInt21 As Integer
    Private workInt22 As Integer
    Private workInt23 As Integer
    Private workInt24 As Integer
    Private workInt25 As Integer
    Private workInt26 As Integer
    Private workInt27 As Integer
    Private workInt28 As Integer
    Private workInt29 As Integer
    Private workInt30 As Integer
    Private workInt31 As Integer
    Private workInt32 As Integer
    Private workDouble1 As Double
    Private workDouble2 As Double
    Private workDouble3 As Double
    Private workDouble4 As Double
    Private workDouble5 As Double
    Private workDouble6 As Double
    Private workDouble7 As Double
    Private workDouble8 As Double
    Private workDouble9 As Double
    Private ChartOptions As Reporting2.HeType
    Private varInfo As AppEnums.VarInfoType
    Private factorList() As Factors.FactorType
    Private plotArray As LegendStructures.PlotArrayType
    Private mdPlotFormat As LegendStructures.MDPlotFtype
    Private plotSubs As LegendStructures.SPSubsType
    ''' <summary>
    ''' Upper bound 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Private sections(1) As Reporting2.SectionListType
    Private value1 As Values.ValueType
    Private value2 As Values.ValueType
    Private value3 As Values.ValueType
    Private value4 As Values.ValueType
    Private value5 As Values.ValueType
    Private value6 As Values.ValueType
    Private value7 As Values.ValueType
    Private value8 As Values.ValueType
    Private currentGroup As Reporting2.GroupRecord
    Private groupList() As Reporting2.GroupRecord
    Private symTypes() As LegendStructures.SymType
    Private scatterPlot As LegendStructures.ScatterPlotType
    Private plotFont As LegendStructures.FontType
    Private axisLayout As Reporting2.AxisInfo
    Private workInt33 As Integer
    Private workInt34 As Integer
    Private workInt35 As Integer
    Private workInt36 As Integer
    Private workInt37 As Integer
    Private loopIndex As Integer
    Private ShowNumLabel As Integer
    Private LabelSubs As Integer
    Private ga As Double
    Private Z As Double
    Private ShowPoint As Integer
    Private PointLabelColor As Integer
    Private LabelSubstitutes As LegendStructures.LabelSubstitutesType
    Private XVarName As String
    Private LabelXLen As Integer
    Private XVarLab() As String
    Private NumXVarLab As Integer
    Private AddLab As Double
    Private YAddLab As Double
    Private workObject11 As Object
    Private rowFactors(1) As Factors.FactorType
    ''' <summary>
    ''' Two-dimensional arrays with no size yet; they stay Nothing until a ReDim gives both
    ''' dimensions a bound.
    ''' </summary>
    Private labels(,) As Object
    Private labelsNull(,) As Object
    Private breakParm As Reporting2.BreakParmType
    Private workText6 As String

#End Region


#Region "Specific Callable Subroutines"

    ''' <summary>
    ''' The parameters are ByRef because the method writes back CurrNum, ScatterPlotList,
    ''' SPL.MetaFileName and possibly InString for the caller to see.
    ''' </summary>
    Public Sub RunScatterPlot3D(ByRef SPL As LegendStructures.SpInParmsType, _
                                ByRef XYZList() As LegendStructures.PlotArrayType, _
                                ByRef CurrNum As Integer, _
                                ByRef ScatterPlotList() As String, _
                                ByRef InString As String, _
                                ByRef PanelFrm As PanelFrm)
        '----------------------------------------------------------------------------

        StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, SPL.OutMsg)

        '-----------------------------------------------------------------------------
        If SPL.NumRows > 0 Then
            ' CurrNum is the index of the newest entry, so it is bumped before the array grows;
            ' starting from 0, the first plot lands in slot 1 and this method leaves slot 0
            ' unused.
            CurrNum += 1
            ' Preserve keeps earlier paths, and the new upper bound equals CurrNum, e.g. CurrNum 3
            ' gives four slots, 0 to 3.
            ReDim Preserve ScatterPlotList(CurrNum)
            ScatterPlotList(CurrNum) = PathHelper.CombinePath(StringTable.ReadString(1389970), StringTable.ReadString(564789))

            ' Set before SPL is cloned for the dialog, so the copy carries the same file name.
            SPL.MetaFileName = ScatterPlotList(CurrNum)
            ' Any nonzero EditInteractive counts as a request; when the global settings are marked
            ' saved, the dialog is skipped and the plot is saved as passed in.
            If SPL.EditInteractive <> 0 And (Not GlobalSettings.IsSaved) Then
                With ScatterPlot3DFrm
                    ' The dialog receives a clone, so changes it makes to its parameters do not
                    ' reach SPL; only InString is copied back below, and GraphicsInitType 2 is set
                    ' on the copy alone.
                    ._plotSettings.Params = SPL.Clone()
                    ._plotSettings.Params.GraphicsInitType = 2
                    ._plotSettings.InString = InString
                    ' Array.Clone copies the array itself, so resizing or replacing entries in the
                    ' dialog's copy leaves XYZList's slots as they were.
                    ._plotSettings.XYZData = XYZList.Clone
                    Dim SDialogResult As DialogResult = ScatterPlot3DFrm.ShowDialog()

                    ' When _flag1 is set on the form, the edited InString is discarded and the
                    ' caller's original is kept.
                    If Not ScatterPlot3DFrm._flag1 Then
                        InString = ._plotSettings.InString
                    End If

                    ' Disposal has to follow the copy-back because the form's settings must still
                    ' be readable when InString is taken from them.
                    ScatterPlot3DFrm.Dispose()
                End With
            End If

            ' Runs whether or not the dialog was shown, with the caller's SPL and XYZList and the
            ' possibly edited InString.
            ScatterPlot3DModule.SaveScatterPlotImage(SPL, XYZList, InString)
        End If

    End Sub


#End Region

End Class
End Namespace
