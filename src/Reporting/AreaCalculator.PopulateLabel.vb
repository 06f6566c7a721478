Namespace Reporting
Partial Friend NotInheritable Class AreaCalculator


    Private Sub PopulateLabel()
        '-------------------------------------------------------------------------------------------
        'titulo:
        ElementKind.Ptt.Title = StringTable.ReadString(880234)
        ElementKind.Ptt.Line1a = StringTable.ReadString(825373)
        ElementKind.Ptt.Line1b = PrimaryCell.Model.VLab(PrimaryCell.Pages)
        ' Assigning empty strings overwrites whatever an earlier fill left in these lines.
        ElementKind.Ptt.Line2a = ""
        ElementKind.Ptt.Line2b = ""
        ElementKind.Ptt.Line3a = ""
        ElementKind.Ptt.Line3b = ""
    End Sub

End Class
End Namespace
