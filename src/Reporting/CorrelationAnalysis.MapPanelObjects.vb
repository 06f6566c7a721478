' Builds a fresh panel-object array for one chart variant by deep-cloning chosen entries of the
' source array into fixed slots of the target. Most slots keep their index, but some are remapped.
' The chartType picks which source entries fill slots 41, 45 and 46 and sets the first V value of
' slot 2.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

    Private Sub MapPanelObjects(ByVal chartType As Integer, ByVal source As Reporting2.PanelObjType(), ByRef target As Reporting2.PanelObjType())

        ' ReDim gives indices 0 to 104 and, because target is ByRef, replaces the caller's array;
        ' every slot not assigned below stays Nothing.
        ReDim target(104)

        ' Slot 2 comes from source(4). It must be filled before the Select writes target(2).V(0),
        ' or that write would hit Nothing.
        target(2) = CType(ChartHelpers.DeepCloneObject(source(4)), Reporting2.PanelObjType)
        target(16) = CType(ChartHelpers.DeepCloneObject(source(16)), Reporting2.PanelObjType)
        target(17) = CType(ChartHelpers.DeepCloneObject(source(7)), Reporting2.PanelObjType)
        target(18) = CType(ChartHelpers.DeepCloneObject(source(18)), Reporting2.PanelObjType)
        target(19) = CType(ChartHelpers.DeepCloneObject(source(19)), Reporting2.PanelObjType)
        target(20) = CType(ChartHelpers.DeepCloneObject(source(20)), Reporting2.PanelObjType)
        target(21) = CType(ChartHelpers.DeepCloneObject(source(21)), Reporting2.PanelObjType)
        target(22) = CType(ChartHelpers.DeepCloneObject(source(22)), Reporting2.PanelObjType)
        target(23) = CType(ChartHelpers.DeepCloneObject(source(23)), Reporting2.PanelObjType)
        ' Remapped by one: source(31) goes to slot 30.
        target(30) = CType(ChartHelpers.DeepCloneObject(source(31)), Reporting2.PanelObjType)
        target(40) = CType(ChartHelpers.DeepCloneObject(source(40)), Reporting2.PanelObjType)
        target(43) = CType(ChartHelpers.DeepCloneObject(source(43)), Reporting2.PanelObjType)

        ' Cases pair up by their V(0) value and their 45/46 sources: 1 with 4 (45/46, value 0), 2
        ' with 5 (48/49, value 1), 3 with 6 (76/77, value 2). Only slot 41's source differs within
        ' a pair, e.g. 42 for 2 and 86 for 5. Any other chartType leaves 41, 45 and 46 as Nothing
        ' and keeps V(0) as cloned.
        Select Case chartType
            Case 1
                target(41) = CType(ChartHelpers.DeepCloneObject(source(41)), Reporting2.PanelObjType)
                target(2).V(0) = 0
                target(45) = CType(ChartHelpers.DeepCloneObject(source(45)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(46)), Reporting2.PanelObjType)
            Case 2
                target(41) = CType(ChartHelpers.DeepCloneObject(source(42)), Reporting2.PanelObjType)
                target(2).V(0) = 1
                target(45) = CType(ChartHelpers.DeepCloneObject(source(48)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(49)), Reporting2.PanelObjType)
            Case 3
                target(41) = CType(ChartHelpers.DeepCloneObject(source(44)), Reporting2.PanelObjType)
                target(2).V(0) = 2
                target(45) = CType(ChartHelpers.DeepCloneObject(source(76)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(77)), Reporting2.PanelObjType)
            Case 4
                target(41) = CType(ChartHelpers.DeepCloneObject(source(85)), Reporting2.PanelObjType)
                target(2).V(0) = 0
                target(45) = CType(ChartHelpers.DeepCloneObject(source(45)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(46)), Reporting2.PanelObjType)
            Case 5
                target(41) = CType(ChartHelpers.DeepCloneObject(source(86)), Reporting2.PanelObjType)
                target(2).V(0) = 1
                target(45) = CType(ChartHelpers.DeepCloneObject(source(48)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(49)), Reporting2.PanelObjType)
            Case 6
                target(41) = CType(ChartHelpers.DeepCloneObject(source(87)), Reporting2.PanelObjType)
                target(2).V(0) = 2
                target(45) = CType(ChartHelpers.DeepCloneObject(source(76)), Reporting2.PanelObjType)
                target(46) = CType(ChartHelpers.DeepCloneObject(source(77)), Reporting2.PanelObjType)
        End Select

        ' source(47) fills slot 56. The next line needs at least 80 source entries, and chartType
        ' 6 needs 88.
        target(56) = CType(ChartHelpers.DeepCloneObject(source(47)), Reporting2.PanelObjType)
        target(79) = CType(ChartHelpers.DeepCloneObject(source(79)), Reporting2.PanelObjType)

    End Sub
End Class
End Namespace
