' Connects the T40 pulse button to the simulator. GetSimCore creates, once, a
' T40_PulseButton_In_SubS_TDS core named SubS_TDS.T40, whose constructor registers a PulsedOut
' port named outp that GetSimCore reads back into the button's outp field. Bind links that port
' only to cores named SubS_TDS.F7, through their T40in_Sweeping_Successful port.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T40_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        UnBind()

        ' If the sim master returns no core under this name, the loop body never runs and this
        ' Bind makes no link at all.
        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(OtherCore, "outp", "T40in_Sweeping_Successful", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T40)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("57a79c5d-f296-4455-966d-6d37df41af09") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        ' The port goes into an Object local that is then dropped, so it is found again only
        ' through the name outp.
        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T40))
        Port_SimCore_outp_outp.SetStudioId("2f3dbab7-d36b-4d57-8cb2-e10493718ffa") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T40
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T40:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T40_PulseButton_In_SubS_TDS("SubS_TDS.T40", Me)

            Dim MyType As Type = Me.GetType().BaseType
            ' Walks from the direct base type up to Object and calls SetValue on every level where
            ' the lookup finds a SimCore property, handing each one this core.
            Do While MyType IsNot Nothing
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    MyPropInfo.SetValue(Me, SimCore, Nothing)
                End If
                MyType = MyType.BaseType
            Loop

            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If

        Return SimCore
    End Function

End Class
End Namespace
