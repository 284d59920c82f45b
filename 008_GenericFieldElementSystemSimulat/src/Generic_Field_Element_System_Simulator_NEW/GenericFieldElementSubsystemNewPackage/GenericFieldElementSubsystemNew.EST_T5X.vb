' A pulse-button control whose simulation core has one PulsedOut port, outp. Bind sends outp into
' the T5in_SIL_Not_Fulfilled input of every core registered as
' GenericFieldElementSubsystemNew.ESTNEU1. GetSimCore builds the core on first call, copies it
' into base SimCore properties by reflection and stores outp in the inherited field. No simulation
' events are handled in this file.
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports SySimFWK
Imports vbSySimLibs
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Windows.Forms

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class EST_T5X_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Unbinds first, then binds outp to every ESTNEU1 core found; if none is registered the port
    ''' stays unbound.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing

        Call UnBind() 'Do this first to Unbind Ports if called more than once.

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            Call BindPort(DestCore, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
        Next

    End Sub ' Bind

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As EST_T5X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' outp

#Region "Constructor"
    ''' <summary>
    ''' Registers the single out port with its studio id; the base constructor receives the device
    ''' before the name.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
           MyBase.New(D, N)
               Call SetStudioId("8c987d9f-b5ea-4baa-98b7-ac8b601dd2ce")
               Dim OutputPort_outp As Object
               OutputPort_outp = New OutputPort_outp("outp", Me, D)
               Call OutputPort_outp.SetStudioId("14a4ebef-29bc-42a3-a164-b3b81f8d0c71")
    End Sub
#End Region 'Constructor

End Class
End Namespace

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)> _
Public Class EST_T5X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    ''' <summary>
    ''' WithEvents field that hides the base SimCore and is assigned only inside GetSimCore.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "EST_T5X:PulseButton"

    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal Value As String)
            _SySimTooltip = Value
        End Set
    End Property

    Private LastScanTime As System.TimeSpan

#Region "Props"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The registered name given here is the key other cores would use to find this button.
            SimCore = New EST_T5X_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.EST_T5X", Me)
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While Not CurrentType Is Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            ' Retrieved by the same "outp" name the constructor registered.
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

#End Region 'Props

End Class
End Namespace
