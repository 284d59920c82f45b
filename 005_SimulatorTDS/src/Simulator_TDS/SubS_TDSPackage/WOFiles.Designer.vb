Option Strict Off
Option Explicit On

Imports System.Math
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    '*******************************************************************************
    '*******************************************************************************
    '************************** General Structures *********************************
    '******************************************************************************* 
    '******************************************************************************* 
#Region "D20_BoolSlider_In_SubS_TDS.vb"
Public Class D20_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("06e80ade-ebb6-4782-a420-ea35c22c473c")

        Call New OutputPort_outp("outp", Me, D).SetStudioId("f4ef4296-7571-472b-b8e3-59bedb21490a")


    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D20)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)

        Dim RemoteCore As OSimDeviceCore = Nothing

        MyBase.UnBind()

        For Each RemoteCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3") 'The namepath the target port           
            Call BindPort(RemoteCore, "outp", "D20in_Con_Use_FC_C", ErrList)
        Next


    End Sub

    'Add your own code as necessary
End Class
#End Region
#Region "D20.Vb"
<Global.System.ComponentModel.ToolboxItem(True)>
Public Class D20
    '---Attributes---
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    'Add your own elements as necessary

    Private LastScanTime As TimeSpan

    Public Sub New()
        MyBase.New()


    End Sub

    Protected Shadows WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "D20:BoolSlider"

    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore

        If SimCore Is Nothing Then
            SimCore = New D20_BoolSlider_In_SubS_TDS("SubS_TDS.D20", Me)

            Dim mytype = Me.GetType().BaseType
            While (mytype IsNot Nothing)
                Dim prop As Reflection.PropertyInfo = mytype.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If (prop IsNot Nothing) Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                mytype = mytype.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

    'Add your own code as necessary

End Class
#End Region

#Region "D21_BoolSlider_In_SubS_TDS.vb"
Public Class D21_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("a3c07159-8958-4ffb-a2b5-2a34ab8edf3b")

        Call New OutputPort_outp("outp", Me, D).SetStudioId("37d65065-539f-4880-9128-59bc14558b37")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D21)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)

        Dim RemoteCore As OSimDeviceCore = Nothing


        MyBase.UnBind()

        For Each RemoteCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3") 'The namepath the target port           
            Call BindPort(RemoteCore, "outp", "D21in_Con_Use_FC_U", ErrList)

        Next

    End Sub

    'Add your own code as necessary
End Class
#End Region
#Region "D21.Vb"
<Global.System.ComponentModel.ToolboxItem(True)>
Public Class D21
    '---Attributes---
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    'Add your own elements as necessary

    Private LastScanTime As TimeSpan

    Public Sub New()
        MyBase.New()


    End Sub

    Protected Shadows WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "D21:BoolSlider"

    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore

        If SimCore Is Nothing Then
            SimCore = New D21_BoolSlider_In_SubS_TDS("SubS_TDS.D21", Me)

            Dim mytype = Me.GetType().BaseType
            While (mytype IsNot Nothing)
                Dim prop As Reflection.PropertyInfo = mytype.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If (prop IsNot Nothing) Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                mytype = mytype.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")
        End If


        Return SimCore
    End Function

    'Add your own code as necessary

End Class
#End Region

#Region "D22_BoolSlider_In_SubS_TDS.vb"
Public Class D22_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("b7283ce1-e659-4b79-a602-bf1a8139f158")

        Call New OutputPort_outp("outp", Me, D).SetStudioId("778ff908-72d6-424e-8584-8563db2c8677")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D22)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)

        Dim RemoteCore As OSimDeviceCore = Nothing


        MyBase.UnBind()

        For Each RemoteCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3") 'The namepath the target port           
            Call BindPort(RemoteCore, "outp", "D22in_Con_Use_FC_P", ErrList)

        Next


    End Sub

    'Add your own code as necessary
End Class
#End Region
#Region "D22.Vb"
<Global.System.ComponentModel.ToolboxItem(True)>
Public Class D22
    '---Attributes---
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    'Add your own elements as necessary

    Private LastScanTime As TimeSpan

    Public Sub New()
        MyBase.New()


    End Sub

    Protected Shadows WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "D22:BoolSlider"

    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore

        If SimCore Is Nothing Then
            SimCore = New D22_BoolSlider_In_SubS_TDS("SubS_TDS.D22", Me)

            Dim mytype = Me.GetType().BaseType
            While (mytype IsNot Nothing)
                Dim prop As Reflection.PropertyInfo = mytype.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If (prop IsNot Nothing) Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                mytype = mytype.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

    'Add your own code as necessary

End Class
#End Region

#Region "D23_BoolSlider_In_SubS_TDS.vb"
Public Class D23_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("e3a5cf17-e042-48d3-a191-64f07c49acba")

        Call New OutputPort_outp("outp", Me, D).SetStudioId("7128abba-9e64-49c8-9cf8-bdefb7bf998a")


    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D23)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)

        Dim RemoteCore As OSimDeviceCore = Nothing


        MyBase.UnBind()

        For Each RemoteCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3") 'The namepath the target port           
            Call BindPort(RemoteCore, "outp", "D23in_Con_Use_FC_P_A", ErrList)

        Next

    End Sub

    'Add your own code as necessary
End Class
#End Region
#Region "D23.Vb"
<Global.System.ComponentModel.ToolboxItem(True)>
Public Class D23
    '---Attributes---
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    'Add your own elements as necessary

    Private LastScanTime As TimeSpan

    Public Sub New()
        MyBase.New()


    End Sub

    Protected Shadows WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "D23:BoolSlider"

    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore

        If SimCore Is Nothing Then
            SimCore = New D23_BoolSlider_In_SubS_TDS("SubS_TDS.D23", Me)

            Dim mytype = Me.GetType().BaseType
            While (mytype IsNot Nothing)
                Dim prop As Reflection.PropertyInfo = mytype.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If (prop IsNot Nothing) Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                mytype = mytype.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

    'Add your own code as necessary

End Class
#End Region

End Namespace
