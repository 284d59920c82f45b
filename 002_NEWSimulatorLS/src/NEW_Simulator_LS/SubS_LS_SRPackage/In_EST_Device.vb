' Connects operator input controls on a simulator panel to the simulation engine by pairing each
' control with a simulation core that owns one output port named "outp". Each control class
' creates its core the first time GetSimCore is called. It then pushes that core into any
' "SimCore" property declared up its inheritance chain and stores the core's "outp" port in the
' control's own outp member, so the control's value flows out through that port. Each core class's
' Bind drops its old connections and then wires "outp" to a named input on every core called
' "SubS_LS_SR.F_EST_Gen" or "SubS_LS_SR.S_SCI_Gen". Pulse buttons carry PulsedOut values, integer
' boxes carry Integer values, and the bool slider carries a Boolean value.
Option Explicit On
Imports SySimFWK
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Controls.InputIntegerBox
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' A pulse-button control that acts as a simulation device; the ToolboxItem attribute lets the
''' designer offer it in the toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_EST_T10
    Inherits PulseButton
    Implements OISimDevice

    ''' <summary>
    ''' Stays Nothing until the first GetSimCore call, and after that holds the single core for this
    ''' control.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Shown under the "SySim" category in the property grid; the default text pairs the class name
    ''' with its base control kind.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T10:PulseButton"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Creates the core lazily, so later calls return the same instance and repeat none of the
    ''' wiring below.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The dotted name uses the same "SubS_LS_SR." prefix that Bind methods pass to
            ' GetAllSimCoreNamed when they look cores up.
            SimCore = New In_EST_T10_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T10", Me)
            Dim DI As System.Reflection.PropertyInfo

            ' The walk starts at the base type, so a property on this class itself is never looked
            ' at; SimCore here is a field, and GetProperty would not find it anyway.
            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                ' IgnoreCase together with both Public and NonPublic finds a "SimCore" property of
                ' any letter case and any visibility that a base class declares.
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    ' Every level that declares such a property gets the same core object, so
                    ' base-class code and this control refer to one core.
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                ' The loop ends after System.Object, whose BaseType is Nothing.
                CurType = CurType.BaseType
            End While
            ' The core constructor created a port under the name "outp", and the control keeps it
            ' in its inherited outp member; CType throws if that port is not an OOutputPort(Of
            ' PulsedOut).
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function
End Class

''' <summary>
''' Simulation core for the In_EST_T2 button: it owns one PulsedOut port and binds it to the F_EST
''' generator input "T2in_Power_Off_Detected".
''' </summary>
Public Class In_EST_T2_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As PulseButton)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        ' Attaches a fixed identifier string to this core; the port below gets its own identifier.
        Me.SetStudioId("bdf5d537-8f48-42c7-a7fe-e5373563a18b")
        ' The port is built with this core and the control, so GetOutPorts("outp") on this core is
        ' expected to return it afterwards.
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("35ee0a94-28d8-4d79-a72f-d6ebe34a6fe6")
    End Sub

    ''' <summary>
    ''' This can run more than once; because it unbinds first, the port ends up connected to the
    ''' targets found by this call only.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        ' Clears connections from any earlier Bind, so repeated calls do not stack duplicate
        ' links.
        Call MyBase.UnBind()
        ' Every core with this exact name is a target: none leaves "outp" unconnected, and several
        ' fan the same port out to each of them.
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            ' Connects the local "outp" to the named input port on the target core; problems go
            ' into ErrList rather than being raised here.
            Call MyBase.BindPort(GEN_Dst, "outp", "T2in_Power_Off_Detected", ErrList)
        Next
    End Sub
    ''' <summary>
    ''' Typed output port for PulsedOut values; its constructor only passes the name, core and
    ''' owning control to the base port.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_EST_T2
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T2:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Creates the paired core shown earlier in this file under the name
            ' "SubS_LS_SR.In_EST_T2".
            SimCore = New In_EST_T2_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T2", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_EST_T3 button; it follows the T2 pattern, but Bind targets the F_EST generator
''' input "T3in_Reset".
''' </summary>
Public Class In_EST_T3_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("d035afd7-7540-4c12-9026-8702ff2fe4c1")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("682ffa6a-89d1-4061-ad01-b3f3c7d64e1f")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            ' The pulse from this button reaches "T3in_Reset" on each F_EST_Gen core found.
            Call MyBase.BindPort(GEN_Dst, "outp", "T3in_Reset", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Pulse-button device whose GetSimCore creates the T3 core and exposes its PulsedOut port through
''' outp.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_EST_T3
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T3:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_T3_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T3", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_EST_T4 button; Bind links its "outp" to the F_EST generator input "T4in_Booted".
''' </summary>
Public Class In_EST_T4_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("da8da33a-8c9e-46b5-a7fa-58db56397cc5")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("1982ee32-1cab-4fa2-956a-18d769e25b60")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            Call MyBase.BindPort(GEN_Dst, "outp", "T4in_Booted", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Pulse-button device paired with the T4 core; its lazy creation and reflection wiring match
''' In_EST_T10.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_EST_T4
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T4:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_T4_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T4", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_EST_T7 button; Bind connects its pulse output to
''' "T7in_Invalid_Or_Missing_Basic_Data" on the F_EST generator.
''' </summary>
Public Class In_EST_T7_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("14ac649b-bd08-4cee-b777-e801dcd6e762")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("3a36e499-a426-4e3b-9c79-07785777829e")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            Call MyBase.BindPort(GEN_Dst, "outp", "T7in_Invalid_Or_Missing_Basic_Data", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T7)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Pulse-button device paired with the T7 core above.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_EST_T7
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T7:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_T7_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T7", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for an integer input box; it binds to the S_SCI generator instead of F_EST, feeding input
''' "D2in_Con_tmax_PDI_Connection".
''' </summary>
Public Class In_S_SCI_D2_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("b5e2ffc8-d879-4b52-9249-05ee35ee2339")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("48709241-430d-4af3-92a1-45b18043bff5")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        ' The lookup name differs from the button cores, so these integer values go only to cores
        ' named "SubS_LS_SR.S_SCI_Gen".
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            Call MyBase.BindPort(GEN_Dst, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
        Next
    End Sub
    ''' <summary>
    ''' Integer-typed port; the device cast in GetSimCore must name the same OOutputPort(Of Integer)
    ''' type, or the cast fails.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_S_SCI_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Integer input-box device; apart from its base control and port type, GetSimCore works like the
''' button devices.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D2
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_D2:InputIntegerBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D2_InputIntegerBox_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_D2", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            ' The integer box keeps the Integer port, so a value entered in the box is sent out
            ' through that port.
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for a Boolean slider; its constructor takes the slider control and creates one Boolean
''' "outp" port.
''' </summary>
Public Class In_S_SCI_D23_BoolSlider_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("8d31c04a-28fc-4787-8b11-ec7edaf4e6c2")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("e683fa57-11b5-4cd7-993d-425e3bc1520d")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        ' After UnBind this method makes no new connections, so calling Bind only clears any links
        ' the port had before.
        Call MyBase.UnBind()
    End Sub
    ''' <summary>
    ''' Boolean-typed port that carries the slider's on/off state.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_S_SCI_D23)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Slider device whose GetSimCore creates the Boolean core and stores its port in the slider's outp
''' member.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D23
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_D23:BoolSlider"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D23_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_D23", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            ' The cast type must be OOutputPort(Of Boolean) to match the port type declared in the
            ' slider core.
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Integer core whose Bind feeds "D3in_Con_PDI_Version" on each S_SCI_Gen core.
''' </summary>
Public Class In_S_SCI_D3_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("79efe3ae-7746-44e2-a5d6-d0ad089d688c")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("1a1de69d-6e54-4ad7-ba4e-769f073d6faa")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            Call MyBase.BindPort(GEN_Dst, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_S_SCI_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

''' <summary>
''' Integer input-box device paired with the D3 core; its wiring matches In_S_SCI_D2.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D3
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_D3:InputIntegerBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D3_InputIntegerBox_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_D3", Me)
            Dim DI As System.Reflection.PropertyInfo

            Dim CurType As System.Type = Me.GetType.BaseType
            While CurType IsNot Nothing
                DI = CurType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If DI IsNot Nothing Then
                    DI.SetValue(Me, SimCore, Nothing)
                End If
                CurType = CurType.BaseType
            End While
            Me.outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Integer core whose Bind feeds "D4in_Con_Checksum_Data" on each S_SCI_Gen core; its nested port's
''' owner parameter is typed In_S_SCI_D4.
''' </summary>
Public Class In_S_SCI_D4_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore


    Sub New(N As String, D As InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("5061adc1-b3d3-44c5-938e-8e4c1b9faedd")
        Dim P1 As Object = New OutputPort_outp("outp", Me, D)
        P1.SetStudioId("b8ba363c-a18e-4664-af00-f09f3a718978")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim GEN_Dst As OSimDeviceCore = Nothing

        Call MyBase.UnBind()
        For Each GEN_Dst In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            ' As with the other cores, finding no S_SCI_Gen core leaves this port unbound, without
            ' an error from this loop.
            Call MyBase.BindPort(GEN_Dst, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_S_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
