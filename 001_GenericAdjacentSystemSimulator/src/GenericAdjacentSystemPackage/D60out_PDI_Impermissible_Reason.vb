Option Explicit On

Namespace GenericAdjacentSystemPackage

#Region "OSimControlCore Declaration"


    ''' <summary>
    '''         <para>This Class is needed by the Software system to acces the Simulation infrastructure in order to assemble the compound after study object and to bind it to its surrounding. This is part of the Core System.</para>
    ''' </summary>
    Public Class D60out_PDI_Impermissible_Reason_OutputTextBox_In_GenericAdjacentSystem
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' overriden OSimDeviceCore Bind is called to bind it to its surrounding
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            ' Only clears earlier bindings, because this block has a single input and makes no
            ' bindings of its own. In the shown blocks, bindings are made from the output side
            ' onto a core's "inp" port.
            MyBase.UnBind()

        End Sub


        ''' <summary>
        ''' The base constructor takes the owner first and the name second. D is handed to the port
        ''' as a D60out_PDI_Impermissible_Reason. With Option Strict off this narrows implicitly and
        ''' throws at run time for any other OutputTextBox.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            Me.SetStudioId("b2a920f3-bbe2-471d-99fb-0b1eeef5be64")
            Dim OBJ As Object
            OBJ = New InputPort_inp("inp", Me, D) : OBJ.SetStudioId("449e6297-be60-48f0-8f1c-a8da87d41d11")
        End Sub

        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D60out_PDI_Impermissible_Reason)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
#End Region

#Region "OSimControl Definition"


    ''' <summary>
    '''         <para>This Class represents the auto-layted graphical proeprties as well as the real simulated control with its ongoing simulation functionality. This is part of the Core System.</para>
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class D60out_PDI_Impermissible_Reason
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Public Sub New()
            MyBase.New

            _SySimTooltip = "D60out_PDI_Impermissible_Reason:OutputTextBox"
        End Sub

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        Private _SySimTooltip As String

        Private LastScanTime As TimeSpan

        <System.ComponentModel.CategoryAttribute("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property
        ''' <summary>
        '''         <para>This Function translates this graphical control into its runnig Type GenericAdjacentSystemPackage.D60out_PDI_Impermissible_Reason_OutputTextBox_In_GenericAdjacentSystem, which is the real work horse.</para>
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                ' Built once and reused. Other blocks can find this core only by this exact name
                ' through GetAllSimCoreNamed.
                SimCore = New D60out_PDI_Impermissible_Reason_OutputTextBox_In_GenericAdjacentSystem("GenericAdjacentSystem.D60out_PDI_Impermissible_Reason", Me)

                ' Gives every SimCore property on the base types this same core, so base members
                ' do not see Nothing.
                Dim CurrentType As Type = Me.GetType.BaseType
                While (CurrentType IsNot Nothing)
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                    If (SimCoreProperty IsNot Nothing) Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    CurrentType = CurrentType.BaseType
                End While
                ' "inp" must match the name the port was given in the core's constructor.
                Me.inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function






    End Class

#End Region


End Namespace
