' Subclasses PredefinedControls.SySimControlBar without adding behaviour, so everything comes from
' the base class.
Imports SySimFramework
Imports SMSupport
Imports VBSimLibs


Namespace Simulator_TDS.SubS_TDSPackage
    Public Class SySimControlBar_SubS_TDS
        Inherits PredefinedControls.SySimControlBar

#Region "constructor"

        ''' <summary>
        ''' A standard constructor
        ''' </summary>
        Public Sub New()
            ' VB requires this base call to stay first; any setup added here must follow it.
            MyBase.New()
        End Sub

#End Region

    End Class

End Namespace
