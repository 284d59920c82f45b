Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItemAttribute(True)> _
Public Class In_BL10_D5
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL10_D5:InputIntegerBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is built only on the first call and reused afterwards.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL10_D5_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL10_D5", Me)

            ' Copies the core into each SimCore property on the base types, matched in any case or
            ' visibility, so base-class code uses the same instance.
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
            ' "outp" has to match the port name created in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
''' <summary>
''' This is the SimCore for the BlockType "InputIntegerBox"
''' </summary>
Public Class In_BL10_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Earlier bindings are cleared first, so calling Bind again does not stack connections.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore3 As OSimDeviceCore
        SimCore3 = Nothing
        MyBase.UnBind()
        ' The input name is the same on both blocks, so one integer value drives the flash period
        ' of Block5 and Block61 alike.
        For Each SimCore3 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore3, "outp", "D19in_Con_t_Flash_Period", ErrList)
        Next
        ' Binds the same port to a second block; every core named SubS_IO_SR.Block61 gets it too.
        For Each SimCore3 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore3, "outp", "D19in_Con_t_Flash_Period", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        ' Base constructor takes the control before the name.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("14dce0f2-e4ef-48d9-b011-9a49617a89fe")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("61d6d484-f7ea-41d8-8ede-8f7fcc17cfce")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        ''' <summary>
        ''' This port carries Integer values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL10_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace
