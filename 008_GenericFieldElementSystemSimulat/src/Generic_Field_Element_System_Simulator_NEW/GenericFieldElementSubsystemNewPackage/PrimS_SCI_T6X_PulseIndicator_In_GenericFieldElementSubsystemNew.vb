' Connects a pulse-indicator control to the simulation framework through a device core that owns
' one PulsedIn input port named inp. GetSimCore creates the core on first use, shares it with any
' ancestor SimCore property found by reflection, and sets the inherited inp member to the core's
' port. Bind makes no binding of its own. Because SimCore is declared WithEvents, the control's
' three handlers are attached only once GetSimCore has assigned it. From then on, simulation start
' calls SMGInitialize(False), each time advance calls SMQueueStep, and simulation end calls
' SMGTerminate.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    Public Class PrimS_SCI_T6X_PulseIndicator_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Bind different ports to external
            ' Only UnBind runs here, and this core binds no port of its own.
            MyBase.UnBind()
        End Sub
        ''' <summary>
        ''' D must at run time be a PrimS_SCI_T6X, because InputPort_inp takes its owner as that
        ''' type. Any other PulseIndicator passed here fails the conversion with
        ''' InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            Call SetStudioId("ecc354be-2ee4-4839-8ace-e7da1ccbf99b")
            ' In0 is typed Object, so SetStudioId is resolved at run time. The port gets this core
            ' in its constructor, and GetSimCore finds it again by the name inp.
            Dim In0 As Object = New InputPort_inp("inp", Me, D)
            In0.SetStudioId("bcc76f7f-5d23-4fd4-a297-71195ace3109")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PrimS_SCI_T6X)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class


    <ToolboxItem(True)>
    Public Class PrimS_SCI_T6X
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Implements OISimDevice

        ' ########################################################################################################
        '                                               === Block ===
        ' ########################################################################################################

        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' This is the default tooltip text, of the form class name, colon, control kind; the
        ''' setter replaces it with any string.
        ''' </summary>
        Private _SySimTooltip As String = "PrimS_SCI_T6X:PulseIndicator"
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
        ''' This method does the lazy creation: the first call builds the core, and later calls
        ''' return the same instance. Assigning the WithEvents field here is what connects
        ''' OnAdvanceTo, OnSimulationStart and OnSimulationEnd to the core's events, so none of them
        ''' can run before this method has been called once.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New PrimS_SCI_T6X_PulseIndicator_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimS_SCI_T6X", Me)
                Dim ComponentType As Type = Me.GetType
                Dim BaseType As Type = ComponentType.BaseType
                ' Each ancestor type, up to Object, is searched for a SimCore instance property of
                ' any visibility, ignoring case. Each one found receives this same core, so
                ' ancestor code works on the instance created here.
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
        ''' On each advance, SMQueueStep receives the target time Tm together with a newly created
        ''' Duration.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim R As New SMSupport.Duration
            SMQueueStep(Tm, R)
        End Sub

        ''' <summary>
        ''' The state machine is initialized once per simulation start, before any advance reaches
        ''' SMQueueStep, provided the core raises its start event first.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Simulation end hands off to SMGTerminate, which closes the sequence that
        ''' OnSimulationStart opened.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub


    End Class


End Namespace
