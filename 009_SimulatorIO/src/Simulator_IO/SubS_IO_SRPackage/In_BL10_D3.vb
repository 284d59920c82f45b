Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItemAttribute(True)> _
Public Class In_BL10_D3
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL10_D3:InputComboBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Created only once; repeated calls return the existing core without rebuilding ports.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL10_D3_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL10_D3", Me)

            ' Pushes the new core into every SimCore property found on the base types, whatever
            ' its case or visibility, so inherited code works on this same instance.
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
            ' Looks up the port by the name given to OutputPort_outp in the core's constructor;
            ' both must stay "outp".
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
''' <summary>
''' This is the SimCore for the BlockType "InputIntegerBox"
''' </summary>
Public Class In_BL10_D5_InputIntegerBox_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' UnBind runs first so each Bind starts from no connections rather than adding to earlier
    ''' ones.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore2 As OSimDeviceCore
        SimCore2 = Nothing
        MyBase.UnBind()
        ' Links "outp" to input D18in_Con_t_Flash_Duty_Cycle on every core named
        ' SubS_IO_SR.Block61; if none exists, nothing is bound. Binding problems are reported
        ' through ErrList.
        For Each SimCore2 In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            '**Connect Inputs from Function Block
            Me.BindPort(SimCore2, "outp", "D18in_Con_t_Flash_Duty_Cycle", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        ' Base constructor order is control, then name.
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("bd8199f0-628c-471f-bacc-b57ba3bf334d")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("ee39c00d-b289-45cb-933e-09a236d970c8")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        ''' <summary>
        ''' This port carries Integer values.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL10_D5)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace
