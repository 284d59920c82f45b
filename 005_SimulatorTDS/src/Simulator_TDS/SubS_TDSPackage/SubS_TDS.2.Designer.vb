Imports System.ComponentModel
Imports SySimFWK
Imports VBSimLibs
Imports SMSCommon

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_D23_BoolSlider_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)

            Call SetStudioId("2df07752-6b29-4bd0-b6c6-4e84575e0ec4")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("adc10a1e-3c72-40ee-b623-465782701f39")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D23)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D23
        Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D23:BoolSlider"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D23_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D23", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D3_InputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

            For Each SrcC In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")

                BindPort(SrcC, "outp", "D3in_Con_PDI_Version", ErrList)

            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("38122441-57a3-48e9-b429-782093fdc931")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("636bce2a-c639-4a24-8be7-71094c55374a")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D3
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D3:InputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D3_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D3", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D39_BoolSlider_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

            For Each SrcC In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")

                BindPort(SrcC, "outp", "D39in_Con_Last_PDI_Version", ErrList)

            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)

            Call SetStudioId("5f9408c6-3311-4a73-8b80-36389c31b29e")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("be14673b-84bc-4fc9-885c-26afb1466e5c")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D39)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D39
        Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D39:BoolSlider"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D39_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D39", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D3N_InputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

            For Each SrcC In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")

                BindPort(SrcC, "outp", "D3in_Con_PDI_Version", ErrList)

            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("a2bcbf72-854d-4074-8bcd-58931412130d")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("60d68e72-658c-47d7-8a2f-9cb4801590e3")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D3N)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D3N
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D3N:InputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D3N_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D3N", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D4_InputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

            For Each SrcC In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")

                BindPort(SrcC, "outp", "D4in_Con_Checksum_Data", ErrList)

            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("4c3611ab-34d6-426d-91cd-2185cd3d9668")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("0311b6ee-89fe-46e2-9bc9-7b159855a321")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D4
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D4:InputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D4_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D4", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D4N_InputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

            For Each SrcC In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")

                BindPort(SrcC, "outp", "D4in_Con_Checksum_Data", ErrList)

            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("bcb5b4f3-2da4-4a0e-9655-66d96a93c8e4")

            Call (New OutputPort_outp("outp", Me, D)).SetStudioId("fe4c1c11-3acb-4bc5-8c6a-cdcaccefba1f")

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D4N)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D4N
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D4N:InputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D4N_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D4N", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_d50_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("375b46da-1572-4256-93d5-dc0bfd0189a2")

            Call (New InputPort_inp("inp", Me, D)).SetStudioId("c892df51-ab36-45d6-b642-9b6e945f247f")

        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_d50)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_d50
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_d50:OutputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_d50_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_d50", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                inp = SimCore.GetInPorts("inp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_D50N_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("c581d423-ca3c-4ae9-9798-e2f991af4242")

            Call (New InputPort_inp("inp", Me, D)).SetStudioId("d213d87e-747f-42ee-9912-7bbffc22339b")

        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D50N)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

    <ToolboxItem(True)>
    Partial Public Class Gen_D50N
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim")>
        <Description("Control Tooltip")>
        Public Property SySimTooltip() As String = "Gen_D50N:OutputTextBox"


        Private LastScanTime As TimeSpan

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D50N_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_D50N", Me)

                Dim ObjC As Type = Me.GetType
                Dim TypC As Type = ObjC.BaseType

                Do While TypC IsNot Nothing
                    Dim prtyInfo As Reflection.PropertyInfo = TypC.GetProperty(
                        "SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or
                        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If prtyInfo IsNot Nothing Then
                        prtyInfo.SetValue(Me, SimCore, Nothing)
                    End If

                    TypC = TypC.BaseType
                Loop

                inp = SimCore.GetInPorts("inp")

            End If

            Return SimCore
        End Function
    End Class

    Public Class Gen_d51_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim SrcC As OSimDeviceCore = Nothing

            UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)

            Call SetStudioId("0e1c4573-d4ce-4abb-914e-c8cb2640b803")

            Call (New InputPort_inp("inp", Me, D)).SetStudioId("60651400-8368-4e97-aa04-98326238cc51")

        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_d51)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


    End Class

End Namespace
