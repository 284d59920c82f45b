' Makes the Reset Severe Error pulse button a simulation device backed by a core with one
' PulsedOut port named outp. GetSimCore builds the core on its first call, writes it into any
' ancestor SimCore property found by reflection, and sets the inherited outp member to the core's
' port. When the framework binds, the core joins outp to the T45in_Reset_Severe_Error port of each
' core named GenericFieldElementSubsystemNew.SCI_Prim_Neu. Renaming outp in one place without the
' others breaks the lookups by name.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimT45in_Reset_Severe_Error_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' Base unbinding happens before any new binding. The loop then binds outp once for each
        ''' core carrying the SCI_Prim_Neu name. It does nothing when there is none and binds each
        ''' one when there are several, reporting issues through ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T45in_Reset_Severe_Error", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' Because the port's PortOwner parameter is typed PrimT45in_Reset_Severe_Error, D must be
        ''' that control at run time. Otherwise the implicit conversion throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("f9834652-28c4-410b-b850-96376d085c3e")
            ' Out0 is an Object, so its SetStudioId call is resolved at run time. The port is
            ' created with this core and the name outp, which GetSimCore later uses to look it up.
            Dim Out0 As Object = New OutputPort_outp("outp", Me, D)
            Out0.SetStudioId("f09899e5-b1ee-4e47-9483-b4ea0f377f7e")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimT45in_Reset_Severe_Error)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimT45in_Reset_Severe_Error
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The tooltip defaults to the class name and the control kind joined by a colon, and is
        ''' shown under the SySim category.
        ''' </summary>
        Private _SySimTooltip As String = "PrimT45in_Reset_Severe_Error:PulseButton"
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
        ''' Only the first call creates the core; afterwards the stored instance is returned
        ''' unchanged. The outp member is taken from the core's ports when the core is built, not on
        ''' later calls.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimT45in_Reset_Severe_Error_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT45in_Reset_Severe_Error", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Each base type up to Object is asked for a SimCore instance property, public or
                ' not, ignoring case. Each match is set to the new core, so the base classes and
                ' this class hold the same instance.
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
