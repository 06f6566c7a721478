Namespace ZENDEZO
Public NotInheritable Class ExampleLoadFrm

#Region " Private Fields "
    ''' <summary>Has this form already been loaded?</summary>
    Private AlreadyLoaded As Boolean
    Private NewSearchFrmPath As String
    Private Number_of_Files As Integer
    ''' <summary>
    ''' The list box is 1-based against this array: OK reads listItems(SelectedIndex + 1), so list
    ''' row 0 is listItems(1) and element 0 is never shown.
    ''' </summary>
    Private listItems(0) As String
    Friend SelectedSettingsName As String
    Friend SelectedSettingsPath As String
    Private ModuleName As String
#End Region
#Region " Class Level New "

    ''' <summary>
    '''This is the Form Load Sub for use with the standard file directory and a dynamic Question Label.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Call InitializeComponent()

        ' This line of code makes sure that the Form is in the Screen and Upper Left corner of Screen.
        Call Reporting.ImageFactory.Positioning_Routine(Me, False)

        ' Set File Name Search into the search address.
        ModuleName = My.Resources.MODULE_PATH
        Me.NewSearchFrmPath = Reporting.GlobalSettings.ReportFooter
        Me.Text = My.Resources.EXAMPLE_LOAD_40
        Me.QuestionLabel.Text = My.Resources.EXAMPLE_LOAD_41
        Me.SettingsListBox.MultiColumn = True
        ' Four columns share the width with 2 pixels spare each; at the designer width of 701 that
        ' is CInt(175.25 - 2) = 173.
        Me.SettingsListBox.ColumnWidth = CInt((Me.SettingsListBox.Width / 4) - 2)
    End Sub


    ''' <summary>
    ''' This will call and look for WW Modules Files
    ''' </summary>
    ''' <param name="IdNum">This is Module Ident Number for the Window Manager</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal IdNum As Integer)

        ' This call is required by the Windows Form Designer.
        Call InitializeComponent()

        ' This line of code makes sure that the Form is in the Screen and Upper Left corner of Screen.
        Call Reporting.ImageFactory.Positioning_Routine(Me, False)

        ' Set File Name Search into the search address.
        ModuleName = My.Resources.MODULE_PATH & IdNum
        ' This constructor takes its base folder from ImportFileName, and its list stays
        ' single-column.
        Me.NewSearchFrmPath = Reporting.GlobalSettings.ImportFileName

        Me.Text = My.Resources.EXAMPLE_LOAD_45
        Me.QuestionLabel.Text = My.Resources.EXAMPLE_LOAD_46
    End Sub

#End Region
#Region " Form Event Handlers "

    ''' <summary>
    ''' Default Form Load that searches for new files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Reset File Name Search into the search address.
        Dim FromPath As String = ""

        'Set Full Search Address
        FromPath = NewSearchFrmPath & "\" & ModuleName


        'Add list items
        Call Reporting.PathHelper.Load_List(0, FromPath, ModuleName, Me.Number_of_Files, Me.listItems)

        'Update ListBox content.
        Call Reporting.ChartHelpers.AddItemsToListBox(Me.SettingsListBox, listItems, 1, Me.Number_of_Files)

        ' With no files there is no row 0, so the selection is set only when at least one file was
        ' found.
        If Number_of_Files > 0 Then
            'Set ListBox to first value.
            Me.SettingsListBox.SelectedIndex = 0
        Else

            MsgBox(My.Resources.EXAMPLE_LOAD_59, MsgBoxStyle.OkOnly, Nothing)

            'Close Form regardless if the search frame work is or is not found.
            Me.Hide()
            ' Closing from Load ends the dialog before it appears; the selected name and path stay
            ' unset, so callers must not read them unless the result is OK.
            Me.Close()
        End If

        Me.AlreadyLoaded = True

    End Sub

#End Region
#Region " Property Changed Event Handlers "

    ''' <summary>
    ''' Open File and set Form to Sub
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        'Set Path
        Me.SelectedSettingsPath = Me.listItems(Me.SettingsListBox.SelectedIndex + 1)

        ' SelectedSettingsName gets the full path and SelectedSettingsPath only the list entry.
        ' The entry sits in the module folder the list came from, so base "B", module "M" and
        ' entry "E" give "B\M\E".
        Me.SelectedSettingsName = Me.NewSearchFrmPath & "\" & ModuleName & "\" & Me.SelectedSettingsPath

        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub
    ''' <summary>
    ''' Exit Sub
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Checks for keys to be pressed, in this case Enter, which will simulate the Click of the / OK button.  
    ''' Can add other keys to the If statement.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks>WARNING: This should override from form and not from any panel controls, or it will not work if the form is being overridden.</remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim BoolVal As Boolean = False

        ' keyData carries modifier bits, so Shift+Enter or Ctrl+Space does not match and falls
        ' through.
        If ((keyData = Keys.Enter) Or (keyData = Keys.Space)) Then


            'Do a check and see if it is focused.
            '  It is possible for the OK Button not to be focused
            If SettingsListBox.Focused Then
                OkButton.PerformClick()
                ' Marking the key handled stops the list box from also receiving it.
                BoolVal = True
            End If
        End If

        If (Not BoolVal) Then
            BoolVal = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return BoolVal
    End Function

    ''' <summary>
    ''' Double Click on List Box and Open New Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub List_SettingsFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsListBox.DoubleClick
        'Perform Click of OK Button to Load File.
        OkButton.PerformClick()
    End Sub

End Class
End Namespace
