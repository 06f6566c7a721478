' Makes an independent copy of a ProcDataStorageType: scalar fields are copied by value, each set
' is cloned through its own Clone, and the other arrays are duplicated so the copy's arrays can
' change without touching the source's.
Namespace Reporting
Partial Module ProcDataHelpers


    Partial Structure ProcDataStorageType
        Implements ICloneable

        'zero = as variables/resdials to columns in data source

        'Input and output parameters


        'MISC vars

        Friend Function Clone() As Object Implements ICloneable.Clone
            ' A field not assigned below keeps its default, and an array that is Nothing in the
            ' source stays Nothing here.
            Dim copy As ProcDataStorageType
            copy.inStorageLocationType = inStorageLocationType
            copy.inFirstStorageColumn = inFirstStorageColumn
            copy.inClearData = inClearData
            copy.inRenameColumns = inRenameColumns
            copy.inWriteNotes = inWriteNotes
            copy.ProcIdNum = ProcIdNum
            copy.NumItemsAvailable = NumItemsAvailable
            copy.NumItemsActive = NumItemsActive
            copy.NumSets = NumSets
            copy.CurrentSet = CurrentSet
            copy.SetsSetupComplete = SetsSetupComplete
            If Sets IsNot Nothing Then
                ' The copy keeps the same bounds: an upper bound of 2 gives three elements, each
                ' filled by cloning the matching source set.
                Dim upper As Integer = Sets.GetUpperBound(0)
                ReDim copy.Sets(upper)
                For index As Integer = 0 To upper
                    copy.Sets(index) = CType(Sets(index).Clone(), SetStorageType)
                Next
            End If
            copy.TotalStorageRows = TotalStorageRows
            copy.TotalStorageCols = TotalStorageCols
            If RowStored IsNot Nothing Then
                copy.RowStored = CType(RowStored.Clone(), Boolean())
            End If
            If StorageData IsNot Nothing Then
                ' Array.Clone is shallow, so any reference objects in the cells are shared with
                ' the source.
                copy.StorageData = CType(StorageData.Clone(), Object(,))
            End If
            copy.FormError = FormError
            copy.Active = Active
            copy.Initialized = Initialized
            If CapVarNames IsNot Nothing Then
                copy.CapVarNames = CType(CapVarNames.Clone(), String())
            End If
            Return copy
        End Function

    End Structure


End Module
End Namespace
