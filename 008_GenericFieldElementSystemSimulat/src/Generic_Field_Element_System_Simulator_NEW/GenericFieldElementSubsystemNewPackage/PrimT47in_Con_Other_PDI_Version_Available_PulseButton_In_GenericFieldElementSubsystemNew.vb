' Makes the Con Other PDI Version Available pulse button a simulation device backed by a core with
' one PulsedOut port named outp. On its first call, GetSimCore creates the core, copies it into
' any ancestor SimCore property found by reflection, and points the inherited outp member at the
' core's port. Bind connects outp to the T47in_Con_Other_PDI_Version_Available port on every core
' named GenericFieldElementSubsystemNew.SCI_Prim_Neu. The constructor, Bind and GetSimCore all
' depend on the port name outp being the same string.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimT47in_Con_Other_PDI_Version_Available_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' Base unbinding runs first. After that, each core returned for the SCI_Prim_Neu name gets
        ''' one binding from outp. No match means no binding, and several matches give several
        ''' bindings. ErrList carries any binding errors.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' The port's PortOwner parameter expects a PrimT47in_Con_Other_PDI_Version_Available. D
        ''' must be that control at run time, or the conversion throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("c16cc590-b8b2-469d-9a3a-be41b8c84a26")
            ' Out0 is declared As Object, so SetStudioId is resolved at run time. The port belongs
            ' to this core under the name outp.
            Dim Out0 As Object = New OutputPort_outp("outp", Me, D)
            Out0.SetStudioId("64d57c48-7ac1-4a48-8fb3-68d4885854d8")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimT47in_Con_Other_PDI_Version_Available)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimT47in_Con_Other_PDI_Version_Available
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip text is the class name and the control kind, joined by a colon,
        ''' listed under SySim.
        ''' </summary>
        Private _SySimTooltip As String = "PrimT47in_Con_Other_PDI_Version_Available:PulseButton"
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
        ''' The core is created once, lazily, and reused on every later call. The inherited outp
        ''' member is bound to the core's port only during that first creation.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimT47in_Con_Other_PDI_Version_Available_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT47in_Con_Other_PDI_Version_Available", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Starting above this class and ending at Object, the loop looks for a SimCore
                ' instance property at each level, any visibility and case-insensitive. It assigns
                ' each one the same core.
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
