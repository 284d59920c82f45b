' Connects operator input controls to simulation blocks. Each core class wraps one control and
' exposes its value on a single typed output port named outp. On Bind, that port is wired to a
' named input of every simulation core called SubS_LC_SR.Block9 or SubS_LC_SR.Block6. Construction
' must come before Bind, because the constructor creates the port that Bind refers to by name.
' Boolean sliders feed Boolean ports, the combo box feeds a String port and the integer boxes feed
' Integer ports, each owned by a partial control class that implements OISimDevice.
Imports System.ComponentModel
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage

#Region "Input_Boolean"

#Region "Input_D_31_T_B_BoolSlider"

''' <summary>
''' Simulation core for the D31 slider; its outp port carries a Boolean to the
''' D31in_Obstacle_Detection_State input of Block9.
''' </summary>
Public Class In_F_LC_D31_BoolSlider_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Rebinds from scratch: UnBind runs first, then each core the sim master returns under the
    ''' given name gets a link from outp to the named input. If no core has that name the loop body
    ''' never runs and outp stays unbound; if several do, outp is bound to each of them. Binding
    ''' problems are handed to BindPort together with ErrList rather than thrown here.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block9")
            Call Me.BindPort(s, "outp", "D31in_Obstacle_Detection_State", ErrList)
        Next

    End Sub

    ''' <summary>
    ''' N is the device name and D the control whose value the port publishes; the base constructor
    ''' takes them in the reverse order, D then N.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("4de053ef-0119-4862-ae88-c196cfb24e93")

        ' P is declared As Object, so the SetStudioId call below is late-bound and resolved at run
        ' time. D is typed as the plain BoolSlider but the port parameter wants In_F_LC_D31, a
        ' narrowing conversion that works only when D really is an In_F_LC_D31 and otherwise
        ' raises an InvalidCastException.
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        ' The port is not kept in a field; Bind reaches it only through the string outp, so that
        ' name and the one passed to BindPort have to stay identical.
        Call P.SetStudioId("b4af8bdf-d0c3-4873-b00d-d084e645de2f")

    End Sub

    ''' <summary>
    ''' Boolean-typed port; the type argument fixes the kind of value the slider can publish to the
    ''' bound input.
    ''' </summary>
    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D31)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D31
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#Region "Input_D_32_T_B_BoolSlider"

''' <summary>
''' Same pattern as D31, here feeding the D32in_LCPF_Failure_State input of Block9.
''' </summary>
Public Class In_F_LC_D32_BoolSlider_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block9")
            Call Me.BindPort(s, "outp", "D32in_LCPF_Failure_State", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("e16b35ff-9609-4ec8-8b06-a48cd2de0c0b")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("9fc58eb5-09af-48e6-b5f9-24f3233051a6")

    End Sub

    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D32)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D32
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#Region "Input_D_33_T_Monitoring_Combobox"

''' <summary>
''' Combo box variant: the selected monitoring state leaves through a String port bound to Block9's
''' D33in_Monitoring_State input.
''' </summary>
Public Class In_F_LC_D33_InputComboBox_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block9")
            Call Me.BindPort(s, "outp", "D33in_Monitoring_State", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("f21d99f8-12b8-41e2-b588-45674281b30b")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("f2d30af4-f414-4e09-b5fd-a41cb51f10c5")

    End Sub

    ''' <summary>
    ''' String rather than Boolean port, since this core wraps an InputComboBox instead of a slider.
    ''' </summary>
    Public Class OutputPort_outp : Inherits OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D33)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D33
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#End Region

#Region "Input_IB"

#Region "Input_D_61_T_S_TextBox"

''' <summary>
''' Integer box D61 binds to Block6 input D54in_Con_tmax_Closure_Time; the target is chosen only by
''' the strings in Bind, not by the number in the class name.
''' </summary>
Public Class In_F_LC_D61_InputIntegerBox_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            Call Me.BindPort(s, "outp", "D54in_Con_tmax_Closure_Time", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("1d82141b-15b2-464f-82f1-49d3751d6db3")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("76d4ab70-9498-42e7-b663-2522e45e2329")

    End Sub

    ''' <summary>
    ''' Integer port; Block6 receives whatever Integer value the InputIntegerBox publishes.
    ''' </summary>
    Public Class OutputPort_outp : Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D61)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D61
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#Region "Input_D_62_T_S_TextBox"

''' <summary>
''' D62 feeds Block6's D56in_Con_t_PDI_Con_Loss_Deactivation_Delay input through an Integer port.
''' </summary>
Public Class In_F_LC_D62_InputIntegerBox_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            Call Me.BindPort(s, "outp", "D56in_Con_t_PDI_Con_Loss_Deactivation_Delay", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("0370c2b9-55f5-491e-93e0-3a1f06f609e3")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("2a9f5eb6-2428-4c6a-b782-fb84c3557b21")

    End Sub

    Public Class OutputPort_outp : Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D62)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D62
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#End Region

#Region "Input_Boolean"

#Region "Input_D_63_T_B_BoolSlider"

''' <summary>
''' Boolean slider bound to Block6 rather than Block9, targeting D63in_Con_Use_Closure_Time on the
''' same block as the integer closure time fed by D61.
''' </summary>
Public Class In_F_LC_D63_BoolSlider_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            Call Me.BindPort(s, "outp", "D63in_Con_Use_Closure_Time", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("c8438016-7e5b-4c43-80f8-3b7ae9ca5a92")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("092bbe7d-f7ad-404f-95da-644659b6da82")

    End Sub

    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D63)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D63
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#Region "Input_D_64_T_B_BoolSlider"

''' <summary>
''' Boolean slider for Block6's D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay input, on the same
''' block as the integer delay fed by D62.
''' </summary>
Public Class In_F_LC_D64_BoolSlider_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            Call Me.BindPort(s, "outp", "D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("c539a7d4-1f61-4a02-bb2f-d3196a0474ba")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("06093cfa-d596-448d-8a73-4151e2d69265")

    End Sub

    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D64)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D64
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#Region "Input_D_66_T_B_BoolSlider"

''' <summary>
''' D66 returns to Block9, binding to D109in_Con_Use_Obstacle_Detection on the same block as the D31
''' obstacle detection state.
''' </summary>
Public Class In_F_LC_D66_BoolSlider_In_SubS_LC_SR : Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim s As OSimDeviceCore = Nothing

        Call Me.UnBind()
        For Each s In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block9")
            Call Me.BindPort(s, "outp", "D109in_Con_Use_Obstacle_Detection", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("ad5530eb-341d-49b0-98b7-8e17882f81b9")

        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("3fc0aede-555d-43b6-8d88-3f2b48f097eb")

    End Sub

    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)

        ''' <summary>
        ''' As with every port here, the owner parameter names the concrete partial control class,
        ''' so the control given to the core constructor must be an In_F_LC_D66.
        ''' </summary>
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_LC_D66)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_F_LC_D66
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Implements SySimFWEK.ISimDevice"

#Region "SimCore Management"

#End Region

#End Region

End Class

#End Region

#End Region

End Namespace
