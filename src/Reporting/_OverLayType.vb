Namespace Reporting
''' <summary>No overlay: the plot set-ups store Overlay 0.</summary>
Public Enum _OverLayType
    False1 = 0
End Enum
End Namespace
