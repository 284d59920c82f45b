' Makes the Con Other PDI Version Request pulse indicator a simulation device whose core owns one
' PulsedIn port named inp. GetSimCore creates the core once, shares it with any ancestor SimCore
' property through reflection, and sets the inherited inp member to the core's port. Bind creates
' no binding of its own. The control reacts to three core events, which it can receive only after
' GetSimCore has assigned the WithEvents SimCore field. Start calls SMGInitialize(False), each
' advance calls SMQueueStep, and end calls SMGTerminate.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimT46out_Con_Other_PDI_Version_Request_PulseIndicator_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            ' This core only unbinds and makes no binding for inp itself.
            MyBase.UnBind()
        End Sub
        ''' <summary>
        ''' D is forwarded as the port's owner, typed PrimT46out_Con_Other_PDI_Version_Request.
        ''' Passing any other PulseIndicator makes that conversion throw InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            Call SetStudioId("c64d883b-19ac-4b7f-a3dc-c2044ee1c622")
            ' SetStudioId is called through an Object reference and is therefore bound late. The
            ' port receives this core and the name inp, which GetSimCore later uses to find it.
            Dim In0 As Object = New InputPort_inp("inp", Me, D)
            In0.SetStudioId("bc633714-d589-4a12-8f41-91339599f81d")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimT46out_Con_Other_PDI_Version_Request)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimT46out_Con_Other_PDI_Version_Request
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' The default tooltip joins the class name and the control kind with a colon and can be
        ''' replaced through the setter.
        ''' </summary>
        Private _SySimTooltip As String = "PrimT46out_Con_Other_PDI_Version_Request:PulseIndicator"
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
        ''' The first call builds and stores the core; later calls return it unchanged. Storing it
        ''' in the WithEvents field is the step that attaches the three Handles SimCore methods
        ''' below, so no start, advance or end handling happens until this has run.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimT46out_Con_Other_PDI_Version_Request_PulseIndicator_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT46out_Con_Other_PDI_Version_Request", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Walks the base types up to Object and sets every SimCore instance property it
                ' finds, of any visibility and matched case-insensitively, to this same core.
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
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function


        ' ########################################################################################################
        '                                               === Internal ===
        ' ########################################################################################################

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Each time advance passes Tm and a freshly created Duration to SMQueueStep.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim R As New SMSupport.Duration
            SMQueueStep(Tm, R)
        End Sub

        ''' <summary>
        ''' Runs SMGInitialize(False) when the core signals simulation start, before any advance is
        ''' handled.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Ends the run with SMGTerminate when the core signals simulation end.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub


    End Class


End Namespace
