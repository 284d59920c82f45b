Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This is the SimCore for the BlockType "InputComboBox"
''' </summary>
Public Class In_BL1_DT300_1_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Starts from no bindings, so a repeated Bind does not add duplicate connections.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()
        ' Feeds input d31in_Required_Channel_State1 of every core named SubS_IO_SR.Block11. The
        ' sibling core below feeds d32in_Required_Channel_StateN of the same block, so the two
        ' combo boxes must stay on distinct inputs.
        For Each SimCore1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block11")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore1, "outp", "d31in_Required_Channel_State1", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        ' Base constructor takes the control first, then the name.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("baadc7bc-46e2-4da2-aff2-f9d5140bc776")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("dc418d7b-5c74-493f-94b5-fcfe7c1199e4")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        ''' <summary>
        ''' This port carries String values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL1_DT300_1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItemAttribute(True)> _
Public Class In_BL1_DT300_1
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL1_DT300_1:InputComboBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Created on the first call only; the same core is returned afterwards.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL1_DT300_1_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL1_DT300_1", Me)

            ' Sets every SimCore property on the base types, matched in any case or visibility, to
            ' this core so inherited code shares it.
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
            ' The name here must equal the port name created in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
''' <summary>
''' This is the SimCore for the BlockType "InputComboBox"
''' </summary>
Public Class In_BL1_DT300_2_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Clears earlier bindings so rebinding does not duplicate links.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()
        ' Same target block as In_BL1_DT300_1, but a different input. If no core named
        ' SubS_IO_SR.Block11 exists, nothing is bound.
        For Each SimCore1 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block11")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore1, "outp", "d32in_Required_Channel_StateN", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        ' Base constructor order is control, then name.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("9ae189d4-2b79-4a6e-a3ae-18899ca2ce00")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("46565a4e-d4d3-4867-b9f3-cb3b21ad6c9d")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        ''' <summary>
        ''' This port carries String values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL1_DT300_2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

<ToolboxItemAttribute(True)> _
Public Class In_BL1_DT300_2
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL1_DT300_2:InputComboBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is built once and reused on later calls.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL1_DT300_2_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL1_DT300_2", Me)

            ' Assigns the core to each SimCore property on the base types, in any case or
            ' visibility.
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
            ' "outp" must match the port name used in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
End Namespace
