' Makes the Initiate Maintenance pulse button a simulation device whose core carries a single
' PulsedOut port named outp. When GetSimCore is first called, it creates the core and shares it
' with ancestor SimCore properties through reflection. It then assigns the core's outp port to the
' control's inherited outp member. Bind later connects that port to the T44in_Initiate_Maintenance
' port on every core named GenericFieldElementSubsystemNew.SCI_Prim_Neu. The name outp links the
' constructor, Bind and GetSimCore, and must stay identical in all three.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimT44in_Initiate_Maintenance_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' The base unbinding comes first, then one BindPort call per core that GetAllSimCoreNamed
        ''' returns. An empty result leaves outp unbound, and several matches give several bindings.
        ''' Binding problems are collected in ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T44in_Initiate_Maintenance", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' The control passed as D becomes the port's PortOwner, which is typed
        ''' PrimT44in_Initiate_Maintenance. D must therefore be that type at run time, or the
        ''' conversion throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("4989d386-5d74-427d-936f-acccfc87e945")
            ' Because Out0 is declared As Object, SetStudioId is bound late. The port registers
            ' under outp, the name Bind and GetSimCore use.
            Dim Out0 As Object = New OutputPort_outp("outp", Me, D)
            Out0.SetStudioId("47d79f83-93ef-45eb-a85f-3cb0bdea45bf")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimT44in_Initiate_Maintenance)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimT44in_Initiate_Maintenance
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip is the class name and the control kind, separated by a colon; the
        ''' attributes place it under SySim in a property grid.
        ''' </summary>
        Private _SySimTooltip As String = "PrimT44in_Initiate_Maintenance:PulseButton"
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
        ''' The core is created on demand: the first call builds it, and every later call returns
        ''' the stored instance. This means repeated calls never replace the core or its ports. The
        ''' inherited outp member is set from the core once, at creation.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimT44in_Initiate_Maintenance_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT44in_Initiate_Maintenance", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Climbs from the immediate base type to Object. At each level it looks up an
                ' instance property called SimCore, public or non-public and case-insensitive, and
                ' writes the new core into it so every level shares one instance.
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
