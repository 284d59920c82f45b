Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_T10_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' PortOwner is typed In_S_SCI_T10, so the PulseButton passed in by the core
            ''' constructor is narrowed at run time. Any other PulseButton makes that conversion
            ''' throw InvalidCastException.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T10)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("c4465b9a-6bd1-44a1-9f54-5fb169c1eb50")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' outp is declared As Object, so this call is late bound and only resolved at run
            ' time.
            outp.SetStudioId("ca737e0e-1218-41f1-a1d6-79a8a6a1d1d5")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Because Bind starts from UnBind, calling it again rebuilds the connections rather
            ' than adding to the earlier ones.
            UnBind() 'Disconnect everything, then build static connections:

            ' Every core registered under this name gets bound. When none is found, the loop does
            ' nothing and this block is left unconnected.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI") 'bind to static block!
                BindPort(Temp, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next

            ' S_SCI receives the same pulse as F_SCI above, on an input with the same name.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI") 'bind to static block!
                BindPort(Temp, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_T10 'inheriting from existing control with user interface

        Inherits PulseButton
        Implements OISimDevice

        Private _SySimTooltip As String = "In_S_SCI_T10:PulseButton" '<SyDeviceTypeName>:<OriginalDotNEtControl>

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

                ' The core constructor creates the port named outp. The lookup below depends on
                ' that name and on the PulsedOut type; if either differs, the cast fails.
                SimCore = New In_S_SCI_T10_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_T10", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Walks from the direct base class up to Object. Every base that declares a
                ' property named SimCore, in any letter case, is given this control's core.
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
