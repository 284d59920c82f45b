Imports System.Reflection
Imports System.Windows.Forms.Control
Imports EULYNX_Profile.Controls.InputComboBox
Imports EULYNX_Profile.Controls.OutputTextBox
Imports System.ComponentModel
Imports SySimFWK

'===============================================================================
'	ConnectorType:COMBO BOX
'===============================================================================


'===============================================================================
'	Core: Out_BL7_D1_InputComboBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the Out_BL7_D1 control, created by GetSimCore. It owns one string output port, "outp",
''' which it binds to Block7's D11in_State_RIC.
''' </summary>
Public Class Out_BL7_D1_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Existing bindings are cleared first, so calling Bind again replaces the connections
        ' instead of adding to them.
        Me.UnBind()

        'Bind con il segnale : Out_BL7_D1.outp -> SubS_IO_SR.Block7.D11in_State_RIC
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block7")
            ' This runs once for every core named "SubS_IO_SR.Block7". If there is none, outp
            ' stays unbound. If there are several, the same port is bound to each of them.
            Me.BindPort(DestCore, "outp", "D11in_State_RIC", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must actually be an Out_BL7_D1, because OutputPort_outp takes that narrower type as its
    ''' owner. Any other InputComboBox fails that conversion at run time.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        ' The base constructor takes the device first and the name second, the reverse order of
        ' this constructor's own parameters.
        MyBase.New(D, N)
        Me.SetStudioId("85cddb1f-b260-47cc-8400-c01d92e80a1f")   'Id dell'elemento Core nel SySimStudio

        ' The port is not kept in a field. It is reached later only by its name, so "outp" here
        ' must match the name used in Bind and in GetOutPorts.
        Dim SySimPort = New OutputPort_outp("outp", Me, D)
        SySimPort.SetStudioId("f7833286-3146-4c67-a4c5-aab809619d67")
    End Sub
    '================================================================================
    'Inner Class: InputComboBox OutputPort Inner Class 
    '================================================================================
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        ''' <summary>
        ''' The owner is typed as the concrete control, so this port can be attached to an
        ''' Out_BL7_D1 only.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_BL7_D1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: Out_BL7_D1
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox, so it can be placed on the I/O panel.
''' </summary>
<ToolboxItem(True)>
Public Class Out_BL7_D1
    Inherits InputComboBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    ''' <summary>
    ''' Shown in the designer property grid under "SySim". The default text is the control name
    ''' followed by its base control type.
    ''' </summary>
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Out_BL7_D1:InputComboBox"

    ''' <summary>
    ''' The core is created on the first call only. Every later call returns that same instance, and
    ''' with it the same core name and ports.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_BL7_D1_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL7_D1", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            ' The search starts at the base type, so this class's own SimCore, which has just been
            ' assigned, is skipped. Only the inherited ones are filled.
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                ' IgnoreCase lets a base property spelled with different casing still match. The
                ' property must accept an OSimDeviceCore, or SetValue throws.
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    ' GetProperty also returns inherited properties, so the same property may be
                    ' found again at each higher level. It is then set to the same core each time,
                    ' up to Object.
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            outp = SimCore.GetOutPorts("outp")
        End If

        ' Once a core exists, this returns it unchanged on every call.
        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: Out_BL7_D2_InputComboBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the Out_BL7_D2 control. Its output port "outp" is bound to Block7's D22in_State_VIC.
''' </summary>
Public Class Out_BL7_D2_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Clearing first keeps repeated Bind calls from stacking connections.
        Me.UnBind()

        'Bind con il segnale : Out_BL7_D2.outp -> SubS_IO_SR.Block7.D22in_State_VIC
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block7")
            ' This binds to every core named "SubS_IO_SR.Block7", and to none if no such core
            ' exists.
            Me.BindPort(DestCore, "outp", "D22in_State_VIC", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an Out_BL7_D2, the owner type required by OutputPort_outp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("ddd87eef-ef5d-4a57-a6e4-c61bdcd120c6")   'Id dell'elemento Core nel SySimStudio

        ' "outp" must match the name used in Bind and GetOutPorts.
        Dim SySimPort = New OutputPort_outp("outp", Me, D)
        SySimPort.SetStudioId("1d5336b0-dd01-42cc-8a22-bf314585c6f6")
    End Sub
    '================================================================================
    'Inner Class: InputComboBox OutputPort Inner Class 
    '================================================================================
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_BL7_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: Out_BL7_D2
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class Out_BL7_D2
    Inherits InputComboBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Out_BL7_D2:InputComboBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards. See GetSimCore in Out_BL7_D1
    ''' for the property walk.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_BL7_D2_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL7_D2", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            ' The walk starts above this class, whose own SimCore is already set.
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            outp = SimCore.GetOutPorts("outp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: Out_BL7_D3_InputComboBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the Out_BL7_D3 control. Its output port "outp" is bound to Block7's
''' D4in_Con_Channel_Type.
''' </summary>
Public Class Out_BL7_D3_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Clearing first keeps repeated Bind calls from stacking connections.
        Me.UnBind()

        'Bind con il segnale : Out_BL7_D3.outp -> SubS_IO_SR.Block7.D4in_Con_Channel_Type
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block7")
            ' This binds to every core named "SubS_IO_SR.Block7", and to none if no such core
            ' exists.
            Me.BindPort(DestCore, "outp", "D4in_Con_Channel_Type", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an Out_BL7_D3, the owner type required by OutputPort_outp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("6c8ec433-5dfc-4a15-a25c-dbcea9cda8a8")   'Id dell'elemento Core nel SySimStudio

        ' "outp" must match the name used in Bind and GetOutPorts.
        Dim SySimPort = New OutputPort_outp("outp", Me, D)
        SySimPort.SetStudioId("6d319698-21fd-4d0b-8a5e-598f9bfa1550")
    End Sub
    '================================================================================
    'Inner Class: InputComboBox OutputPort Inner Class 
    '================================================================================
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_BL7_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: Out_BL7_D3
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class Out_BL7_D3
    Inherits InputComboBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Out_BL7_D3:InputComboBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_BL7_D3_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL7_D3", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            ' The walk starts above this class, whose own SimCore is already set.
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            outp = SimCore.GetOutPorts("outp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT1_1_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT1_1 text box. It owns one string input port, "inp", and has no output of its
''' own.
''' </summary>
Public Class S_IO_DT1_1_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT1_1, because InputPort_inp takes that narrower type as its owner.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("dc0c41be-5435-435a-ad81-7613dc882663")   'Id dell'elemento Core nel SySimStudio

        ' The port is reached later only by the name "inp", through GetInPorts, so both names must
        ' match.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("6fd40437-19a4-42d4-9975-09285734646f")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        ''' <summary>
        ''' The owner is typed as the concrete control, so this port can be attached to an
        ''' S_IO_DT1_1 only.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT1_1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: S_IO_DT1_1
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class S_IO_DT1_1
    Inherits OutputTextBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_IO_DT1_1:OutputTextBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards, under the fixed name
    ''' "SubS_IO_SR.S_IO_DT1_1".
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_DT1_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT1_1", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            ' The walk starts above this class, whose own SimCore is already set.
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            inp = SimCore.GetInPorts("inp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT1_2_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT1_2 text box, with one string input port "inp".
''' </summary>
Public Class S_IO_DT1_2_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT1_2, the owner type required by InputPort_inp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("d782350a-396e-4104-81c8-43ff6c2d6dfd")   'Id dell'elemento Core nel SySimStudio

        ' "inp" must match the name passed to GetInPorts.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("32866440-0554-4b6a-9627-092752ad9427")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT1_2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: S_IO_DT1_2
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class S_IO_DT1_2
    Inherits OutputTextBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_IO_DT1_2:OutputTextBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_DT1_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT1_2", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            inp = SimCore.GetInPorts("inp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT2_1_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT2_1 text box, with one string input port "inp".
''' </summary>
Public Class S_IO_DT2_1_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT2_1, the owner type required by InputPort_inp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("3d8efd3f-adce-4a0a-a6d5-cac424860937")   'Id dell'elemento Core nel SySimStudio

        ' "inp" must match the name passed to GetInPorts.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("605d70fa-c400-4f32-83ee-21d0f6e0037a")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT2_1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: S_IO_DT2_1
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class S_IO_DT2_1
    Inherits OutputTextBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_IO_DT2_1:OutputTextBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_DT2_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT2_1", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            inp = SimCore.GetInPorts("inp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT2_2_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT2_2 text box, with one string input port "inp".
''' </summary>
Public Class S_IO_DT2_2_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT2_2, the owner type required by InputPort_inp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("1cf04a11-3747-48ba-b4ab-55ec89f53fba")   'Id dell'elemento Core nel SySimStudio

        ' "inp" must match the name passed to GetInPorts.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("9651c4bb-a47e-4e29-a3fb-8265898911a6")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT2_2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: S_IO_DT2_2
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class S_IO_DT2_2
    Inherits OutputTextBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_IO_DT2_2:OutputTextBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_DT2_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT2_2", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            inp = SimCore.GetInPorts("inp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT4_1_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT4_1 text box, with one string input port "inp".
''' </summary>
Public Class S_IO_DT4_1_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT4_1, the owner type required by InputPort_inp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("a88be4d5-1a28-4b5c-877d-ae8174849a40")   'Id dell'elemento Core nel SySimStudio

        ' "inp" must match the name passed to GetInPorts.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("d8f403ad-9bfd-449a-87c6-230c02664106")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT4_1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

'===============================================================================
'	DeviceControl: S_IO_DT4_1
'===============================================================================
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This makes the control appear in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class S_IO_DT4_1
    Inherits OutputTextBox
    Implements OISimDevice

	'-----------------------------------------------------------------
    'Il Core associato al controllo
    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan
	
    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_IO_DT4_1:OutputTextBox"

    ''' <summary>
    ''' The core is created on the first call and reused afterwards.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_DT4_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT4_1", Me)

            'Inizializza le proprieta' del Control con il riferimento al SimCore appena creato.
            'in modo da consentire la risoluzione dei riferimenti ai vari Port.
            'NB: le proprieta' sono ereditate da ClassControlBase e DEVONO essere di nome SimCore e di tipo OSimDeviceCore
            Dim curr As Type = Me.GetType()
            Dim parent As Type = curr.BaseType
            Do While parent IsNot Nothing
                Dim SimCorePrp As PropertyInfo = parent.GetProperty("SimCore", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If SimCorePrp IsNot Nothing Then
                    SimCorePrp.SetValue(Me, SimCore, Nothing)
                End If
                parent = parent.BaseType
            Loop

            'Inizializza le proprieta' dei devices (Port)
            inp = SimCore.GetInPorts("inp")
        End If

        GetSimCore = SimCore
    End Function
End Class
End Namespace
'===============================================================================
'	Core: S_IO_DT4_2_OutputTextBox_In_SubS_IO_SR
'===============================================================================
'Core per la connessione dei dispositivi fisici al sistema
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Core of the S_IO_DT4_2 text box, with one string input port "inp".
''' </summary>
Public Class S_IO_DT4_2_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Bind only clears earlier bindings. This core opens no connection itself.
        Me.UnBind()

    End Sub

    ''' <summary>
    ''' D must be an S_IO_DT4_2, the owner type required by InputPort_inp.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("5696261f-b2ce-4a66-a145-1c9413b66ffd")   'Id dell'elemento Core nel SySimStudio

        ' "inp" is the name by which the port is looked up later.
        Dim SySimPort = New InputPort_inp("inp", Me, D)
        SySimPort.SetStudioId("c6365fcd-da4e-4dec-a115-a94008be0e2d")
    End Sub
    '================================================================================
    'Inner Class: OutputTextBox InputPort Inner Class 
    '================================================================================
    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_IO_DT4_2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace
