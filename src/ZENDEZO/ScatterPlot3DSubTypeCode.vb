Namespace ZENDEZO
''' <summary>
''' The kinds of 3D scatter plot that ScatterPlot3DFrm tells apart by its plot subtype when it
''' picks its message titles. No file gives their numbers; they are numbered in the order the
''' form lists them.
''' </summary>
Public Enum ScatterPlot3DSubTypeCode
    Matrix = 0
    Profile = 1
    IndividualGroupAxes = 2
    IndividualSameAxes = 3
    Versus = 4
    Graphs = 5
    Classified = 6
    Sequence = 7
End Enum
End Namespace
