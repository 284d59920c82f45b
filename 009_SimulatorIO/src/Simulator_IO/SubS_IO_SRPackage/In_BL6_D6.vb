' Turns an integer input box into a simulator device. GetSimCore builds the device core named
' "SubS_IO_SR.In_BL6_D6" the first time it is called. It then places that core into any SimCore
' property found up the base-class chain, and finally looks up the core's "outp" port. Base-class
' code and this class therefore work on one shared core instance.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports SySAL.OS

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class In_BL6_D6
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice


    ''' <summary>
    ''' Stays Nothing until GetSimCore first runs. WithEvents lets handlers in this class subscribe
    ''' to the core's events.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D6:InputIntegerBox"



    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Lazy creation: only the first call builds and wires the core, and every later call
        ' returns the same cached instance.
        If SimCore Is Nothing Then
            SimCore = New In_BL6_D6_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL6_D6", Me)
            Dim tClass As Type = Me.GetType()
            Dim tBaseType As Type
            tBaseType = tClass.BaseType
            ' Walks each ancestor type up to Object. GetProperty also returns inherited public
            ' members, so the same property can match at several levels and is set again with the
            ' same core. Names are matched without regard to case.
            While tBaseType IsNot Nothing
                Dim propinfo = tBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If propinfo IsNot Nothing Then
                    propinfo.SetValue(Me, SimCore, Nothing)
                End If
                tBaseType = tBaseType.BaseType
            End While

            ' Runs last, once the core exists and has been shared, so outp is read from the
            ' finished core by its port name.
            outp = SimCore.GetOutPorts("outp")


        End If

        Return SimCore
    End Function
End Class


#If False Then ' repeat core: the one that binds is in In_BL6_D6_InputIntegerBox_In_SubS_IO_SR.vb
Public Class In_BL6_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("e377030c-bcc2-4410-a5c1-4aded05b57f2")
        Dim P As New OutputPort_outp("outp", Me, D)
        P.SetStudioId("e0fcb3ec-2818-43d6-af50-5ef2555c2943")


    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim tSimCore As OSimDeviceCore = Nothing
        UnBind()

        For Each tSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block6")
            Me.BindPort(tSimCore, "outp", "D66in_Con_Actual_Time", ErrList)

        Next
    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, Core As OSimDeviceCore, PortOwner As In_BL6_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
#End If
End Namespace
