Namespace Reporting
''' <summary>An axis's major unit given by coordinates; the axis set-ups store it as MajorUnitType 1.</summary>
Public Enum _MinMaxStepCoordinates
    Coordinates = 1
End Enum
End Namespace
