Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace Reporting
Partial Module HistogramAxis
    '
    ' This module contains the Histogram procedures.
    '
#Region "HISTOGRAM INTERFACE"
    '-----------------TYPE DEFINITIONS AND PUBLIC CONSTANTS-------------------

#Region "GLOBAL VARIABLES"
    Partial Public Structure HistogramType
        Implements ICloneable
        'This is the total number of symbols existing in the plot, independent of current limits.
        'NumSyms is only calculated when the plot is created or the scales change.
        'This is the total number of references to a symbol in the plot, independent of
        'current limits. Basically, if NumSyms <> NumSymRefs, then in the past there was
        'a symbol plot with more points than were allowed (either 1000 or 2000), and the line
        'and fill attributes of that plot were based on the first NumSyms points, not all of
        'NumSymRefs points
#Region "HistoType ICloneable Interface"
        ''' <summary>Creates a new object that is a copy of the current instance.
        ''' </summary>
        Friend Function Clone() As Object
            Dim NewHisto As HistogramType
            Dim B, C, D, E, F, G, I, J, K As Integer
            NewHisto.Version = Me.Version 'clonedocument 04MAR2016
            ' An array that is Nothing stays Nothing in the copy rather than becoming an empty
            ' array, so code reading the copy must keep its own null checks.
            If Axis IsNot Nothing Then  'clonedocument 08dec2011
                C = Axis.GetUpperBound(0)
                ' ReDim keeps the source's upper bound, so the copy has the same length (bound 3
                ' gives 4 elements) and is filled element by element through each element's own
                ' Clone.
                ReDim NewHisto.Axis(C)
                For D = 0 To C
                    NewHisto.Axis(D) = Axis(D).Clone
                Next
            End If
            ' Plain assignment of a structure copies its value fields but shares any arrays or
            ' objects inside it, so each structure member goes through its own Clone.
            NewHisto.BorderBoxHort = BorderBoxHort.Clone
            NewHisto.BorderDotHort = BorderDotHort.Clone
            If BorderOrderHort IsNot Nothing Then  'clonedocument 09DEC2011
                ' Array.Clone copies the elements, which is enough for Integer values;
                ' BorderOrderHort and Order need no per-element loop.
                NewHisto.BorderOrderHort = BorderOrderHort.Clone
            End If
            NewHisto.DTraceLine = DTraceLine.Clone
            NewHisto.DTracePcntData = DTracePcntData
            NewHisto.DTraceNumCalcs = DTraceNumCalcs
            NewHisto.ExtentLimits = ExtentLimits.Clone
            If ExtraLines IsNot Nothing Then  'clonedocument 09DEC2011
                E = ExtraLines.GetUpperBound(0)
                ReDim NewHisto.ExtraLines(E)
                For F = 0 To E
                    NewHisto.ExtraLines(F) = ExtraLines(F).Clone
                Next
            End If
            If ExtraLineAddEnds IsNot Nothing Then  'clonedocument 11dec2011
                K = ExtraLineAddEnds.GetUpperBound(0)
                ReDim NewHisto.ExtraLineAddEnds(K)
                For I = 0 To K
                    NewHisto.ExtraLineAddEnds(I) = ExtraLineAddEnds(I).Clone
                Next
            End If
            NewHisto.FreqPoly = FreqPoly.Clone
            NewHisto.GroupType = GroupType
            NewHisto.HistoParameters = HistoParameters.Clone
            If GridLine1 IsNot Nothing Then  'clonedocument 09DEC2011
                G = GridLine1.GetUpperBound(0)
                ReDim NewHisto.GridLine1(G)
                For I = 0 To G
                    NewHisto.GridLine1(I) = GridLine1(I).Clone
                Next
            End If
            If GridLine2 IsNot Nothing Then  'clonedocument 09DEC2011
                J = GridLine2.GetUpperBound(0)
                ReDim NewHisto.GridLine2(J)
                For I = 0 To J
                    NewHisto.GridLine2(I) = GridLine2(I).Clone
                Next
            End If
            If Line IsNot Nothing Then  'clonedocument 08dec2011
                B = Line.GetUpperBound(0)
                ReDim NewHisto.Line(B)
                ' C is reused here after the Axis loop; the loops run one after another, so the
                ' earlier value is not needed.
                For C = 0 To B
                    NewHisto.Line(C) = Line(C).Clone
                Next
            End If
            NewHisto.Labs = Labs.Clone
            NewHisto.Legend = Legend.Clone
            NewHisto.MeanLineHort = MeanLineHort.Clone
            NewHisto.Meta = Meta.Clone
            ' Only the reference is copied, so the copy and the original share one Metafile
            ' object; disposing it through either one affects both.
            NewHisto.MetafileImage = MetafileImage
            NewHisto.MFName = MFName
            NewHisto.Normal = Normal.Clone
            NewHisto.NormalNumCalcs = NormalNumCalcs
            NewHisto.NumExtraLines = NumExtraLines
            NewHisto.NumItems = NumItems
            NewHisto.NumLines = NumLines
            NewHisto.NumOrder = NumOrder
            NewHisto.NumSyms = NumSyms
            NewHisto.NumSymRefs = NumSymRefs
            If Order IsNot Nothing Then  'clonedocument 09DEC2011
                NewHisto.Order = Order.Clone
            End If
            NewHisto.PlotDataSet = PlotDataSet.Clone
            NewHisto.Xfactor = Xfactor
            NewHisto.Yfactor = Yfactor
            NewHisto.PlotSubType = PlotSubType
            ' The copy is returned boxed as Object; with Option Strict Off, callers can assign it
            ' straight to a HistogramType variable.
            Return NewHisto  'clonedocument 08dec2011
        End Function
        ''' <summary>
        ''' Clone is Friend, so this Public wrapper is what exposes it through the ICloneable
        ''' interface.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
#End Region
    End Structure

#End Region
#End Region
End Module
End Namespace
