Namespace Reporting
''' <summary>
''' Tool tips of the forms, and the state flags that decide whether a tip may show: while a menu of
''' the application is open, while the output window is active, and so on.
''' </summary>
Module ToolTipHelper

    ''' <summary>True while a menu of the application is open.</summary>
    Public InApplicationMenu As Boolean
    ''' <summary>True while the output window is active.</summary>
    Public OutputActive As Boolean
    ''' <summary>True while the mouse is inside the control that owns the tip.</summary>
    Public MouseInside As Boolean
    ''' <summary>True while tips are to be kept from showing.</summary>
    Public SuppressTips As Boolean
    ''' <summary>True while a session of the program is running.</summary>
    Public SessionActive As Boolean

    ''' <summary>Gives control the tip text; a blank text removes its tip.</summary>
    Public Sub SetToolTip(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        If tip Is Nothing OrElse control Is Nothing Then Exit Sub
        tip.SetToolTip(control, If(text, ""))
    End Sub

    ''' <summary>Gives the controls of container their tips, as ApplyToolTips.</summary>
    Public Sub SetToolTip(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub SetToolTipText(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        SetToolTip(tip, control, text)
    End Sub

    Public Sub ApplyToolTip(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        SetToolTip(tip, control, text)
    End Sub

    Public Sub ToolTips(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        SetToolTip(tip, control, text)
    End Sub

    Public Sub SetComboTip(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        SetToolTip(tip, control, text)
    End Sub

    Public Sub SetResourceImageWithToolTip(ByVal tip As ToolTip, ByVal control As Control, ByVal text As String)
        SetToolTip(tip, control, text)
    End Sub

    ''' <summary>
    ''' Switches the tip on and gives every control inside container the tip its accessible
    ''' description holds.
    ''' </summary>
    Public Sub ApplyToolTips(ByVal tip As ToolTip, ByVal container As Control)
        If tip Is Nothing OrElse container Is Nothing Then Exit Sub
        tip.Active = True
        For Each child As Control In container.Controls
            If Not String.IsNullOrEmpty(child.AccessibleDescription) Then tip.SetToolTip(child, child.AccessibleDescription)
            If child.HasChildren Then ApplyToolTips(tip, child)
        Next
    End Sub

    Public Sub SetToolTips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub SetHelpToolTip(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub ApplyFormSettings(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub SetFormToolTip(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub InitForm(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub GenToolTips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub AttachToolTips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub PutToolTips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub CreateToolTips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub P_594_ToolTip_InitializeLoadCtrl(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

    Public Sub SetupTooltips(ByVal tip As ToolTip, ByVal container As Control)
        ApplyToolTips(tip, container)
    End Sub

End Module
End Namespace
