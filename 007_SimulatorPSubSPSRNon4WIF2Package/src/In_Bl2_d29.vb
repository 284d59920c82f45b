' Turns a boolean slider into a simulation device whose core has one Boolean output, outp. Bind
' routes it to the D18in_Con_Use_Redrive input of every core named SubS_P_SR_Non_4W_IF_2.Block2.
' GetSimCore lazily builds the core, hands it to any SimCore property found on the base types, and
' then stores the port in the control's outp field.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package
Imports EULYNX_Profile

Public Class In_Bl2_d29_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("289b4823-3a99-4f88-a1ce-049c8783d4dd")


        'Input/output ports
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("de9c77f0-468c-4355-8164-d9da2218caab")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)


        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl2_d29)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    ''' <summary>
    ''' UnBind is called first, and then the output is bound once per core found under the name.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
            Me.BindPort(DestCore, "outp", "D18in_Con_Use_Redrive", ErrList)
        Next

    End Sub
End Class


<ToolboxItem(True)>
Public Class In_Bl2_d29
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_Bl2_d29:BoolSlider"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The guard builds the core only once per control.
        If SimCore Is Nothing Then
            SimCore = New In_Bl2_d29_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl2_d29", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            ' The loop ends once BaseType returns Nothing. Every ancestor with a SimCore property,
            ' found in any letter case, is given the new core.
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            ' The lookup is by the name passed to OutputPort_outp in the core constructor.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class
