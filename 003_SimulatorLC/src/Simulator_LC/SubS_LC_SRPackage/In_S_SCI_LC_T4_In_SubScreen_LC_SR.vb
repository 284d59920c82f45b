Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_LC_T4_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' The owner is an In_S_SCI_LC_T4, so the PulseButton from the core constructor is
            ''' narrowed when this runs. Any other button throws InvalidCastException.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_LC_T4)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("e095392f-748e-490e-8783-d82baff6113c")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' Late-bound call, because outp is typed Object.
            outp.SetStudioId("f6f1da2b-fcee-4b7f-80d4-936ae3a6f265")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' UnBind runs first, so a second Bind replaces the connections rather than adding to
            ' them.
            UnBind() 'Disconnect everything, then build static connections:

            ' All Block4 cores are bound. Finding none leaves the isolate command connected to
            ' nothing.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4") 'bind to static block!
                ' This pulse input is separate from d4in_Cd_Isolate_LC on the same block, which
                ' takes the string from In_S_SCI_LC_DT4.
                BindPort(Temp, "outp", "t4in_Cd_Isolate_LC", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_T4 'inheriting from existing control with user interface

        Inherits PulseButton
        Implements OISimDevice

        Private _SySimTooltip As String = "In_S_SCI_LC_T4:PulseButton" '<SyDeviceTypeName>:<OriginalDotNEtControl>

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

                ' Only the first call creates the core. The cast below needs the outp port of type
                ' PulsedOut, which exists only once this constructor has run.
                SimCore = New In_S_SCI_LC_T4_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_T4", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Ends at Object. Every base type with a property named SimCore, in any letter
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
