' Declares a sealed class that has no members at all.
Namespace Reporting
Friend NotInheritable Class EmptyContext
End Class
End Namespace
