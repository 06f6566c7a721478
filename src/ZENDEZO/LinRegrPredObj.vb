Namespace ZENDEZO
''' <summary>
''' The checked list boxes of the linear-regression prediction panel, by their index in the
''' panel's CheckedListbox1 array.
''' </summary>
Public Enum LinRegrPredObj
    truecoverage = 0
End Enum
End Namespace
