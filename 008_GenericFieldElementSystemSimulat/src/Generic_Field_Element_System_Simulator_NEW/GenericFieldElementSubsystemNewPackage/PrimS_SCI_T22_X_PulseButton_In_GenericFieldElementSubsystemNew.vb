' Connects a pulse-button control to the simulation framework by pairing it with a device core
' that owns one PulsedOut output port named outp. The control creates the core lazily in
' GetSimCore. It then hands the same core to any ancestor SimCore property found by reflection and
' takes the port back from the core by name. When the framework calls Bind, the core wires outp to
' the T22in_Content_Telegram_Error port of each core named
' GenericFieldElementSubsystemNew.SCI_Prim_Neu. The string outp must be spelled the same in the
' constructor, in Bind and in GetSimCore, since each step finds the port by that string.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimS_SCI_T22_X_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' MyBase.UnBind runs before the loop, so whatever the base does on unbinding happens
        ''' before any new binding is made. outp is then bound once per matching core. If no core
        ''' has that name, nothing is bound; if several do, each gets its own binding. Problems from
        ''' BindPort are reported through ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
            Next
        End Sub
        ''' <summary>
        ''' D is typed only as PulseButton, but it is passed on to the port's PortOwner parameter,
        ''' which is typed PrimS_SCI_T22_X. At run time D must therefore be a PrimS_SCI_T22_X, or
        ''' that conversion throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("6d0d3250-af98-4837-ae1a-4e0aa887c0d5")
            ' Out0 is typed Object, so the SetStudioId call below is bound late, at run time. The
            ' port receives this core in its constructor, and GetSimCore later looks it up as
            ' outp.
            Dim Out0 As Object = New OutputPort_outp("outp", Me, D)
            Out0.SetStudioId("4a76babe-a4e9-4e07-ae5e-7ccd59a767d7")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimS_SCI_T22_X)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimS_SCI_T22_X
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip joins the control class name and its control kind with a colon. The
        ''' attributes below group the property under SySim in a property grid.
        ''' </summary>
        Private _SySimTooltip As String = "PrimS_SCI_T22_X:PulseButton"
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
        ''' The core is built only on the first call and the cached instance is returned afterwards,
        ''' so every caller shares one core. Before returning, the inherited outp member is pointed
        ''' at the core's port of that name.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimS_SCI_T22_X_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimS_SCI_T22_X", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Starts at the immediate base type, because this class's own SimCore was just set
                ' directly, and climbs to Object. At each level it looks for an instance property
                ' named SimCore, public or not, matched without regard to case, and sets each
                ' match to the same new core.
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
