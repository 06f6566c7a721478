' Collects data points and label settings for a scatter-plot dialog, and sets up the helpers that
' size plot-parameter arrays and move pen color, width and pattern between panel objects and pen
' records. PrepareScatterPlot reads the panel's display options and the parameter data. It chooses
' transformed or plain labels by DataType and packs the usable rows into a point array. It opens
' the scatter-plot dialog only when at least one point remains.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ZENDEZO.Enums
Imports RENLEVO1
Imports Extreme.Statistics
Imports Extreme.Mathematics
Namespace Reporting
Module PlotRoutines

    ''' <summary>
    ''' CmdNum 2 does all the work and CmdNum 1 does nothing. G, Y, YLow and YHigh are read from
    ''' index 1 to ParmData.NumObs, so each must have at least that upper bound.
    ''' </summary>
    Sub PrepareScatterPlot(ByVal CmdNum As Integer, ByVal PanelNum As Integer, ByVal ObjectNum As Integer, ByVal VarIndx As Integer, ByRef ColNums As Integer, ByRef G As Double(), ByRef Y As Double(), ByRef YLow As Double(), ByRef YHigh As Double(), ByRef C As String(), ByRef ParmData As FnPlotParmsType, ByRef PO As PanelObjType(), ByRef er1 As Object)
        Dim SI As Integer
        Dim R As Integer
        Dim G1 As Double, Minimum As Double
        Dim y2 As Double
        Dim SpInParms As SpInParmsType

        Select Case CmdNum
            Case 2
                'first time in, set some default values
                SpInParms.EditInteractive = PO(ObjectNum).V(0)

                SpInParms.VariableLabels = VarIndx
                SpInParms.Formtype = _FormType.ScatPlotFrm1

                SpInParms.Overlay = 0
                SpInParms.PlotSubType = PO(PanelNum).PlotSubType

                'must assign these, since might be blank (initial settings)
                SpInParms.ShowRadiusPct = PO(PanelNum).ShowRadiusPct
                SpInParms.ShowNoInt = PO(PanelNum).ShowNoInt
                SpInParms.ShowAlpha = PO(PanelNum).ShowAlpha

                'minimum setting
                SpInParms.NumGroups = 1
                ' NumGroups is 1, so this gives GroupName indices 0 and 1, and index 1 is blanked
                ' below.
                ReDim SpInParms.GroupName(SpInParms.NumGroups)
                SpInParms.NumRows = ParmData.NumObs

                ' When DataType is 2, the transformed labels are used and variable info is loaded
                ' with zeros. Otherwise the plain labels are used, with ParmData.XVar.
                If ParmData.DataType = 2 Then
                    SpInParms.Labels.YVar = ParmData.LabTranY
                    SpInParms.Labels.XVar = ParmData.LabTranX
                    SpInParms.Labels.LoadVariableInfo(0, 0, 0)
                Else
                    SpInParms.Labels.YVar = ParmData.LabY
                    SpInParms.Labels.XVar = ParmData.LabX
                    SpInParms.Labels.LoadVariableInfo(ParmData.XVar, 0, 0)
                End If

                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = " " + SpInParms.Labels.YVar
                SpInParms.Labels.LabelM = " " & ParmData.Model
                SpInParms.Labels.TextLabel1 = ""
                SpInParms.Labels.TextLabel2 = ""
                SpInParms.Labels.GroupLabel = ""
                SpInParms.Labels.GroupValue = ""
                SpInParms.GroupName(1) = ""
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY + " vs " + SpInParms.Labels.LabelX
                SpInParms.OutMsg = "Select Curve for Further Analysis for: " + SpInParms.Labels.LabelT

                'load up the points
                SI = 0
                ' Minimum becomes 1.7E+308, the magnitude of the value that marks a missing entry.
                Minimum = Abs(-1.7E+308)
                'load up points in a graphically relevant way
                Dim Temp(SpInParms.NumRows) As PlotArrayType
                For R = 1 To SpInParms.NumRows
                    If ParmData.DataType = 2 Then
                        G1 = Y(R)
                    Else
                        G1 = G(R)
                    End If

                    ' Rows whose X value equals the -1.7E+308 marker are skipped.
                    If G1 <> -1.7E+308 Then

                        If ParmData.DataType = 2 Then
                            y2 = YHigh(R)
                        Else
                            ' For non-transformed data the plotted Y is the negated YLow.
                            y2 = -YLow(R)
                        End If

                        ' Comparing the absolute value drops a marker of either sign. For example,
                        ' YLow(R) = 1.7E+308 gives y2 = -1.7E+308, whose Abs equals Minimum, so
                        ' that row is skipped.
                        If Abs(y2) <> Minimum Then
                            SI += 1
                            Temp(SI).X = G1
                            Temp(SI).Y = y2
                            Temp(SI).Group = 1
                            Temp(SI).F = 1
                            Temp(SI).W = 1
                            ' Row and Text keep the original row number, because dropped rows
                            ' shift SI. If rows 2 and 4 are skipped, point 3 holds row 5.
                            Temp(SI).Row = R
                            Temp(SI).Text = R.ToString
                        End If
                    End If
                Next R

                ChartHelpers.PollForCancel()

                'only if points were present
                If SI > 0 Then

                    ' NumRows is reset to the kept count, so the dialog reads only filled slots of
                    ' Temp and ignores the unused tail.
                    SpInParms.NumRows = SI
                    PlotRenderer3.ShowScatterPlotDialog(SpInParms, Temp, ColNums, C, PO(PanelNum).V(0), er1)
                End If

                ChartHelpers.PollForCancel()
            Case 1
        End Select
    End Sub


    Function GetPlotLabel(ByRef Parms As FnPlotParmsType, ByRef Temp As Object(), ByRef G As Object(), ByRef FuncData As FuncDataType(), ByRef PO As PanelObjType(), ByRef er1 As Object) As String

    End Function

    Sub InitPlotParms(ByRef ParmData As FnPlotParmsType)
        Dim [Dim] As Integer

        [Dim] = 10
        ' Add, Inn and Mult get indices 0 to 10. The other arrays use the fixed bounds shown.
        ReDim ParmData.Add([Dim])
        ReDim ParmData.Inn([Dim])
        ReDim ParmData.LabTranXs(5)
        ReDim ParmData.LabXs(5)
        ReDim ParmData.Mult([Dim])
        ReDim ParmData.PPlotIndx(5)
        ReDim ParmData.Rplotindx(5)
        ReDim ParmData.SV(4)
        ReDim ParmData.Xtrans(7)
        ReDim ParmData.Xtransnos(5)
        ReDim ParmData.Ytrans(7)
        PlotRenderer.InitializeSymbols(ParmData.InSp)
    End Sub

    ''' <summary>
    ''' Panel object slots V(1), V(2) and V(3) hold color, width and pattern. Option Strict Off lets
    ''' them convert implicitly to the pen fields.
    ''' </summary>
    Sub LoadPenStyle(ByRef Bx As PanelObjType, ByRef Box As PenType)
        Box.Color = Bx.V(1)
        Box.Width = Bx.V(2)
        Box.Pattern = Bx.V(3)

    End Sub

    ''' <summary>
    ''' Values flow from the first argument Box into the second argument Bx.
    ''' </summary>
    Sub CopyPenStyle(ByRef Box As PenType, ByRef Bx As PenType)
        Bx.Color = Box.Color
        Bx.Width = Box.Width
        Bx.Pattern = Box.Pattern
    End Sub



End Module
End Namespace
