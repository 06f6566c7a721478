' Runs the specification parse, and if it throws any exception, shows an OK-only error box built
' from the error description plus a looked-up string instead of propagating.
Namespace Reporting
Partial Module ImportSpecParser

    Sub RunWithErrorDialog(ByRef d As String)
        Try
            ParseSpecification(d)
        Catch e As Exception
            Dim r = MessageBox.Show(Err.Description & StringTable.ReadString(519534), StringTable.ReadString(519601), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub

End Module
End Namespace
