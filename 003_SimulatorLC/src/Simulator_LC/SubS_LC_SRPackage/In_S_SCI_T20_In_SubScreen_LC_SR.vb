Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_T20_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' Typed In_S_SCI_T20. The PulseButton coming from the core constructor is narrowed at
            ''' run time and throws InvalidCastException if it is a different control.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T20)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("b1c5c1f0-4b8a-4697-98be-e71a718fe9e3")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' outp is declared As Object, so SetStudioId is resolved late, at run time.
            outp.SetStudioId("d519ef45-ebd7-4ef6-a500-52475ffc2c65")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Because UnBind comes first, a later Bind replaces the connections instead of
            ' doubling them.
            UnBind() 'Disconnect everything, then build static connections:

            ' Only S_SCI gets the protocol error, unlike T10, which also feeds F_SCI. If no core
            ' has this name, nothing is connected.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI") 'bind to static block!
                BindPort(Temp, "outp", "T20in_Protocol_Error", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_T20 'inheriting from existing control with user interface

        Inherits PulseButton
        Implements OISimDevice

        ''' <summary>
        ''' The text follows &lt;device type&gt;:&lt;base control&gt;.
        ''' </summary>
        Private _SySimTooltip As String = "In_S_SCI_T20:PulseButton" '<SyDeviceTypeName>:<OriginalDotNEtControl>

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

                ' Built once, and later calls return the same core. The outp port of type
                ' PulsedOut exists only after this constructor runs, so the cast below must stay
                ' after it.
                SimCore = New In_S_SCI_T20_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_T20", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Walks the base chain up to Object and sets each SimCore property found, in any
                ' letter case, to this core.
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
