' A pulse-button control whose simulation core has one PulsedOut port, outp. Bind feeds outp into
' the HilfFinished_Data_Update port of every core registered as
' GenericFieldElementSubsystemNew.Hilfe1, the same helper core ESTNEU1 uses for its p3inout link.
' GetSimCore builds the core once, pushes it into base SimCore properties by reflection and stores
' outp in the inherited field. No simulation events are handled here.
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports SySimFWK
Imports vbSySimLibs
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Windows.Forms

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class Finished_Data_Update_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Unbinds before rebinding so calling Bind twice leaves one connection per Hilfe1 core, not
    ''' two.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing

        Call UnBind() 'Do this first to Unbind Ports if called more than once.

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
            ' The destination port carries a different name from the local "outp"; BindPort pairs
            ' ports by the two names given.
            Call BindPort(DestCore, "outp", "HilfFinished_Data_Update", ErrList)
        Next

    End Sub ' Bind

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Finished_Data_Update)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' outp

#Region "Constructor"
    ''' <summary>
    ''' Registers the single out port; the name passed here is what GetSimCore looks up.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
           MyBase.New(D, N)
               Call SetStudioId("9f862f1f-347c-42e9-ad72-96367bb609f8")
               Dim OutputPort_outp As Object
               OutputPort_outp = New OutputPort_outp("outp", Me, D)
               Call OutputPort_outp.SetStudioId("2731a4ed-9fac-4a72-ba71-9066cafcf85e")
    End Sub
#End Region 'Constructor

End Class
End Namespace

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)> _
Public Class Finished_Data_Update
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    ''' <summary>
    ''' Hides the base member; the field stays Nothing until GetSimCore runs.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Finished_Data_Update:PulseButton"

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
            ' Other cores find this button by the name passed to the core here.
            SimCore = New Finished_Data_Update_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.Finished_Data_Update", Me)
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While Not CurrentType Is Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            ' Fetches the port by the constructor's name and keeps it in the inherited outp field.
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

#End Region 'Props

End Class
End Namespace
