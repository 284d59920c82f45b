Imports SySimFWK
Imports EULYNX_Profile.Controls.InputComboBox

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_LC_DT4_InputComboBox_In_SubS_LC_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Unlike the button ports, this one carries a String value rather than PulsedOut.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)

            ''' <summary>
            ''' PortOwner must be an In_S_SCI_LC_DT4. The InputComboBox passed by the core
            ''' constructor is narrowed at run time, and any other combo box throws
            ''' InvalidCastException.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_LC_DT4)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As InputComboBox)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("871ee385-798b-4e62-8f8e-580f07216620")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            ' Because outp is declared As Object, this call is bound at run time.
            outp.SetStudioId("40a245a2-b560-4a0f-adef-70b6b3fc00d9")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Everything is cleared first, so calling Bind again does not leave duplicate links.
            UnBind() 'Disconnect everything, then build static connections:

            ' Each core named Block4 is bound. With no match, the loop ends and the string output
            ' goes nowhere.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4") 'bind to static block!
                ' A string input, separate from the t4in_Cd_Isolate_LC pulse on the same block.
                BindPort(Temp, "outp", "d4in_Cd_Isolate_LC", ErrList)
            Next


        End Sub

    End Class

    ''' <summary>
    ''' This Class is a SySim-Control (Device inheriting from a System.Windows.Forms.Control)
    ''' This class contains the SimCore of the device used for simulation.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_DT4 'inheriting from existing control with user interface

        Inherits InputComboBox
        Implements OISimDevice

        Private _SySimTooltip As String = "In_S_SCI_LC_DT4:InputComboBox" '<SyDeviceTypeName>:<OriginalDotNEtControl>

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

                ' Created on the first call only. The cast below has to use String, the same type
                ' as this core's outp port, or it fails.
                SimCore = New In_S_SCI_LC_DT4_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_DT4", Me)

                'The same control instance can therefore be binded for simulation to different SimCore instances
                'BUT every control instance is always binded to its OWN SimCore instance !!
                Dim T As Type = Me.GetType 'VB trick to retrieve base class
                Dim myP As System.Reflection.PropertyInfo = Nothing
                ' Stops at Object. Every base with a SimCore property, case-insensitive, is given
                ' this core.
                Do Until T.BaseType Is Nothing
                    myP = T.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If myP IsNot Nothing Then myP.SetValue(Me, SimCore, Nothing)
                    T = T.BaseType
                Loop

                'map the output port ONLY after SimCore created !!!!
                outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of String))

            End If
            Return SimCore
        End Function

    End Class
End Namespace
