Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This is the SimCore for the BlockType "BoolSlider"
''' </summary>
Public Class In_BL1_D24__BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Clears old connections before binding, so a repeated Bind starts empty.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()
        ' Every core named SubS_IO_SR.Block12 gets this port on input D24in_Con_Flashing; with no
        ' such core, nothing is bound.
        For Each SimCore1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block12")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore1, "outp", "D24in_Con_Flashing", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        ' Base constructor order is control, then name, the reverse of this constructor's
        ' parameters.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("9d037627-1954-48fe-a5b1-a1f10582d4c5")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("734c06b7-1f52-45ee-a52f-672c8f44a74d")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        ''' <summary>
        ''' This port carries Boolean values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL1_D24_)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItemAttribute(True)> _
Public Class In_BL1_D24_
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL1_D24_:BoolSlider"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is made once; later calls skip creation and port lookup.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL1_D24__BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL1_D24_", Me)

            ' Writes the core into each SimCore property found on the base types, whatever its
            ' case or visibility, so base-class code sees it.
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
            ' "outp" must match the port name registered in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
End Namespace
