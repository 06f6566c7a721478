' Groups the private state of one report panel: its labels and scale, source file and procedure
' identifiers, layout structures, result set, panel objects, host form, and a first and last row.
' The class declares no members that read or change these fields.
Namespace Reporting
Friend NotInheritable Class PanelState
    Private title As String
    Private subtitle As String
    Private scaleValue As Double
    Private fileName As String
    Private folderName As String
    Private procName As String
    Private procIndex As Integer
    Private reportName As String
    Private reportIndex As Integer
    Private header As Reporting2.HeType
    Private sections(1) As Reporting2.SectionListType
    Private results As ResultHolder.ResultSet
    Private panelItems() As Object
    Private rulers() As Reporting2.RulerType
    Private messages() As String
    Private captions(4) As String
    Private panelObjects() As Reporting2.PanelObjType
    Private panelForm As ZENDEZO.PanelFrm
    Private firstRow As Integer
    Private lastRow As Integer
End Class
End Namespace
