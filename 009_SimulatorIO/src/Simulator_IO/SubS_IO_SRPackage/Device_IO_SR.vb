' Couples six operator input controls of the SubS_IO_SR panel to the SySim simulation framework.
' Each control class inherits an integer or combo input box. On its first GetSimCore call it
' builds a paired OSimDeviceCore subclass, hands that core to any ancestor exposing a SimCore
' property, and adopts the core's "outp" port as its own. Each core class creates its typed output
' port in its constructor. In Bind it clears earlier links and then connects "outp" to a named
' input on every core called SubS_IO_SR.Block8 or SubS_IO_SR.Block5, or for the combo inputs links
' nothing. Bind runs on a core, so it can only happen after GetSimCore has created that core.
Imports EULYNX_Profile.Controls.InputComboBox
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports EULYNX_Profile.Controls.OutputComboBox
Imports EULYNX_Profile.Controls.OutputIntegerBox
Imports EULYNX_Profile.Controls.DisplayCheckBox
Imports EULYNX_Profile.Controls.DisplayIntegerBox
Imports EULYNX_Profile.Controls.DisplayComboBox
Imports EULYNX_Profile.Controls.DisplayLabel
Imports System.ComponentModel




Imports SySimFWK
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Integer input control whose value reaches the simulation through the core registered as
''' SubS_IO_SR.In_BL8_D5. ToolboxItem(True) lets the forms designer offer it in the toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL8_D5
    Inherits InputIntegerBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    ''' <summary>
    ''' Set once, lazily, by GetSimCore. WithEvents allows Handles clauses to attach to the core's
    ''' events.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Appears under the SySim category in the property grid. The default text pairs the control
    ''' name with its base control type.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL8_D5:InputIntegerBox"

    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Every call returns the same core. Only the first call builds it, so the reflection walk and
    ''' port adoption happen once per control instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name follows the SubS_IO_SR.<name> pattern that Bind methods pass to
            ' GetAllSimCoreNamed when they look up target cores.
            SimCore = New In_BL8_D5_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL8_D5", Me)

            ' Starts from the runtime type and climbs one base type per pass, stopping after the
            ' last type that has a base. So every ancestor is inspected, but the runtime type's
            ' own members are not.
            Dim TT As Type = Me.GetType
            While TT.BaseType IsNot Nothing
                ' Searches public and non-public instance properties, ignoring case. An ancestor
                ' without a SimCore property is skipped. One that has it receives this same core,
                ' so base-class code and this class work on one shared instance.
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            ' Takes the port the core's constructor registered under "outp", so the control and
            ' its core hold the same port object.
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
''' <summary>
''' Simulation core for In_BL8_D6. It owns one Integer output port and wires it toward the Block8
''' core.
''' </summary>
Public Class In_BL8_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' UnBind runs first, so a repeated Bind starts from no links. Each core named
    ''' SubS_IO_SR.Block8 then gets this "outp" bound to its D6in_Con_tmax_Switching_Period input,
    ''' with problems collected in ErrList. If no core carries that name, the loop body never runs
    ''' and the port stays unlinked.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block8")
            BindPort(DestCore, ("outp"), ("D6in_Con_tmax_Switching_Period"), ErrList)
        Next
    End Sub
    ''' <summary>
    ''' N is the lookup name and D the owning control. The port is built with this core as its Core
    ''' argument, which is how GetOutPorts("outp") can later find it even though P is not stored.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("0b5d3620-601c-4426-9538-a8b0263d4ce6")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("d0d75837-c30d-4c4b-91af-5ac13a0bb0a9")
    End Sub

    ''' <summary>
    ''' Port carrying Integer values. Its owner parameter is typed as the concrete In_BL8_D6
    ''' control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL8_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
''' <summary>
''' Integer input control paired with In_BL8_D6_InputIntegerBox_In_SubS_IO_SR. Its value therefore
''' feeds Block8's D6in_Con_tmax_Switching_Period input once the core is bound.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL8_D6
    Inherits InputIntegerBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL8_D6:InputIntegerBox"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Registered as SubS_IO_SR.In_BL8_D6; the rest of the lazy setup matches In_BL8_D5.
            SimCore = New In_BL8_D6_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL8_D6", Me)

            Dim TT As Type = Me.GetType
            While TT.BaseType IsNot Nothing
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
''' <summary>
''' Core for the In_BL9_D1 combo box. Its single port carries String values rather than Integer.
''' </summary>
Public Class In_BL9_D1_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Bind here only clears earlier links and names no target, so after it this core's "outp" has
    ''' no connections made by Bind.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
    End Sub
    Public Sub New(ByVal N As String, ByVal D As InputComboBox)
        MyBase.New(D, N)
        SetStudioId("4ca32e0d-56b4-4a03-89f3-a228b9cbfd0a")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("2460bbb7-0cc8-4211-9482-9760273a7143")
    End Sub

    ''' <summary>
    ''' String port owned by the In_BL9_D1 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL9_D1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
''' <summary>
''' Combo input control whose core is SubS_IO_SR.In_BL9_D1. Setup follows the same lazy GetSimCore
''' pattern as the integer controls.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL9_D1
    Inherits InputComboBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL9_D1:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL9_D1_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL9_D1", Me)

            Dim TT As Type = Me.GetType
            While TT.BaseType IsNot Nothing
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            ' The adopted port is the String port created by
            ' In_BL9_D1_InputComboBox_In_SubS_IO_SR.
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
''' <summary>
''' Core for the In_BL9_D2 combo box, structured like the In_BL9_D1 core with its own identifiers.
''' </summary>
Public Class In_BL9_D2_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Clears links and wires nothing, as in the other combo cores.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
    End Sub
    Public Sub New(ByVal N As String, ByVal D As InputComboBox)
        MyBase.New(D, N)
        SetStudioId("8f13c1d9-0a57-4428-9167-f9a77b83295b")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("383a4e80-41e0-4cc0-add8-9b190a9cc0b3")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL9_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
''' <summary>
''' Combo input control registered as SubS_IO_SR.In_BL9_D2.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL9_D2
    Inherits InputComboBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL9_D2:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL9_D2_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL9_D2", Me)

            Dim TT As Type = Me.GetType
            While TT.BaseType IsNot Nothing
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
''' <summary>
''' Core for the In_BL9_D3 combo box, with one String port and a Bind that only unbinds.
''' </summary>
Public Class In_BL9_D3_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
    End Sub
    Public Sub New(ByVal N As String, ByVal D As InputComboBox)
        MyBase.New(D, N)
        SetStudioId("a2a3d5e7-7f6d-471c-8de5-940228c0dad7")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("be186780-a7e7-4126-aeac-7d1dbb6c602d")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL9_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
''' <summary>
''' Combo input control registered as SubS_IO_SR.In_BL9_D3.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL9_D3
    Inherits InputComboBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL9_D3:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL9_D3_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL9_D3", Me)

            Dim TT As Type = Me.GetType
            While TT.BaseType IsNot Nothing
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
''' <summary>
''' Core for In_BL9_D6. Unlike the Block8 core, its Bind targets cores named SubS_IO_SR.Block5.
''' </summary>
Public Class In_BL9_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' After UnBind, every SubS_IO_SR.Block5 core gets this "outp" bound to its
    ''' D18in_Con_t_Flash_Duty_Cycle input, with binding errors added to ErrList.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            BindPort(DestCore, ("outp"), ("D18in_Con_t_Flash_Duty_Cycle"), ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("23db1788-ef12-4881-a694-5740419c48fa")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("b6806bf9-f61e-4cb6-b532-5350d6821942")
    End Sub

    ''' <summary>
    ''' Integer port owned by the In_BL9_D6 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL9_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
''' <summary>
''' Integer input control whose value reaches Block5's D18in_Con_t_Flash_Duty_Cycle input through
''' its core.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class In_BL9_D6
    Inherits InputIntegerBox
    Implements SySimFWK.OISimDevice

#Region "SySim"
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL9_D6:InputIntegerBox"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL9_D6_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL9_D6", Me)

            Dim TT As Type = Me.GetType
            ' The same ancestor walk as the other controls, giving any base-class SimCore property
            ' this control's core.
            While TT.BaseType IsNot Nothing
                Dim SimCorePInfo As Reflection.PropertyInfo = TT.BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCorePInfo IsNot Nothing Then
                    SimCorePInfo.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            End While

            ' Adopts the Integer port created in the In_BL9_D6 core constructor.
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
End Namespace
