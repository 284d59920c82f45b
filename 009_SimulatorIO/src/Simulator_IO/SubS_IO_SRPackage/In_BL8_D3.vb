' Makes a combo box input into a simulator device with a core built once and pushed into any
' SimCore property on base classes. The core's "outp" port, typed String, is linked during binding
' to input "D4in_Con_Channel_Type" of every core named "SubS_IO_SR.Block8". The chosen combo text
' is what can flow on that link.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports SySAL.OS

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class In_BL8_D3
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL8_D3:InputComboBox"



    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Skipped once the core exists, so reflection and the port lookup happen a single time per
        ' control.
        If SimCore Is Nothing Then
            SimCore = New In_BL8_D3_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL8_D3", Me)
            Dim tClass As Type = Me.GetType()
            Dim tBaseType As Type
            tBaseType = tClass.BaseType
            While tBaseType IsNot Nothing
                ' Matches SimCore at any visibility and in any letter case. A type with two names
                ' differing only by case would make GetProperty throw AmbiguousMatchException.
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


Public Class In_BL8_D3_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        ' The base call puts the control first and the name second.
        MyBase.New(D, N)
        Me.SetStudioId("1c220ecc-0f23-492f-9674-76ca8b423a19")
        ' P is Object, so this SetStudioId call is late-bound and needs Option Strict Off.
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("cd34baf9-aa58-43ba-8156-e37f1e695bc5")


    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim tSimCore As OSimDeviceCore = Nothing
        ' Clears any earlier binding before making new links.
        UnBind()

        ' Each core named "SubS_IO_SR.Block8" gets a link. If there are none, the port stays
        ' unbound with no error added here.
        For Each tSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block8")
            Me.BindPort(tSimCore, "outp", "D4in_Con_Channel_Type", ErrList)

        Next
    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, Core As OSimDeviceCore, PortOwner As In_BL8_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
