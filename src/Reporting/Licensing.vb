' Declares shared reporting data types: a license-state enumeration with the LicenseDetails record
' that carries it, document and print settings, and a four-level index tree. The tree nests
' IndexBook nodes, IndexSection sections, IndexSubEntry items and IndexLeaf entries. Each level's
' array stays Nothing until its Initialize is called.
Namespace Reporting
Module Licensing

#Region " Program Execution "


    ''' <summary>
    ''' Every expired state has a negative value and every other state is zero or positive, so the
    ''' sign alone separates expired licenses from the rest.
    ''' </summary>
    Public Enum myLicense
        [Test] = 1     'TestMode
        Licensed_Perpetual = 8   'Licensed Perpetual
        Licensed_Student = 10  'Student
        Licensed_ExpiredStudent = -98
        Licensed_StudentLab = 11
        Licensed_ExpiredStudentLab = -97
        Licensed_WillExpire = 9
        Licensed_Expired = -99   'Licensed Expired
        Trial = 0
        Trial_Expired30 = -100 'Expired Trial
        Trial_ExpiredDate = -101
        NoLicenseKey = 2
    End Enum


#End Region 'Program Execution

#Region " Saving Current Settings Structs "

    Public Structure LicenseDetails
        Public ProductName As String
        Public ProductVersion As String

        Public Price As Double
        Public IsActive As Boolean
        Public IsTrial As Boolean

        Public License As myLicense

        'Used for Licensing.
        Public OwnerName As String
        Public OwnerEmail As String
        Public OwnerCompany As String
        Public KeyCode As String
        Public Amount As Double

        Public IssueDate As String
        Public ExpiryDate As String

        Public SeatCount As Integer
        Public UsedSeats As Integer
        Public DiscountRate As Double
        Public TaxRate As Double
        Public Revision As Integer

        Public IsOffline As Boolean
        Public IsLocked As Boolean
        Public IsSigned As Boolean
        Public IsUpgradable As Boolean
        Public Edition As ComplianceUpdater.ComplianceEntry
    End Structure


#End Region 'Saving Current Settings Structs

    ''' <summary>
    ''' The two Bitmap fields hold references, so copying this structure shares the same images
    ''' rather than duplicating them.
    ''' </summary>
    Public Structure IndexEntry
        Public PageWidth As Integer
        Public FileName As String
        Public Dpi As Integer
        Public Logo As Bitmap
        Public Watermark As Bitmap

        Public HeaderText As String
        Public FooterText As String
        Public Title As String
        Public Author As String
        Public Subject As String

        Public Copies As Integer
        Public Orientation As Integer
        Public PaperSize As HelpMenuHandlers.HelpTarget
        Public IsDuplex As Boolean
        Public TocDepth As Integer
        Public ColorProfile As AutoReportModule.Orientation2
    End Structure

    Public Structure IndexLeaf
        Public Title As String
        Public Target As String
        Public IsExpanded As Boolean
    End Structure

    Public Structure IndexSubEntry
        Public Title As String
        Public Target As String
        Public Level As Integer
        Public Items() As IndexLeaf
        Public IsExpanded As Boolean
        ''' <summary>
        ''' ReDim takes an upper bound, not a length, so Initialize(3) makes four leaves at indexes
        ''' 0 to 3 while Level holds 3.
        ''' </summary>
        Public Sub Initialize(d As Integer)
            Level = d
            ReDim Items(d)
        End Sub
    End Structure


    Public Structure IndexSection
        Public Level As ZENDEZO.Enums._OutLineTop

        Public Title As String
        Public Destination As String
        Public Depth As Integer
        ''' <summary>
        ''' Copying an IndexSection copies only this array reference, so both copies read and edit
        ''' the same sub-entries.
        ''' </summary>
        Public Sections() As IndexSubEntry
        Public IsExpanded As Boolean
        Public Sub Initialize(d As Integer)
            Depth = d
            ReDim Sections(d)
        End Sub
    End Structure

    Public Structure IndexBook
        Public Count As Integer
        Public Nodes() As IndexSection
        ''' <summary>
        ''' Count receives the upper bound, so it is one less than Nodes.Length: Initialize(2) gives
        ''' Count 2 and three nodes. Calling it again discards existing nodes, since ReDim here has
        ''' no Preserve.
        ''' </summary>
        Public Sub Initialize(d As Integer)
            Count = d
            ReDim Nodes(d)
        End Sub
    End Structure

    Public Structure Margins
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Enum ToggleState
        Off = 0
        [On] = 1
    End Enum

End Module
End Namespace
