Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This is the SimCore for the BlockType "PulseButton"
''' </summary>
Public Class In_BL1_T300_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' UnBind first, so each Bind starts from no connections.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()
        ' Feeds input T30in_New_Output_Channel_State_Required on every core named
        ' SubS_IO_SR.Block11. This is the same block whose channel-state inputs are fed by
        ' In_BL1_DT300_1 and In_BL1_DT300_2.
        For Each SimCore1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block11")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore1, "outp", "T30in_New_Output_Channel_State_Required", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        ' Base constructor takes the control before the name.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("1333f0f4-df1f-4378-b21e-29abe7819ee9")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("2222a924-b6df-4b99-98f0-415a6ee928f5")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        ''' <summary>
        ''' This port carries PulsedOut values rather than a plain Boolean.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL1_T300)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItemAttribute(True)> _
Public Class In_BL1_T300
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL1_T300:PulseButton"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Only the first call creates the core; afterwards the same instance is returned.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL1_T300_PulseButton_In_SubS_IO_SR("SubS_IO_SR.In_BL1_T300", Me)

            ' Copies the core into every SimCore property on the base types, whatever its case or
            ' visibility, so base-class code uses it.
            Dim myType As Type = MyClass.GetType() ' Get type pointer
            ' Get the type pointer of the next type in the inheritance chain.
            myType = myType.BaseType
            Do While (Not (myType Is Nothing))
                ' Get the property information.
                Dim Prop As PropertyInfo = myType.GetProperty("SimCore", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If (Prop IsNot Nothing) Then
                    'Set value
                    Prop.SetValue(Me, Me.SimCore, Nothing)
                End If
                ' Get the type pointer of the next type in the inheritance chain.
                myType = myType.BaseType
            Loop
            ' Port name must match the one registered in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
End Namespace
