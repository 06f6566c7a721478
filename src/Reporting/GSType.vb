Namespace Reporting
''' <summary>Group sequential design, as numbered 1 to 9 in GSDesign.</summary>
Public Enum GSType
    OneSided = 1
    OBrienFleming = 2
    Pocock = 3
    Haybitle = 4
    Triangle = 5
    TSTriangle = 6
    Wang = 7
    BoxBehnken = 8
    LanDeMets = 9
End Enum
End Namespace
