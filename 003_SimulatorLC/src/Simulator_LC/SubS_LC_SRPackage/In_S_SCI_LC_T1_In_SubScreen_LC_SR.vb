Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_LC_T1_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' Typed to In_S_SCI_LC_T1. The PulseButton handed over by the core constructor is
            ''' converted at run time and throws InvalidCastException if it is another control.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_LC_T1)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("d6419e27-1fe7-4a4f-af56-b4288d5e9a8e")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' outp is an Object, so this call is resolved late, at run time.
            outp.SetStudioId("8dd6d6f9-8545-4c34-b95c-02843faffaf0")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Since everything is disconnected first, Bind can run several times without
            ' duplicating links.
            UnBind() 'Disconnect everything, then build static connections:

            ' Each core found under Block4 gets the activation input. An empty result leaves the
            ' port unbound.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4") 'bind to static block!
                BindPort(Temp, "outp", "t1in_Cd_Activation", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_T1 'inheriting from existing control with user interface

        Inherits PulseButton
        Implements OISimDevice

        ''' <summary>
        ''' Pattern is &lt;device type&gt;:&lt;base control&gt;, matching the SySimTooltip property.
        ''' </summary>
        Private _SySimTooltip As String = "In_S_SCI_LC_T1:PulseButton" '<SyDeviceTypeName>:<OriginalDotNEtControl>

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' The SimCore instance, created on the first call of GetSimCore
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' Gets/Sets the SySimToolTip property on the Control
        ''' </summary>
        <System.ComponentModel.Description("Control Tooltip"), System.ComponentModel.Category("SySim")>
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get

            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property


        ''' <summary>
        ''' Returns the SimCore instance of this control, creating it on the first call
        '''   and setting it on every base class that has a SimCore property.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then

                ' Created once per control. The port lookup below relies on the constructor having
                ' made a PulsedOut port called outp; any other name or type makes the cast fail.
                SimCore = New In_S_SCI_LC_T1_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_T1", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Climbs from the direct base to Object and sets every SimCore property it finds,
                ' case-insensitively, to this core.
                Do Until T.BaseType Is Nothing
                    myP = T.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If myP IsNot Nothing Then myP.SetValue(Me, SimCore, Nothing)
                    T = T.BaseType
                Loop

                'map the output port ONLY after SimCore created !!!!
                outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))

            End If
            Return SimCore
        End Function

    End Class
End Namespace
