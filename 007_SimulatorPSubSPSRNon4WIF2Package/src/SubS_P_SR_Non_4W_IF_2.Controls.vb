' Connects designer widgets (boolean indicators, a pulse button and text output boxes) to the
' simulation framework by pairing each control class with a device-core class. A control creates
' its core lazily in GetSimCore. It passes that core to any SimCore property found on its base
' classes, then fetches its port from the core by name into the inherited inp or outp member. Each
' core's constructor creates its single port and tags the core and port with fixed studio
' identifiers. Bind first calls UnBind; of the cores here, only the pulse button's core then links
' its output to every core registered under the Block_Timer name. GetSimCore must run before the
' control's port member is used, since that member is only assigned there.
Option Explicit On
Imports System.ComponentModel
Imports EULYNX_Profile
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.DataHub
Imports SMSupport
Imports SySimFWK
Imports VBSimLibs
Imports System.Reflection

<ToolboxItem(True)> Public Class Stop_PM1
    Inherits BoolIndicator.BoolIndicator
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Shown in the designer's property grid under the SySim category; the default follows the
    ''' pattern control name, colon, base widget type.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Stop_PM1:BoolIndicator"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Lazy creation: the first call builds and wires the core, and later calls return that
        ' same instance, so each control gets one core and one port.
        If SimCore Is Nothing Then
            ' The dotted name is handed to the core; Bind methods find cores by such names through
            ' GetAllSimCoreNamed, so it must stay in step with any lookup aimed at this control.
            SimCore = New Stop_PM1_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Stop_PM1", Me)
            Dim ThisType As Type = Me.GetType()

            ' The walk starts at the base type and climbs until BaseType returns Nothing after
            ' Object, giving every base class that exposes a SimCore property this same core so
            ' base-class code and this class share one instance.
            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                ' IgnoreCase with both Public and NonPublic lets a property spelled differently in
                ' case, or hidden from callers, still match; Instance restricts the search to
                ' per-object properties.
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    ' The third argument is Nothing because the property takes no index.
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Runs after the core constructor has created a port named inp, so the lookup by that
            ' name finds it; CType throws InvalidCastException if the returned port is not a
            ' Boolean input port.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of Boolean))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Simulation-side half of Stop_PM1n, owning the control's single Boolean input.
''' </summary>
Public Class Stop_PM1n_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        ' UnBind is the only call, so this core creates no connections itself; any values reaching
        ' inp come through bindings made by other cores.
        UnBind() 'Requested by Designer

    End Sub

    ''' <summary>
    ''' Called from Stop_PM1n.GetSimCore, which passes the dotted instance name and itself.
    ''' </summary>
    Public Sub New(N As String, D As BoolIndicator.BoolIndicator)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        ' Fixed identifier; each core and port in this file has a different one, so copying a
        ' class pair without changing them produces duplicates.
        Me.SetStudioId("613f9278-61dc-4527-b6a9-7e461850eda0")

        ' D is cast to the concrete control, so passing any other BoolIndicator throws
        ' InvalidCastException; the port is held only in this local, and GetSimCore later reaches
        ' it by the name inp.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Stop_PM1n))
        ' o_inp is typed Object, so SetStudioId is resolved by late binding at run time instead of
        ' being checked at compile time.
        o_inp.SetStudioId("cfa7556e-5d2b-4dc1-b033-a3fd0822a6ef")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of Boolean)
        ''' <summary>
        ''' Typing PortOwner as the concrete control limits this port to Stop_PM1n instances.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Stop_PM1n)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Stop_PM1n
    Inherits BoolIndicator.BoolIndicator
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Stop_PM1n:BoolIndicator"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Pairs with the core class above, which casts this control back to Stop_PM1n when
            ' creating its port.
            SimCore = New Stop_PM1n_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Stop_PM1n", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Uses the same port name as the core constructor; renaming one side without the other
            ' breaks this lookup.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of Boolean))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Same layout as the Stop_PM1n core, differing only in its identifiers and in casting D to
''' Stop_PM2.
''' </summary>
Public Class Stop_PM2_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        UnBind() 'Requested by Designer

    End Sub

    Public Sub New(N As String, D As BoolIndicator.BoolIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("f310a4b3-285e-4b70-b5c3-feab3a5ffc4f")

        ' The cast here requires D to be a Stop_PM2, which matches what Stop_PM2.GetSimCore
        ' passes.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Stop_PM2))
        o_inp.SetStudioId("2c6f458f-45f3-45ad-b419-3ac9db70ef33")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Stop_PM2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Stop_PM2
    Inherits BoolIndicator.BoolIndicator
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Stop_PM2:BoolIndicator"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name ends in Stop_PM2, keeping each indicator's core distinct for name-based
            ' lookups.
            SimCore = New Stop_PM2_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Stop_PM2", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' inp is assigned only here, so reading it before the first GetSimCore call gives
            ' whatever the base class left in it.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of Boolean))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for Stop_PM2n; like the other indicator cores it only receives a Boolean and binds nothing
''' itself.
''' </summary>
Public Class Stop_PM2n_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        UnBind() 'Requested by Designer

    End Sub

    Public Sub New(N As String, D As BoolIndicator.BoolIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("180fa264-a318-49cd-9b7c-91b2df1d1956")

        ' Casts D to Stop_PM2n, matching the PortOwner type that InputPort_inp below requires.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Stop_PM2n))
        o_inp.SetStudioId("b468bd83-443f-4d1f-aff2-9193f710a9f5")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Stop_PM2n)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Stop_PM2n
    Inherits BoolIndicator.BoolIndicator
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Stop_PM2n:BoolIndicator"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Passing Me ties the new core to this control instance; a second control of the same
            ' class builds its own core under the same dotted name.
            SimCore = New Stop_PM2n_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Stop_PM2n", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of Boolean))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the pulse button; unlike the other cores here, its Bind links its output to the timer
''' block.
''' </summary>
Public Class t30in_Movement_Failed_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        ' The For Each reassigns DestCore, so the Nothing start value is never read.
        Dim DestCore As OSimDeviceCore = Nothing

        ' UnBind runs before any BindPort, so it cannot undo the links made later in this same
        ' call.
        UnBind() 'Requested by Designer

        ' Every core registered under this name gets a binding: with none, the loop body never
        ' runs and this method makes no BindPort call; with two, both are bound to the same
        ' output.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_Timer")

            ' Binds the local port outp to the port named t21in_Movement_Failed on DestCore,
            ' handing ErrList to each call.
            BindPort(DestCore, "outp", "t21in_Movement_Failed", ErrList)
        Next

    End Sub

    ''' <summary>
    ''' Called from t30in_Movement_Failed.GetSimCore; the cast below requires D to be that control,
    ''' not just any PulseButton.
    ''' </summary>
    Public Sub New(N As String, D As PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("99167802-041c-4c4b-91dc-0241d255d422")

        ' Creates the single output port carrying Data_Types.PulsedOut values; its name must equal
        ' the outp string used in Bind and GetSimCore.
        Dim o_outp As Object = New OutputPort_outp("outp", Me, CType(D, t30in_Movement_Failed))
        o_outp.SetStudioId("ed380022-6e34-4e9b-818b-ba7636d1db0d")

    End Sub

    '' Ports
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Data_Types.PulsedOut)
        ''' <summary>
        ''' The owner type restricts this port to t30in_Movement_Failed controls.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t30in_Movement_Failed)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class t30in_Movement_Failed
    Inherits PulseButton.PulseButton
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Default tooltip names the PulseButton base, unlike the BoolIndicator defaults above.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "t30in_Movement_Failed:PulseButton"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New t30in_Movement_Failed_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.t30in_Movement_Failed", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Unlike the indicators, this control fetches an output port through GetOutPorts and
            ' casts it to the PulsedOut output type.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Data_Types.PulsedOut))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Core for a text output box; its single input carries String values, and Bind makes no
''' connections.
''' </summary>
Public Class Test1_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        UnBind() 'Requested by Designer

    End Sub

    Public Sub New(N As String, D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("3586f558-9413-4cfb-a2ab-060d328f6302")

        ' D must be a Test1 for this cast to succeed.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Test1))
        o_inp.SetStudioId("71181911-d343-4a34-bf94-740f834f5cbf")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        ''' <summary>
        ''' Owner typed as Test1, the control that displays what arrives on this String input.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Test1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Test1
    Inherits OutputTextBox.OutputTextBox
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Test1:OutputTextBox"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Test1_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Test1", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Cast to a String input port, matching the OutputTextBox cores; a Boolean port type
            ' here would throw at run time.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Same shape as the Test1 core, with its own identifiers and cast to Test2.
''' </summary>
Public Class Test2_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        UnBind() 'Requested by Designer

    End Sub

    Public Sub New(N As String, D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("e3914fd1-2027-4a54-83c6-ce2f6d7012bd")

        ' The port name inp must match the lookup in Test2.GetSimCore.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Test2))
        o_inp.SetStudioId("bf0d1df4-dc0c-4d01-bcd2-39069edd29dd")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Test2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Test2
    Inherits OutputTextBox.OutputTextBox
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Test2:OutputTextBox"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The dotted name ends in Test2, separating it from Test1 and Test3 in name lookups.
            SimCore = New Test2_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Test2", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Assigned once inside the lazy branch; later calls return the cached core without
            ' touching inp again.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Third text-output core, identical in structure to the Test1 and Test2 cores apart from
''' identifiers and the Test3 cast.
''' </summary>
Public Class Test3_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '' Methods
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        UnBind() 'Requested by Designer

    End Sub

    Public Sub New(N As String, D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("5a2618cd-5687-4f7c-a28a-29a9d8133886")

        ' D must be a Test3, which Test3.GetSimCore guarantees by passing Me.
        Dim o_inp As Object = New InputPort_inp("inp", Me, CType(D, Test3))
        o_inp.SetStudioId("64bb1505-a478-47ac-ab80-c04438bb043b")

    End Sub

    '' Ports
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Test3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItem(True)> Public Class Test3
    Inherits OutputTextBox.OutputTextBox
    Implements OISimDevice

    '' Members 
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Test3:OutputTextBox"

    '' Methods
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Creates the Test3 core on first call only; the reflection walk below then shares it
            ' with base classes.
            SimCore = New Test3_OutputTextBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Test3", Me)
            Dim ThisType As Type = Me.GetType()

            Dim CurrentType As Type = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                Dim SimCoreProperty As PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While

            ' Reads the port the Test3 core constructor created, cast to a String input port.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function

End Class
