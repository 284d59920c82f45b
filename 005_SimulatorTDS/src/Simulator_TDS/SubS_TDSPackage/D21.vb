' Pairs a simulation core with the D21 slider control: D21.GetSimCore builds the core lazily, the
' core's constructor registers a Boolean port named outp that the control reads back, and Bind
' wires that port to input D21in_Con_Use_FC_U on each core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D21_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        ' If no core is named SubS_TDS.F3, the loop binds nothing and this method adds nothing to
        ' ErrList itself.
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D21in_Con_Use_FC_U", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("a3c07159-8958-4ffb-a2b5-2a34ab8edf3b")
        Dim P As Object
        ' GetOutPorts and BindPort look the port up by this same outp name; D must really be a D21
        ' for the conversion to PortOwner to succeed.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("37d65065-539f-4880-9128-59bc14558b37")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class D21
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "D21:BoolSlider"
    ''' <summary>
    ''' Tooltip to be displayed in the Simulator
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Overloads Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created once and kept in SimCore, so repeated calls return the same instance
        ' named SubS_TDS.D21.
        If Me.SimCore Is Nothing Then
            Me.SimCore = New D21_BoolSlider_In_SubS_TDS("SubS_TDS.D21", Me)
            Dim ThisType As Type = Me.GetType
            Dim t As Type = ThisType.BaseType
            While t IsNot Nothing
                ' Starting one level up, every ancestor with a SimCore property of any visibility,
                ' matched ignoring case, is assigned this same core so base-class code works with
                ' it too.
                Dim pi As Reflection.PropertyInfo = t.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic _
                                                            Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                t = t.BaseType
            End While
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class
End Namespace
