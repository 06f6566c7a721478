' Writes the opening block of a fit report and each group's section through AutoReportModule, with
' label texts looked up from StringTable by numeric id. WriteFitHeader takes its values from
' _fitSettings and the groups, and WriteGroupSection adds a section title and two rows into HE.
Option Strict Off
Option Explicit On

Imports System

Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter

	Private Sub WriteFitHeader()

		AutoReportModule.AppendFormattedNumber(StringTable.ReadString(950630), 0, _fitSettings.FPT.LabTranY, 0, _headerFormat, 3)

        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(716074), 0, _fitSettings.FPT.LabTranX, 0, _headerFormat, 3)

		' A zero or negative FVar leaves this line out; the GVar check below works the same way.
		If (_fitSettings.FVar > 0) Then
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(950651), 0, _fitSettings.FVarName, 0, _headerFormat, 3)
		End If

        If (_fitSettings.GVar > 0) Then
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(608312), 0, _fitSettings.GVarName, 0, _headerFormat, 3)
		End If

        ' The model is read from the entry at index 1 alone, so that entry must exist.
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(950688), 0, _groups(1).Model, 0, _headerFormat, 3)

	End Sub

	Private Sub WriteGroupSection(ByVal Tab As Integer, ByVal k As Integer, ByVal FitType As RegressionModule.CFitType, ByVal FGrps As RegressionModule.CFGroupType(), ByVal XRuler As Reporting2.RulerType(), ByRef HE As Reporting2.HeType)

		Dim ss As String

		' Any Tab other than 13 writes nothing.
		Select Case Tab
			Case 13
				' One group gets a fixed title; otherwise the title names the group variable and
				' the label of FGrps(k), so k must index a valid group.
				If (FitType.NGrps = 1) Then
                    ss = StringTable.ReadString(883393)
				Else
                    ss = StringTable.ReadString(954245) & FitType.GVarName & StringTable.ReadString(566560) & FGrps(k).GroupLabel
				End If

                ' HE is passed ByRef, so changes these calls make to it reach the caller.
                AutoReportModule.SetReportTitleOnly(ss, 0, HE)

                AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, HE)

                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HE)

		End Select
	End Sub

End Class
End Namespace
