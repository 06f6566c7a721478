Namespace Reporting

Partial Module MetaDataModel

    Partial Structure BeamEndData

        ''' <summary>
        ''' One group's summary as the data readers store it: its size (Camber or SampleSize),
        ''' its mean and its standard deviation.
        ''' </summary>
        Public Structure GroupMoments
            Public Camber As Double
            Public SampleSize As Double
            Public Mean As Double
            Public StdDev As Double
        End Structure

        ''' <summary>
        ''' One group's summary as the report prints it: its count, its first value (the mean) and
        ''' its second value (the standard deviation).
        ''' </summary>
        Public Structure GroupCounts
            Public Count As Double
            Public FirstValue As Double
            Public SecondValue As Double
        End Structure

    End Structure

End Module

End Namespace
