Imports System
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms
Imports System.ComponentModel


Namespace Simulator_LC.SubS_LC_SRPackage


    ''' <summary>
    ''' Lists the number box in the Windows Forms designer toolbox.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_F_EST_D21
        Inherits InputIntegerBox
        Implements SySimFWK.OISimDevice


        ' primary core
        ''' <summary>
        ''' simulation core
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore


        ' define generic interface (implements OISimDevice) expected by the engine for all top level devices 
        ''' <summary>
        ''' Tooltip-Text
        ''' </summary>
        ''' <returns></returns>
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_F_EST_D21:InputIntegerBox"

        '' return the instance of our core that implements the MPI layer for us
        ''' <summary>
        ''' Retourniert die Core des Devices
        ''' </summary>
        ''' <returns></returns>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' The core is created only on the first call, and repeated calls return the same
            ' instance.
            If Me.SimCore Is Nothing Then
                ' GetAllSimCoreNamed matches on this name. The core's Bind feeds the Integer outp
                ' into D21in_Con_tmax_No_Maintenance on SubS_LC_SR.F_EST.
                Me.SimCore = New In_F_EST_D21_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_D21", Me)

                ' Assigns the newly constructed core to the extended device (typically without customized body)
                Dim DevType As Type = Me.GetType
                ' Walks the ancestors from the direct base upward. Each SimCore property found,
                ' public or not and in any casing, is given this same core.
                Dim BaseType As Type = DevType.BaseType
                Do While BaseType IsNot Nothing
                    Dim propinfo As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)

                    If propinfo IsNot Nothing Then
                        propinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If

                    ' Stops once System.Object has been checked, because its BaseType is Nothing.
                    BaseType = BaseType.BaseType
                Loop

                '++++ access member variable to persistent object name assigned to the ports
                Me.outp = DirectCast(Me.SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))

            End If

            Return Me.SimCore
        End Function


        Private LastScanTime As TimeSpan

    End Class


End Namespace
