' Declares Friend value types for observation rows, factors, terms and model data, all without
' methods. ObservationRow keeps a subset of ObservationRecord's fields, leaving out Epsilon, Zeta,
' Eta, Omega, Xi and Psi. ReducedParams uses Center and Deviation where the others have Delta and
' Sigma. Since each is its own type, data moves between them only by copying matching fields one
' at a time. ModelData nests arrays of Factor and Term values.
Namespace Reporting

#Region " Structures "

    ''' <summary>
    ''' SampleSizes, LowerBounds and UpperBounds start as Nothing and must be allocated before
    ''' indexing. Copying the row shares these arrays rather than duplicating them.
    ''' </summary>
    Friend Structure ObservationRow
        Public SampleSizes() As Integer
        Public Stage As Integer
        Public Delta As Double
        Public Mode As Integer
        Public Theta As Double
        Public Sigma As Double
        Public Lower As Double
        Public Upper As Double
        Public Method As Integer
        Public Gamma As Double
        Public Rho As Double
        ''' <summary>
        ''' Level here is an Integer field, not the Level enumeration declared in the same
        ''' namespace.
        ''' </summary>
        Public Level As Integer
        Public Kappa As Double
        Public Group As Integer
        Public Precision As Double
        Public Tolerance As Double
        Public Target As Double
        Public LowerBounds() As Double
        Public UpperBounds() As Double
        Public Margin As Double
        Public Flag As Integer
    End Structure

    ''' <summary>
    ''' Weights is an array separate from Trials and Rank, and nothing here ties its length to
    ''' either count.
    ''' </summary>
    Friend Structure Factor
        Public Label As String
        Public Trials As Integer
        Public Rank As Integer
        Public Weights() As Double
    End Structure

    Friend Structure ObservationRecord
        Public SampleSizes() As Integer
        Public Stage As Integer
        Public Delta As Double
        Public Mode As Integer
        Public Theta As Double
        Public Epsilon As Double
        Public Sigma As Double
        Public Lower As Double
        Public Upper As Double
        Public Zeta As Double
        Public Eta As Double
        Public Method As Integer
        Public Gamma As Double
        Public Rho As Double
        Public Level As Integer
        Public Omega As Double
        Public Kappa As Double
        Public Group As Integer
        Public Precision As Double
        Public Tolerance As Double
        Public Xi As Double
        Public Psi As Double
        Public Target As Double
        Public LowerBounds() As Double
        Public UpperBounds() As Double
        Public Margin As Double
        Public Flag As Integer
    End Structure

    ''' <summary>
    ''' ReducedParams has no Lower field, so Upper is its only scalar bound while both bound arrays
    ''' remain.
    ''' </summary>
    Friend Structure ReducedParams
        Public SampleSizes() As Integer
        Public Stage As Integer
        Public Center As Double
        Public Mode As Integer
        Public Theta As Double
        Public Deviation As Double
        Public Upper As Double
        Public Method As Integer
        Public Gamma As Double
        Public Rho As Double
        Public Level As Integer
        Public Kappa As Double
        Public Group As Integer
        Public Precision As Double
        Public Tolerance As Double
        Public Target As Double
        Public LowerBounds() As Double
        Public UpperBounds() As Double
        Public Margin As Double
        Public Flag As Integer
    End Structure

    ''' <summary>
    ''' Has exactly the fields of ObservationRecord in the same order, yet is a distinct type, so a
    ''' value of one cannot be assigned directly to the other.
    ''' </summary>
    Friend Structure ObservationRow2
        Public SampleSizes() As Integer
        Public Stage As Integer
        Public Delta As Double
        Public Mode As Integer
        Public Theta As Double
        Public Epsilon As Double
        Public Sigma As Double
        Public Lower As Double
        Public Upper As Double
        Public Zeta As Double
        Public Eta As Double
        Public Method As Integer
        Public Gamma As Double
        Public Rho As Double
        Public Level As Integer
        Public Omega As Double
        Public Kappa As Double
        Public Group As Integer
        Public Precision As Double
        Public Tolerance As Double
        Public Xi As Double
        Public Psi As Double
        Public Target As Double
        Public LowerBounds() As Double
        Public UpperBounds() As Double
        Public Margin As Double
        Public Flag As Integer
    End Structure

    Friend Structure Term
        Public Label As String
        Public Version As Integer
        Public Titles() As String
        Public Codes() As Integer
    End Structure

    ''' <summary>
    ''' Total, Rows, Cols and Cells are stored on their own and are not computed from Counts or Grid
    ''' here.
    ''' </summary>
    Friend Structure ModelData
        Public Counts() As Integer
        Public Grid(,) As Integer
        Public Total As Integer
        Public Coefficients() As Double
        ''' <summary>
        ''' Records and Entries hold Factor and Term values. Copying ModelData copies the array
        ''' references, so both copies see the same elements.
        ''' </summary>
        Public Records() As Factor
        Public Notes As String
        Public Rows As Integer
        Public Cols As Integer
        Public Arms As Integer
        Public Depth As Integer
        Public Steps As Integer
        Public Cells As Integer
        Public Ratio As Double
        Public Marks As Integer
        Public Passes As Integer
        Public Failures As Integer
        Public Hits As Integer
        Public Misses As Integer
        Public Version As Integer
        Public Retries As Integer
        Public Attempts As Integer
        Public Errors As Integer
        Public Warnings As Integer
        Public Skipped As Integer
        Public Completed As Integer
        Public Pending As Integer
        Public Entries() As Term
        Public Revision As Integer
    End Structure

#End Region

End Namespace
