Namespace Reporting
Partial Friend Module ComplianceUpdater

    ''' <summary>
    ''' The load step of the compliance check: reads the compliance record through
    ''' ReadComplianceFileAsync, which prepares, reads, applies and saves it.
    ''' </summary>
    Friend Async Function LoadComplianceDataAsync() As Task
        Await ReadComplianceFileAsync()
    End Function

    ''' <summary>
    ''' Starts the compliance record of details from the not-checked state: not read, no kind, not
    ''' registered. Returns False only when this fails.
    ''' </summary>
    Friend Function PrepareCompliance(ByVal refresh As Boolean, ByRef details As Licensing.LicenseDetails) As Boolean
        Try
            details.Edition = New ComplianceEntry()
            details.Edition.DataKind = ComplianceKind.NotChecked
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the compliance file's text into the record of details.
    ''' </summary>
    Friend Sub ParseComplianceText(ByVal fileText As String, ByRef details As Licensing.LicenseDetails)
        ' Stand-in: the first commit holds no part of the compliance file's layout, so no record is
        ' read from it; ReadComplianceFileAsync takes its failure path and the record stays not checked.
        Throw New NotSupportedException("ComplianceUpdater.ParseComplianceText")
    End Sub

    ''' <summary>
    ''' Writes a record of the given kind into details. Only the kind is set: a written record is
    ''' never a registration.
    ''' </summary>
    Friend Sub WriteComplianceRecord(ByVal kind As Integer, ByRef details As Licensing.LicenseDetails)
        details.Edition.DataKind = CType(kind, ComplianceKind)
        details.Edition.IsRegistered = False
    End Sub

    ''' <summary>
    ''' Applies the compliance record to the licence state of details. A record that was not read
    ''' leaves the licence state as the licence check set it.
    ''' </summary>
    Friend Sub ApplyCompliance(ByVal refresh As Boolean, ByRef details As Licensing.LicenseDetails)
        If Not details.Edition.IsLoaded Then
            Exit Sub
        End If
        ImageFactory.UpdateLicenseState()
    End Sub

    ''' <summary>
    ''' Saves the licence fields of details through the start's own write step (SyncSettings mode 1).
    ''' </summary>
    Friend Sub SaveCompliance(ByRef details As Licensing.LicenseDetails)
        Startup.SyncSettings(1, details)
    End Sub

    ''' <summary>
    ''' Adds the trial's expiry date, the licence record's ExpirationDate, to text.
    ''' </summary>
    Friend Sub AppendTrialExpiry(ByRef text As String)
        text = text & " " & Date.FromOADate(GlobalSettings.CurrentProjectInfo.ExpirationDate).ToShortDateString
    End Sub

End Module
End Namespace
