Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module OutputModes

    Partial Public Structure StratumTarget
        ''' <summary>The cases of the stratum (1 To bcase): their value, label, frequency and repeats.</summary>
        Public bcase As Integer
        Public value(), descr() As String
        Public freq(), reps() As Double
        ''' <summary>How many subjects each case received (1 To bcase).</summary>
        Public max() As Integer
        ''' <summary>The assigned subjects (1 To bvar): their id, label, cluster number and order (tag).</summary>
        Public ID(), datael() As String
        Public cluster() As Integer
        ''' <summary>The cluster count and sizes of a cluster assignment, and whether it met the size exactly.</summary>
        Public nclusters As Integer
        Public clustersize() As Integer
        Public exact As Boolean

        ''' <summary>Sizes the subject lists to bvar, keeping what they hold.</summary>
        Public Sub ReSize()
            ReDim Preserve ID(bvar)
            ReDim Preserve datael(bvar)
            ReDim Preserve cluster(bvar)
            ReDim Preserve tag(bvar)
        End Sub
    End Structure

End Module
End Namespace
