' Makes the Disconnect PDI EfeS pulse button a simulation device whose core carries one PulsedOut
' port named outp. GetSimCore builds the core on first use, shares it with ancestor SimCore
' properties through reflection, and sets the inherited outp member to the core's port. At bind
' time, outp is wired to the port named T48in_Disable_Or_Disconnect_PDI_EfeS on each core called
' GenericFieldElementSubsystemNew.SCI_Prim_Neu. The destination port name differs from the class
' name, so the two cannot be derived from each other. The local name outp must stay identical in
' all three places that use it.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimT48in_Disconnect_PDI_EfeS_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' The base UnBind runs before binding. Then every core returned for the SCI_Prim_Neu name
        ''' receives one binding from outp. An empty result binds nothing, and errors go to ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' D is passed on as the port's owner, typed PrimT48in_Disconnect_PDI_EfeS. It must be that
        ''' control at run time, or the conversion throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("8889ebc4-1d26-46d2-b8ec-e21518a859e1")
            ' Out0 is typed Object, so SetStudioId is called late-bound. The port is created with
            ' this core and the name outp, which GetSimCore looks up later.
            Dim Out0 As Object = New OutputPort_outp("outp", Me, D)
            Out0.SetStudioId("7cb22aed-3536-4525-bee5-dc0802c1bafd")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimT48in_Disconnect_PDI_EfeS)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimT48in_Disconnect_PDI_EfeS
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip is the class name and the control kind joined by a colon, and it
        ''' appears under SySim.
        ''' </summary>
        Private _SySimTooltip As String = "PrimT48in_Disconnect_PDI_EfeS:PulseButton"
        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

        ''' <summary>
        ''' Only the first call creates the core; later calls return the stored one. The inherited
        ''' outp member is therefore set just once, from the new core's ports.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimT48in_Disconnect_PDI_EfeS_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT48in_Disconnect_PDI_EfeS", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Goes up from the immediate base type to Object. At each level it sets any
                ' SimCore instance property, public or not and matched ignoring case, to the new
                ' core.
                Do Until BaseType Is Nothing
                    Dim PropertyInfoOfSimCore As Reflection.PropertyInfo = BaseType.GetProperty("SimCore",
                               System.Reflection.BindingFlags.Instance Or
                               System.Reflection.BindingFlags.Public Or
                               System.Reflection.BindingFlags.NonPublic Or
                               System.Reflection.BindingFlags.IgnoreCase)
                    If PropertyInfoOfSimCore IsNot Nothing Then
                        PropertyInfoOfSimCore.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseType = BaseType.BaseType
                Loop
                ' Use designed signals at the form 
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function


        ' ########################################################################################################
        '                                               === Internal ===
        ' ########################################################################################################

        Private LastScanTime As TimeSpan

    End Class


End Namespace
