' Pairs each display control in the TDS subsystem with a simulation core that owns one typed input
' port named "inp": one BoolIndicator, one integer output box and five text output boxes. Control
' starts in the control's GetSimCore, which builds the core on the first call and passes itself in
' as the device. The core constructor creates the port with that control as its owner and stamps
' fixed studio identifiers on both core and port. GetSimCore then uses reflection to push the new
' core into base-type SimCore properties, and fetches the port back into the control's inp member.
' Later calls return the cached core, so construction and port binding happen once per control.
Namespace Simulator_TDS.SubS_TDSPackage

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d76
        Inherits EULYNX_Profile.Controls.BoolIndicator.BoolIndicator

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' The core is built lazily. The first call constructs it with Me as the device. Later
        ''' calls skip the whole block and hand back the same instance, so the reflection pass and
        ''' the port binding run once per control.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d76_BoolIndicator_In_SubS_TDS("SubS_TDS.d76", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d76
                ' The walk starts at the base of the runtime type, so a SimCore declared by the
                ' runtime class itself is not visited. It climbs up to Object, whose BaseType is
                ' Nothing, which ends the loop.
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' These flags match a SimCore property of any letter case, public or not, on
                    ' instances. VB compiles WithEvents variables into properties, so a base
                    ' class's WithEvents SimCore is found here too. Two candidates on one type,
                    ' such as names differing only in case, make GetProperty throw
                    ' AmbiguousMatchException.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        ' GetProperty also returns inherited public and protected properties, so
                        ' the same property may be set again at each higher level. That only
                        ' repeats the same value. Afterwards every layer that exposes SimCore
                        ' refers to this one core object.
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    ' Stepping upward one level at a time guarantees termination, because every
                    ' chain of base types ends at Object.
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            ' If SimCore was already non-Nothing before the first call, nothing is built, and inp
            ' is not bound by this method.
            Return Me.SimCore
        End Function

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' The default tooltip is the class name and its base control type, separated by a colon.
        ''' The designer can replace it through the setter.
        ''' </summary>
        Private _SySimTooltip As String = "d76:BoolIndicator"
        ''' <summary>
        ''' Category and Description group the property under SySim and give it a caption in the
        ''' designer's property grid.
        ''' </summary>
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Simulation core for the d77 integer box. It creates a single Integer input port, and its
    ''' constructor must receive the d77 control it serves.
    ''' </summary>
    Public Class d77_OutputIntegerBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of Integer)
            ''' <summary>
            ''' PortOwner is typed as the concrete d77 class, not the base OutputIntegerBox, so the
            ''' port is tied to that generated control.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d77)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        ''' <summary>
        ''' D arrives typed as the base OutputIntegerBox, but it is passed on to InputPort_inp,
        ''' which expects a d77. That implicit narrowing conversion raises InvalidCastException when
        ''' D is not a d77. GetSimCore satisfies this by passing Me.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox)
            ' The base constructor takes the device first and the name second, the reverse of this
            ' constructor's parameter order.
            MyBase.New(D, N)
            ' This is the fixed identifier for the core. Every core and port in these blocks
            ' carries a distinct value, so a copied block needs fresh values for both.
            Me.SetStudioId("612ce0ec-cd94-412d-8a47-c1e688fb7973")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' newPort is declared As Object, so SetStudioId is bound late and resolved at run time
            ' against the port's actual type. A misspelt member surfaces only when this
            ' constructor runs, as MissingMemberException.
            newPort.SetStudioId("9c19e470-e98d-43d8-aec0-9a0076568a18")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d77
        Inherits EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Same lazy construction as d76. Here it creates the integer-box core, named by the
        ''' SubS_TDS prefix plus this class name.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d77_OutputIntegerBox_In_SubS_TDS("SubS_TDS.d77", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d77
                ' The walk begins above d77, so it reaches OutputIntegerBox and its ancestors but
                ' never d77's own SimCore field.
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            ' Inside the If, the inp member was filled by asking the core for the port named
            ' "inp", the same name the core constructor gave it. The two strings must stay
            ' identical for the lookup to find the port.
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Holds the core built by GetSimCore and stays Nothing until the first call. Because it is
        ''' WithEvents, it compiles to a protected property, which the reflection walk of any class
        ''' derived from d77 would find and overwrite.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' The tooltip text pairs this class name with the integer-box base type.
        ''' </summary>
        Private _SySimTooltip As String = "d77:OutputIntegerBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Core for the d79 text box. It has the same shape as the d77 core but uses a String port. The
    ''' cores for d80, d82, d83 and d84 below repeat it with their own class names and identifiers.
    ''' </summary>
    Public Class d79_OutputTextBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
            ''' <summary>
            ''' Because the owner is typed as d79, the OutputTextBox given to the core constructor
            ''' must be a d79 instance at run time.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d79)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        ''' <summary>
        ''' The text-box type of D accepts any OutputTextBox, yet only a d79 gets past the port
        ''' construction below.
        ''' </summary>
        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            ' The device goes first and the name second into the base, as in the integer-box core.
            MyBase.New(D, N)
            ' Identifier for this core only. The port gets its own value a few lines down.
            Me.SetStudioId("32b60025-7580-4912-8e72-5820d85008f3")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' Late-bound call on an Object variable, resolved at run time against InputPort_inp.
            newPort.SetStudioId("5b6dea50-d3f8-4fa1-bf86-00712973d48c")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d79
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Creates the d79 core on the first call. Only the core type and the name "SubS_TDS.d79"
        ''' differ from the d77 version. The base walk and the port binding are identical.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d79_OutputTextBox_In_SubS_TDS("SubS_TDS.d79", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d79
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' Matching ignores case and visibility, so any instance SimCore property on
                    ' OutputTextBox or its ancestors receives the new core.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            ' A repeated call returns this same core without rebuilding ports.
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Cache for the d79 core, filled once by GetSimCore.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' The default tooltip names d79 and its text-box base type.
        ''' </summary>
        Private _SySimTooltip As String = "d79:OutputTextBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Core for d80. It owns one String port owned by a d80 control.
    ''' </summary>
    Public Class d80_OutputTextBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
            ''' <summary>
            ''' Owner typed as d80, so the core constructor's D must be a d80 instance.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d80)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            ' Distinct identifier for the d80 core. Its port receives a separate one below.
            Me.SetStudioId("2e90ae47-0bb1-455c-83c5-5e8d7c5f8b68")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' Resolved late because newPort is typed As Object.
            newPort.SetStudioId("67ec59ea-3a78-4a77-bdb7-604186359136")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d80
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Builds the d80 core, named "SubS_TDS.d80", on the first call only. It then aligns base
        ''' SimCore properties and binds inp.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d80_OutputTextBox_In_SubS_TDS("SubS_TDS.d80", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d80
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' Same case-insensitive, public-or-not property search as in the other
                    ' controls.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Stays Nothing until GetSimCore runs.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' Tooltip default for d80.
        ''' </summary>
        Private _SySimTooltip As String = "d80:OutputTextBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Core for d82. It holds one String input port whose owner must be a d82.
    ''' </summary>
    Public Class d82_OutputTextBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
            ''' <summary>
            ''' The owner parameter fixes the accepted control to d82.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d82)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            ' Identifier for the d82 core, distinct from the one on its port.
            Me.SetStudioId("c1075619-3ba2-431e-b723-8b3ee3420e65")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' Port identifier, set through a late-bound call.
            newPort.SetStudioId("6202299d-153d-4d6e-b337-5b114747de0d")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d82
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Builds the d82 core once, then makes base-level SimCore properties refer to it before
        ''' binding inp.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d82_OutputTextBox_In_SubS_TDS("SubS_TDS.d82", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d82
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' A match on a base type is assigned the same core as this class's field.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Holds the d82 core after the first GetSimCore call.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' Tooltip default for d82.
        ''' </summary>
        Private _SySimTooltip As String = "d82:OutputTextBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Core for d83, with a single String input port owned by a d83.
    ''' </summary>
    Public Class d83_OutputTextBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
            ''' <summary>
            ''' A d83 owner is required; any other OutputTextBox fails the conversion.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d83)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            ' Identifier for the d83 core.
            Me.SetStudioId("e38b3914-86b1-4a20-836c-dbacee2fa74a")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' Port identifier, applied by late binding at run time.
            newPort.SetStudioId("62ab71dd-25e1-4c25-9bb5-821e8123185a")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d83
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Lazily builds the d83 core named "SubS_TDS.d83" and binds inp from it.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d83_OutputTextBox_In_SubS_TDS("SubS_TDS.d83", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d83
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' Finds any instance SimCore property regardless of case or visibility.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Cache for the d83 core.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' Tooltip default for d83.
        ''' </summary>
        Private _SySimTooltip As String = "d83:OutputTextBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Core for d84, the last text box. It has one String port owned by a d84.
    ''' </summary>
    Public Class d84_OutputTextBox_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ' SPECIALIZED INPUT PORT
        Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
            ''' <summary>
            ''' Owner typed as d84, so the core must be built from a d84 control.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As d84)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ' OVERRIDES
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ownerCore As SySimFWK.OSimDeviceCore = Nothing
            ' Call parent
            MyBase.Bind(ErrList)
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            ' Identifier for the d84 core, distinct from every other one in these blocks.
            Me.SetStudioId("2cded491-956f-41c3-a6a9-0e5f3e8f9d68")

            ' INPUT PORTS
            Dim newPort As Object = New InputPort_inp("inp", Me, D)
            ' Port identifier for d84, resolved late.
            newPort.SetStudioId("3d752256-8894-4f1a-acca-4caf877c5fd0")

        End Sub
    End Class

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class d84
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

        Implements SySimFWK.OISimDevice

        ' IMPLEMENTATION DETAILS
        ' DO NOT TOUCH
        ' -------------------------------------------------------------

#Region "IMPLEMENTATION DETAILS"


#Region "OISimDevice"

#Enable Warning BC42105
#Enable Warning BC42105
        Dim LastScanTime As TimeSpan
#Enable Warning BC42105
#Enable Warning BC42105
        ''' <summary>
        ''' Builds the d84 core on the first call, shares it with the base layers, and binds inp.
        ''' Later calls only return it.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                ' Create Core
                Me.SimCore = New d84_OutputTextBox_In_SubS_TDS("SubS_TDS.d84", Me)

                ' Reset SimCore of the base that could have been set by other constructors
                Dim classType As Type = Me.GetType  ' d84
                Dim baseType As Type = classType.BaseType
                While baseType IsNot Nothing
                    ' A base with no SimCore property yields Nothing, and the loop simply moves
                    ' upward.
                    Dim pinfo As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If pinfo IsNot Nothing Then
                        pinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If
                    baseType = baseType.BaseType
                End While


                ' Bind Ports
                Me.inp = Me.SimCore.GetInPorts("inp")
            End If
            Return Me.SimCore
        End Function

        ''' <summary>
        ''' Holds the d84 core once created.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "UNIQUE_IDENTIFIER_SySimTooltip"
        ''' <summary>
        ''' Tooltip default for d84.
        ''' </summary>
        Private _SySimTooltip As String = "d84:OutputTextBox"
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Overloads Property SySimTooltip As String
            Get
                Return Me._SySimTooltip
            End Get
            Set(value As String)
                Me._SySimTooltip = value
            End Set
        End Property

#End Region

#End Region

#End Region


    End Class

End Namespace
