' Builds three report lines of text from a finished linear regression result. Each line is first
' assembled by joining several StringTable entries, then its keys are replaced one by one with
' values from linReg, each formatted with the format field that linReg supplies for that kind of
' statistic. Every replacement takes the text from the previous step and overwrites it, so the
' order of calls only decides which key is replaced first.
Imports System.Math
Imports System
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.CompilerServices
Namespace Reporting
Partial Friend Module RegressionReport3
    ''' <summary>
    ''' The caller must size txtOutput so that indexes 1 to 3 exist, or the first assignment to a
    ''' missing index throws; txtOutput(0) and anything above index 3 are left as they were. linReg
    ''' is read here and never assigned, so only the array is changed.
    ''' </summary>
    Public Sub FillReportLines(ByRef linReg As RegressionTypes.LinRegType, ByRef txtOutput() As String)
        ' Keys are replaced only after all the pieces of a line are joined, so a key found in any
        ' piece is reached by the calls that follow.
        txtOutput(1) = StringTable.ReadString(1184979)
        txtOutput(1) &= StringTable.ReadString(1190422)
        txtOutput(1) &= StringTable.ReadString(1185354)
        txtOutput(1) &= StringTable.ReadString(1185471)
        txtOutput(1) &= StringTable.ReadString(1190684)
        txtOutput(1) &= StringTable.ReadString(1185919)
        ' Every ReplaceWithFallback call in this method passes the same third StringTable entry as
        ' its last argument. The sample count is turned into text with CStr, so it gets no format
        ' field.
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(567102), CStr(linReg.SampleCount), StringTable.ReadString(388180))
        ' Collab is indexed by the YPartition and XPartition numbers, so both must be valid
        ' indexes into Collab.
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(207165), linReg.Collab(linReg.YPartition), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(564971), linReg.Collab(linReg.XPartition), StringTable.ReadString(388180))
        ' The standard errors and both coefficients share FormatSlope, and Corr and RSquared share
        ' FormatRSquared.
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(1186006), ListSamples.FormatNumberValue(linReg.SeBeta(0), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(1186017), ListSamples.FormatNumberValue(linReg.SeBeta(1), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(1186028), ListSamples.FormatNumberValue(linReg.Beta(0), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(912165), ListSamples.FormatNumberValue(linReg.Beta(1), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(567130), ListSamples.FormatNumberValue(linReg.Corr, linReg.FormatRSquared), StringTable.ReadString(388180))
        txtOutput(1) = ListSamples.ReplaceWithFallback(txtOutput(1), StringTable.ReadString(1186037), ListSamples.FormatNumberValue(linReg.RSquared, linReg.FormatRSquared), StringTable.ReadString(388180))
        txtOutput(2) = StringTable.ReadString(1186046)
        txtOutput(2) &= StringTable.ReadString(1186194)
        txtOutput(2) &= StringTable.ReadString(1186372)
        ' Only the statistics for coefficient 1 are used on this line; no value for index 0
        ' appears.
        txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(564964), ListSamples.FormatNumberValue(linReg.TValue(1), linReg.FormatTStatistic), StringTable.ReadString(388180))
        txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(566928), ListSamples.FormatNumberValue(linReg.Alpha, linReg.FmtAlpha), StringTable.ReadString(388180))
        txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(567116), ListSamples.FormatNumberValue(linReg.TProb(1), linReg.FormatProbability), StringTable.ReadString(388180))
        ' The test is strict, so a probability equal to Alpha takes the Else branch. For example,
        ' TProb(1) = 0.03 with Alpha = 0.05 takes the first branch, while 0.05 with 0.05 does not.
        ' Both branches fill the same two keys, with different values.
        If (linReg.TProb(1) < linReg.Alpha) Then
            txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(565694), StringTable.ReadString(998581), StringTable.ReadString(388180))
            txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(1186423), StringTable.ReadString(244246), StringTable.ReadString(388180))
        Else
            txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(565694), StringTable.ReadString(1186436), StringTable.ReadString(388180))
            txtOutput(2) = ListSamples.ReplaceWithFallback(txtOutput(2), StringTable.ReadString(1186423), StringTable.ReadString(244249), StringTable.ReadString(388180))
        End If
        txtOutput(3) = StringTable.ReadString(1186461)
        txtOutput(3) &= StringTable.ReadString(1186665)
        txtOutput(3) &= StringTable.ReadString(1186726)
        txtOutput(3) &= StringTable.ReadString(1186946)
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1186028), ListSamples.FormatNumberValue(linReg.Beta(0), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1187007), ListSamples.FormatNumberValue(linReg.BetaLCL(0), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1187018), ListSamples.FormatNumberValue(linReg.BetaUCL(0), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(912165), ListSamples.FormatNumberValue(linReg.Beta(1), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1187029), ListSamples.FormatNumberValue(linReg.BetaLCL(1), linReg.FormatSlope), StringTable.ReadString(388180))
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1187040), ListSamples.FormatNumberValue(linReg.BetaUCL(1), linReg.FormatSlope), StringTable.ReadString(388180))
        ' AlphaCLStr is already text and goes in unformatted, unlike the numeric limits above it.
        txtOutput(3) = ListSamples.ReplaceWithFallback(txtOutput(3), StringTable.ReadString(1187051), linReg.AlphaCLStr, StringTable.ReadString(388180))
    End Sub
End Module
End Namespace
