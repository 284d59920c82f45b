Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItemAttribute(True)> _
Public Class In_BL10_D2
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL10_D2:InputComboBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is created only on the first call; later calls return the same instance, so the
        ' port lookup below runs once per control.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL10_D2_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL10_D2", Me)

            ' Walks each base type up to Object and writes this core into any instance property
            ' named SimCore, of any case or visibility, so base-class code sees the same core.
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
            ' The name "outp" must match the port name the core's constructor registers, or no
            ' port is found.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
''' <summary>
''' This is the SimCore for the BlockType "InputComboBox"
''' </summary>
Public Class In_BL10_D3_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Bind only clears earlier bindings; no function-block input is connected to this core's port.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        ' The base constructor takes the control first and the name second, the reverse of this
        ' constructor's parameters.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("f85f742e-4a11-478a-b0ad-2d5f6a93d6df")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("56cc8418-966a-40b9-89ff-70781478d5e4")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        ''' <summary>
        ''' This port carries String values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL10_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace
