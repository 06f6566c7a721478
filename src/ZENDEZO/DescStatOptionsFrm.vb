Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class DescStatOptionsFrm

#Region "Shared Local Variables"
    Private FormActivated As Boolean

#End Region

    Friend _statOptions As ProcDataHelpers.AnalysisOptions

    Private ItemTag As Integer
    Private ItemNames() As String

    Friend Sub New(ByVal OptionsClass As ProcDataHelpers.AnalysisOptions)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        _statOptions = OptionsClass.Clone '(Clone needed to pass class so values of existing class not overwritten if Cancel button is used. Basically a deep copy so it doesn't point to original)


        ' The handlers read ItemNames at indexes 7 to 10, 16 and 44, so it needs at least 45
        ' entries once this returns.
        ItemTag = SeriesModule.SplitEntryTokens(CType(CheckedListBox_Items.Tag, Integer), ItemNames)


    End Sub

    ' Form Load Event 
    Private Sub DescStatOptionsFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ItemDefault() As Integer
        Dim DefaultCount As Integer

        ' FormActivated starts False, so this setup runs once. While the list is filled below,
        ' ItemCheck events are ignored.
        If FormActivated = False Then
            Dim ItemPositions() As Integer

            Call ImageFactory.GenFormLoad(Me, True)

            Dim NumCol As Integer = 1
            Call ChartHelpers.AlignFormTo(CType(NumCol, ChartHelpers.WindowTarget), My.Forms.GrdFrm, Me)

            Call ToolTipHelper.GenToolTips(ToolTipNC1, Me)

            ReDim ItemDefault(0)
            ReDim ItemPositions(0)
            With CheckedListBox_Items
                Call PanelLoader.ParseFieldSpec(_statOptions.ItemName2, CInt(.Tag), DefaultCount, ItemDefault, ItemPositions)
                Call ChartHelpers.FillCheckedListColumns(CheckedListBox_Items, CInt(.Tag), ItemDefault, ItemPositions)
            End With

            'check if < minimum value
            'check if > maximum value
            'else it is real, so use it.
            If _statOptions.FirstStorageColumn2 < Spin_NumListItems.Minimum Then
                ' The spinner allows 1 to 10000, and the stored value is clamped into that range
                ' so the assignment stays valid. For example, 0 loads as 1 and 25000 as 10000.
                Spin_NumListItems.Value = Spin_NumListItems.Minimum ' Spin Max Endpoints Value
            ElseIf _statOptions.FirstStorageColumn2 > Spin_NumListItems.Maximum Then
                Spin_NumListItems.Value = Spin_NumListItems.Maximum ' Spin Max Endpoints Value
            Else
                Spin_NumListItems.Value = _statOptions.FirstStorageColumn2 ' Spin Max Endpoints Value
            End If


            'Fill number of Decimals Drop down dbox
            Call ChartHelpers.FillComboFromResource(DropDown_Numeric_Decimals, CInt(DropDown_Numeric_Decimals.Tag))
            ' The stored value is used as a list index, so it must be below the item count. Item i
            ' is expected to stand for i decimals.
            DropDown_Numeric_Decimals.SelectedIndex = _statOptions.LastStorageColumn2 ' Initial decimals when form is loaded

            Call ChartHelpers.FillComboFromResource(ComboBox_OutlierPercent, CInt(ComboBox_OutlierPercent.Tag))
            ComboBox_OutlierPercent.Text = CStr(_statOptions.Weight)

            Call ChartHelpers.FillComboFromResource(ComboBox_OutlierCount, CInt(ComboBox_OutlierCount.Tag))
            ComboBox_OutlierCount.Text = CStr(_statOptions.NumItemCols2)

            ' Must be True before the two calls below, because both return at once while it is
            ' False.
            FormActivated = True

            Call Fill_Panel_Outliers(False)

            Call Fill_Plot_Items_Options(False)


        End If

    End Sub


    Private Sub Btn_Check_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Check_All.Click
        ' Keeps the ItemCheck handler from reacting to each SetItemChecked. Visibility is then
        ' recomputed once from the final state with False.
        FormActivated = False
        Dim count As Integer
        For count = 0 To CheckedListBox_Items.Items.Count - 1
            CheckedListBox_Items.SetItemChecked(count, True)
        Next
        FormActivated = True
        Call Fill_Panel_Outliers(False)

        Call Fill_Plot_Items_Options(False)

    End Sub


    Private Sub Btn_Uncheck_All_Click(sender As Object, e As EventArgs) Handles Btn_Uncheck_All.Click
        FormActivated = False
        Dim Count As Integer
        For Count = 0 To CheckedListBox_Items.Items.Count - 1
            CheckedListBox_Items.SetItemChecked(Count, False)
        Next
        FormActivated = True
        Call Fill_Panel_Outliers(False)

        Call Fill_Plot_Items_Options(False)

    End Sub


    Private Sub Btn_Move_Up_Click(sender As Object, e As EventArgs) Handles Btn_Move_Up.Click
        ' ItemCheck events raised during the move are ignored, and visibility is not recomputed
        ' afterwards.
        FormActivated = False
        Call ChartHelpers.MoveCheckedItem(CheckedListBox_Items, CheckedListBox_Items.SelectedIndex, 1)
        FormActivated = True
    End Sub


    Private Sub Btn_Move_Down_Click(sender As Object, e As EventArgs) Handles Btn_Move_Down.Click
        FormActivated = False
        Call ChartHelpers.MoveCheckedItem(CheckedListBox_Items, CheckedListBox_Items.SelectedIndex, 0)
        FormActivated = True
    End Sub

    Private Sub Btn_Reset_Click(sender As Object, e As EventArgs) Handles Btn_Reset.Click
        Dim lb As CheckedListBox = CheckedListBox_Items
        Dim DefaultCount As Integer
        Dim ItemDefault() As Integer
        Dim ItemPositions() As Integer
        ReDim ItemDefault(0)
        ReDim ItemPositions(0)
        FormActivated = False
        ' Rebuilds from BuildLabel() rather than the saved ItemName2, so both the check states and
        ' the order are replaced.
        Call PanelLoader.ParseFieldSpec(_statOptions.BuildLabel(), CInt(lb.Tag), DefaultCount, ItemDefault, ItemPositions)
        Call ChartHelpers.FillCheckedListColumns(CheckedListBox_Items, CInt(lb.Tag), ItemDefault, ItemPositions)
        FormActivated = True
        lb = Nothing
        Call Fill_Panel_Outliers(False)

        Call Fill_Plot_Items_Options(False)

    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        _statOptions.ItemName2 = PanelLoader.BuildCheckedItemsText(CheckedListBox_Items, CInt(CheckedListBox_Items.Tag))

        ' Spinners
        _statOptions.FirstStorageColumn2 = Convert.ToInt32(Spin_NumListItems.Value)

        ' Gives -1 if nothing is selected.
        _statOptions.LastStorageColumn2 = DropDown_Numeric_Decimals.SelectedIndex

        _statOptions.Weight = SpecialFunctions.ToDouble2(ComboBox_OutlierPercent.Text)
        ' CInt rounds halves to even, so "2.5" stores 2 and "3.5" stores 4.
        _statOptions.NumItemCols2 = CInt(SpecialFunctions.ToDouble2(ComboBox_OutlierCount.Text))

        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Dim S As String

        S = "Default_Distributions_Tabs"

        Call HelpLauncher.OpenHelpTopic(S, 0)

    End Sub


    Private Sub CheckedListBox_Items_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox_Items.ItemCheck

        If FormActivated = True Then

            If e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(44)) Then
                Call Fill_Panel_Outliers(True) ' check if control is enabled and set equal to panel Visibility

            Else
                If e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(7)) Or
                e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(9)) Or
                    e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(8)) Or
                    e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(10)) Or
                    e.Index = CheckedListBox_Items.Items.IndexOf(ItemNames(16)) Then

                    Call Fill_Plot_Items_Options(True, e.Index) 'True is being used to indicate a check box changed. if file fill during form load it would be false.
                End If

            End If

        End If
    End Sub

    Private Sub Fill_Panel_Outliers(c_Show As Boolean)
        If FormActivated = False Then Return ' do not execute event handler if FormActivated = False

        Dim ctrl_Checked As Boolean

        ctrl_Checked = CheckedListBox_Items.CheckedItems.Contains(ItemNames(44))


        If c_Show = True Then 'something was just checked so make control invisible if check box is checked"
            ' ItemCheck is raised before the new state is applied, so CheckedItems still holds the
            ' old state. The panel is shown only when the item was unchecked, that is, when it is
            ' being checked now.
            Panel_Outliers.Visible = ctrl_Checked = False

        Else 'make control equal to check box 
            Panel_Outliers.Visible = ctrl_Checked

        End If


    End Sub
    ' Show or hide controls based on changes of one or more check box entries
    Private Sub Fill_Plot_Items_Options(c_FormChange As Boolean, Optional ByRef c_index As Integer = Nothing)

        Dim bool_exclude As Boolean
        Dim ctrl_checked0 As Boolean
        Dim ctrl_checked1 As Boolean
        Dim ctrl_checked2 As Boolean
        Dim ctrl_checked3 As Boolean
        Dim ctrl_checked4 As Boolean
        If FormActivated = False Then Return ' do nothing and exit if FormActivated = False


        'set the visibility of specific items based on check boxes being checked.
        ctrl_checked0 = CheckedListBox_Items.CheckedItems.Contains(ItemNames(7))
        ctrl_checked1 = CheckedListBox_Items.CheckedItems.Contains(ItemNames(9))
        ctrl_checked2 = CheckedListBox_Items.CheckedItems.Contains(ItemNames(16))
        ctrl_checked3 = CheckedListBox_Items.CheckedItems.Contains(ItemNames(8))
        ctrl_checked4 = CheckedListBox_Items.CheckedItems.Contains(ItemNames(10))

        If c_FormChange = True Then 'you just checked or unchecked a box so you want to change the visible state 
            Dim num_trues As Integer
            'Get the total number of true values
            num_trues = Math.Abs(CInt(ctrl_checked0) + CInt(ctrl_checked1) + CInt(ctrl_checked2) + CInt(ctrl_checked3) + CInt(ctrl_checked4))
            Select Case num_trues
                ' None were checked before, so the box being clicked is being checked and the
                ' controls are shown.
                Case 0
                    bool_exclude = True
                Case 1
                    ' One was checked before. If it is the clicked one, it is being unchecked and
                    ' the controls hide. Otherwise a second box is being checked and they stay
                    ' shown.
                    Select Case c_index
                        Case Is = CheckedListBox_Items.Items.IndexOf(ItemNames(7))
                            bool_exclude = Not ctrl_checked0
                        Case Is = CheckedListBox_Items.Items.IndexOf(ItemNames(9))
                            bool_exclude = Not ctrl_checked1
                        Case Is = CheckedListBox_Items.Items.IndexOf(ItemNames(16))
                            bool_exclude = Not ctrl_checked2
                        Case Is = CheckedListBox_Items.Items.IndexOf(ItemNames(8))
                            bool_exclude = Not ctrl_checked3
                        Case Is = CheckedListBox_Items.Items.IndexOf(ItemNames(10))
                            bool_exclude = Not ctrl_checked4

                    End Select
                ' At least one stays checked whatever this click does, so the controls stay shown.
                Case 2 To 5
                    bool_exclude = True 'always true if 2 or more boxes are checked
            End Select
        Else 'form was just loaded therefore visible state is based on whether a statistic is checked
            ' Not called from ItemCheck, so CheckedItems already reflects the final state here.
            bool_exclude = (ctrl_checked0 Or ctrl_checked1 Or ctrl_checked2 Or ctrl_checked3 Or ctrl_checked4)
        End If

        Me.Spin_NumListItems.Visible = bool_exclude
        Me.Label_NumListItems.Visible = bool_exclude


    End Sub


End Class
End Namespace
