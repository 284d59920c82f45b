Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_LC_T2_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' PortOwner is an In_S_SCI_LC_T2, so the PulseButton given by the core constructor is
            ''' converted at run time and throws InvalidCastException for any other button.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_LC_T2)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("18a97c5f-2fdf-4ce7-9614-6051185419ad")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' Typed Object, so this call is bound late.
            outp.SetStudioId("4406ca7c-2e90-4113-a4a1-7bd0c0e2bb16")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Starting from UnBind means a repeated Bind leaves no duplicate connections.
            UnBind() 'Disconnect everything, then build static connections:

            ' All cores named Block4 are bound. An empty result leaves deactivation connected to
            ' nothing.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4") 'bind to static block!
                ' The input name must match the block's port exactly, since it is only a string
                ' here.
                BindPort(Temp, "outp", "t2in_Cd_Deactivation", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_T2 'inheriting from existing control with user interface

        Inherits PulseButton
        Implements OISimDevice

        ''' <summary>
        ''' Format is &lt;device type&gt;:&lt;base control&gt;.
        ''' </summary>
        Private _SySimTooltip As String = "In_S_SCI_LC_T2:PulseButton" '<SyDeviceTypeName>:<OriginalDotNEtControl>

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

                ' The core is created only on the first call. The cast below depends on the
                ' constructor having built a PulsedOut port named outp.
                SimCore = New In_S_SCI_LC_T2_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_T2", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Ends at Object, whose BaseType is Nothing. Each base declaring SimCore, in any
                ' case, receives the core.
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
