Namespace Reporting
	''' <summary>
	''' The procedure window's entry for this procedure (PanelFrm.RunProcedure creates the class and
	''' calls BuildDescriptionTables).
	''' </summary>
	Friend NotInheritable Class DescTablesToDatabase
		Friend Sub BuildDescriptionTables(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
			Throw New NotSupportedException("DescTablesToDatabase.BuildDescriptionTables")
		End Sub
	End Class
End Namespace
