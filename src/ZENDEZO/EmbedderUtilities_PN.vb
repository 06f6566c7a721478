Namespace ZENDEZO
''' <summary>
''' The embedding helper an output window creates with itself. The window calls none of its
''' members, so it holds none.
''' </summary>
Friend NotInheritable Class EmbedderUtilities_PN
End Class
End Namespace
