' Exposes an integer input box to the simulator through a lazily built device core that is shared
' with any SimCore property on base types. When the simulator binds, the core links its "outp"
' port to input "D44in_Con_t_Message_Delay_Time_ON" of every core named "SubS_IO_SR.Block7".
' Values on outp can then reach that block.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports SySAL.OS

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class In_BL7_D4
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL7_D4:InputIntegerBox"



    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Only the first call creates and wires the core; later calls return the cached one.
        If SimCore Is Nothing Then
            SimCore = New In_BL7_D4_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL7_D4", Me)
            Dim tClass As Type = Me.GetType()
            Dim tBaseType As Type
            tBaseType = tClass.BaseType
            While tBaseType IsNot Nothing
                Dim propinfo = tBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If propinfo IsNot Nothing Then
                    propinfo.SetValue(Me, SimCore, Nothing)
                End If
                tBaseType = tBaseType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")


        End If

        Return SimCore
    End Function
End Class


Public Class In_BL7_D4_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        ' The base constructor takes the control first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        Me.SetStudioId("d9f3a085-da20-4a97-82d0-f2925199f21b")
        ' P is typed Object, so SetStudioId is resolved at run time. This needs Option Strict Off,
        ' and a mistyped member name fails only when the line runs.
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("f8156eea-4e03-458d-8ad0-63dfdbeda500")


    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim tSimCore As OSimDeviceCore = Nothing
        ' UnBind runs before any new link is made, so a repeated Bind always resets first.
        UnBind()

        ' Each core with this name gets its own link. If none exists, the loop body never runs and
        ' nothing is added to ErrList here.
        For Each tSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block7")
            Me.BindPort(tSimCore, "outp", "D44in_Con_t_Message_Delay_Time_ON", ErrList)

        Next
    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        ''' <summary>
        ''' PortOwner is typed as the control class while the caller passes the base box type. The
        ''' narrowing cast happens at run time and throws InvalidCastException for any other box.
        ''' </summary>
        Public Sub New(ByVal N As String, Core As OSimDeviceCore, PortOwner As In_BL7_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
