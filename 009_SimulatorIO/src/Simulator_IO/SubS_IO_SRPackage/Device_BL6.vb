' Defines six simulator devices, four BoolSlider controls and two InputComboBox controls, each
' with a core that owns a single outp port. The port is Boolean for the sliders and String for the
' combo boxes. GetSimCore creates the core once, names it from the control type's namespace plus a
' fixed suffix and reads back its outp port. The sliders also push the core into the first SimCore
' property found by reflection. The four slider cores bind outp to different named ports of every
' SubS_IO_SR.Block159 core before calling the base UnBind. The combo-box cores bind nothing.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6_D100
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D100:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name comes from the runtime type's namespace, so a subclass declared elsewhere
            ' changes it. For a type whose namespace is Simulator_IO.SubS_IO_SRPackage the name is
            ' Simulator_IO.SubS_IO_SRPackage.In_BL6_D100.
            SimCore = New In_BL6_D100_BoolSlider_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D100", Me)
            ' The For runs exactly once, with nCore equal to 0.
            For nCore = 0 To 0
                ' Starts at the control's own type, so a SimCore property declared or inherited
                ' there is found on the first pass.
                Dim BaseType As Type = Me.GetType()
                While BaseType IsNot Nothing
                    ' There is no IgnoreCase flag, so only a property spelled exactly SimCore
                    ' matches. NonPublic appears twice in the Or, which changes nothing.
                    Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If prop IsNot Nothing Then
                        prop.SetValue(Me, SimCore, Nothing)
                        ' Exit While stops at the first match, so SetValue runs at most once per
                        ' GetSimCore. With no match on any type, the core is kept only in the
                        ' field.
                        Exit While
                    End If
                    BaseType = BaseType.BaseType
                End While
            Next
            ' Read after the reflection step; the string must match the port name used in the core
            ' constructor.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D100_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D100_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' D is typed as the concrete control, so passing it to the port constructor needs no run-time
    ''' narrowing.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As In_BL6_D100)
        MyBase.New(D, N)

        SetStudioId("d356eb23-3173-4a9c-b779-69207f90010d")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        ' CallByName invokes SetStudioId on the Object-typed port by name at run time, passing the
        ' identifier string as its single argument.
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "65a3e878-74d8-4d7a-a4ed-fa44a58cd34b")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D100)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        ' Lookup and binding happen before MyBase.UnBind in this method. Each core named
        ' SubS_IO_SR.Block159 gets one link, and an empty list makes none.
        Dim block159List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block159")
        For Each El_ In block159List
            BindPort(El_, "outp", "D1out_Detection_Point_Setting_ID", ErrList)
        Next

        MyBase.UnBind()

    End Sub

End Class


Partial Public Class In_BL6_D1
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D1:InputComboBox"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' No reflection step here: the combo-box control keeps the core only in its own
            ' SimCore field and then fetches outp.
            SimCore = New In_BL6_D1_InputComboBox_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D1", Me)
            Me.outp = SimCore.GetOutPorts("outp") ' Add here fictitious port to manage Data

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D1_InputComboBox_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D1_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' The port is created with the control as owner and is reachable later only through the core,
    ''' under the name outp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As In_BL6_D1)
        MyBase.New(D, N)

        ' The core's own studio id is set before the port is created; the port's id is set right
        ' after, through CallByName.
        SetStudioId("8f79aec1-7caf-4c53-b4e7-883f4921667c")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "e2c531d6-59d0-4d06-9256-e0c41b98e4db")
    End Sub

    ''' <summary>
    ''' OOutputPort(Of String) here, against Of Boolean for the slider devices in this file.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    ''' <summary>
    ''' Declares El_ but makes no BindPort call and does not call UnBind, so this method never
    ''' connects the core's outp.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

    End Sub

End Class

Partial Public Class In_BL6_D2
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D2:InputComboBox"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Same as D1: the core is named from the namespace plus .In_BL6_D2, and only outp is
            ' fetched.
            SimCore = New In_BL6_D2_InputComboBox_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D2", Me)
            Me.outp = SimCore.GetOutPorts("outp") ' Add here fictitious port to manage Data

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D2_InputComboBox_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D2_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As In_BL6_D2)
        MyBase.New(D, N)

        SetStudioId("36113045-50d3-45c1-a1b6-0f315ea66f7b")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "80ee3491-224b-4417-b0f7-c3770ebf8508")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D2)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    ''' <summary>
    ''' Like D1, Bind leaves the port unconnected and skips the base UnBind.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

    End Sub

End Class

Partial Public Class In_BL6_D4
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D4:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL6_D4_BoolSlider_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D4", Me)
            ' Same single-pass, stop-at-first-match reflection as In_BL6_D100.
            For nCore = 0 To 0
                Dim BaseType As Type = Me.GetType()
                While BaseType IsNot Nothing
                    Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If prop IsNot Nothing Then
                        prop.SetValue(Me, SimCore, Nothing)
                        Exit While
                    End If
                    BaseType = BaseType.BaseType
                End While
            Next
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D4_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D4_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' The constructor takes an In_BL6_D4, so the port owner is typed without a cast.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As In_BL6_D4)
        MyBase.New(D, N)

        SetStudioId("f77b72e9-4fb2-4220-bbeb-db0e82980b06")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "42252183-2a8c-45e8-9f7b-2c9064d34dba")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D4)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        ' Binds to the D4out_Detection_Point_Setting_type port of every Block159 core. ErrList is
        ' handed to each BindPort call, and UnBind follows the loop.
        Dim block159List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block159")
        For Each El_ In block159List
            BindPort(El_, "outp", "D4out_Detection_Point_Setting_type", ErrList)
        Next

        MyBase.UnBind()

    End Sub

End Class

Partial Public Class In_BL6_D5
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D5:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name is the namespace plus .In_BL6_D5; the If guard keeps later calls from
            ' replacing the core.
            SimCore = New In_BL6_D5_BoolSlider_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D5", Me)
            For nCore = 0 To 0
                Dim BaseType As Type = Me.GetType()
                While BaseType IsNot Nothing
                    Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If prop IsNot Nothing Then
                        prop.SetValue(Me, SimCore, Nothing)
                        Exit While
                    End If
                    BaseType = BaseType.BaseType
                End While
            Next
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D5_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D5_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Same pattern for D5, with its own pair of identifier strings.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As In_BL6_D5)
        MyBase.New(D, N)

        SetStudioId("ecb0244f-5a7f-44fd-b5e7-a9e7c310601c")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "1a46cb0d-0cc8-4075-98a6-a35f67456dae")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D5)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        ' Every Block159 core found gets a link, so two cores with that name mean two links from
        ' this one outp.
        Dim block159List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block159")
        For Each El_ In block159List
            BindPort(El_, "outp", "D5out_Detection_Point_Setting_commanded_sight_distance", ErrList)
        Next

        MyBase.UnBind()

    End Sub

End Class

Partial Public Class In_BL6_D6
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL6_D6:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' As with D5, the core is built only while SimCore is Nothing, and outp is fetched
            ' after the reflection pass.
            SimCore = New In_BL6_D6_BoolSlider_In_SubS_IO_SR(Me.GetType().Namespace & ".In_BL6_D6", Me)
            For nCore = 0 To 0
                Dim BaseType As Type = Me.GetType()
                While BaseType IsNot Nothing
                    Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If prop IsNot Nothing Then
                        prop.SetValue(Me, SimCore, Nothing)
                        Exit While
                    End If
                    BaseType = BaseType.BaseType
                End While
            Next
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL6_D6_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL6_D6_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' D is an In_BL6_D6 and is handed straight to the port.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As In_BL6_D6)
        MyBase.New(D, N)

        SetStudioId("098fdb67-f6a1-47be-a030-508fcdb08c82")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "d2f90cd8-b6b7-4a17-aa60-0f19b8755fb9")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL6_D6)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        ' The last of four slider devices that feed Block159, each on its own port; like the
        ' others, it calls UnBind only after binding.
        Dim block159List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block159")
        For Each El_ In block159List
            BindPort(El_, "outp", "D6out_Detection_Point_Setting_reversed_journey", ErrList)
        Next

        MyBase.UnBind()

    End Sub

End Class
End Namespace
