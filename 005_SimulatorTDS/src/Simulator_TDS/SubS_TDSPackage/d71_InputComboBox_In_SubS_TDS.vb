' Wraps a combo-box input control as a simulation device with one String output port. d71 creates
' its core on the first GetSimCore call; the core's constructor builds "outp". GetSimCore sets
' base-class SimCore properties and then retrieves the port by name into outp. Bind on the core
' clears earlier bindings, then links "outp" to the "d70in_Mode_Of_FC" port of every core
' registered as "SubS_TDS.S1", looked up through the sim master.
Option Explicit On

#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputComboBox
#End Region

Namespace Simulator_TDS.SubS_TDSPackage

#Region "d71_Core"

    Public Class d71_InputComboBox_In_SubS_TDS
        Inherits OSimDeviceCore

#Region "Ports Declarations"
        ' input ports
        ' output ports
        Public Class OutputPort_outp : Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As d71)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region

#Region "Routes Declarations"
#End Region

#Region "Bindings"
        ''' <summary>
        ''' If no core carries that name, the loop body never runs and no binding is made. If
        ''' several do, each is bound to this same output, and ErrList is handed to every BindPort
        ''' call.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            ' D71.outp TO SubS_TDS.S1.d70in_Mode_Of_FC
            Dim S1_d70in_Mode_Of_FC_Core As OSimDeviceCore = Nothing
            '
            ' Removing Previous Bindings
            '
            UnBind()
            '
            For Each S1_d70in_Mode_Of_FC_Core In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1")
                ' binding D71.outp to SubS_TDS.S1.d70in_Mode_Of_FC
                BindPort(
                S1_d70in_Mode_Of_FC_Core, "outp",
                "d70in_Mode_Of_FC", ErrList)
            Next
        End Sub
#End Region

#Region "Ctor"
        Public Sub New(ByVal N As String, ByVal D As InputComboBox)
            ' The base takes the control first, then the name.
            MyBase.New(D, N)
            SetStudioId("55160cf8-1b04-4fc4-8c49-0ce54f119c20")
            ' GetSimCore later fetches this port with GetOutPorts("outp"), so the name must stay
            ' in step.
            With New OutputPort_outp("outp", Me, D)
                .SetStudioId("1dde8da4-5f72-43fc-b26d-51317594e87c")
            End With

        End Sub

#End Region

    End Class
#End Region

#Region "Device"
    <ToolboxItem(True)> Public Class d71
        Inherits InputComboBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "d71:InputComboBox"

#Region "Get Controller"
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' Once SimCore is set, later calls return it without building a new core.
            If SimCore Is Nothing Then
                SimCore = New d71_InputComboBox_In_SubS_TDS("SubS_TDS.d71", Me)
                ''''''''
                Dim t As Type = Me.GetType().BaseType
                ' Every ancestor type up to Object is checked for an instance SimCore property,
                ' public or not and ignoring case. Each one found receives this core.
                Do While t IsNot Nothing
                    Dim p As Reflection.PropertyInfo = t.GetProperty("SimCore",
            System.Reflection.BindingFlags.Instance Or
            System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or
            System.Reflection.BindingFlags.IgnoreCase)
                    If p IsNot Nothing Then
                        p.SetValue(Me, SimCore, Nothing)
                    End If
                    t = t.BaseType
                Loop
                'init port references
                outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of String))
                ''''''''
            End If
            Return SimCore
        End Function

#End Region

#Region "Ports References"
        Private LastScanTime As TimeSpan

#End Region

    End Class
#End Region

End Namespace
