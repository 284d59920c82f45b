Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class D49
    Implements OISimDevice

    ''' <summary>
    ''' Stays Nothing until the first GetSimCore call, so outp is not linked before then.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Dim LastScanTime As TimeSpan
    Private _SySimTooltip As String = "D49:BoolSlider"

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set
            _SySimTooltip = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the first call builds the core; later calls return it unchanged. The "outp" cast must
    ''' match the Boolean port in D49_BoolSlider_In_SubS_TDS, or it throws.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        'The explicit cast is needed to avoid a program crash when compiling in VB.net.
        If SimCore Is Nothing Then
            ' The "SubS_TDS.<control>" name is the form Bind methods pass to GetAllSimCoreNamed.
            SimCore = New D49_BoolSlider_In_SubS_TDS("SubS_TDS.D49", Me)
            ' in SimGUI we need to propagate the SimCore also to the father class so SySim can see that the control has a SimCore
            ' can be sure that each standard control has a SimCore Property inherited from its standard root
            ' but we cannot do it directly with Mybase.SimCore since we have redefined a Protected Overridable SimCore Property and Mybase doesn't see overridden methods 
            ' the only way is through reflection and find the root of VB.net inheritance (the standard control) and set its SimCore property
            Dim aType As Type = Me.GetType()
            Do While aType.BaseType IsNot Nothing
                ' Every ancestor with a property named SimCore, in any case, gets the core, not
                ' only the root. GetProperty throws if one type has two such matches.
                Dim _SimCore As System.Reflection.PropertyInfo = aType.BaseType.GetProperty("SimCore",
                                                                                            Reflection.BindingFlags.IgnoreCase Or
                                                                                            Reflection.BindingFlags.Instance Or
                                                                                            Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If _SimCore IsNot Nothing Then
                    ' Throws if that property has no setter or cannot hold an OSimDeviceCore.
                    _SimCore.SetValue(Me, SimCore)
                End If
                aType = aType.BaseType
            Loop
            'inp is a special property that Sysim searches for accessing the port
            ' the current assumption is that the first (and always unique)  output port has the name of the input port or "outp" 
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))
        End If
        Return SimCore
    End Function
End Class
End Namespace
