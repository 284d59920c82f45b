' Framework helpers: ODataUtils turns arbitrary objects into text, for example for the logger's
' parameter column, and OError holds a reason and a severity level, with the ports and the device
' that caused it.
Imports SySimFWK
Imports System.Drawing.Drawing2D
Imports System.Math

Namespace SySimFWK

Public Class ODataUtils
    ''' <summary>
    ''' Uses reflection to find an interface named ITextable, matched case-insensitively, and calls
    ''' its ToText(Txt, ShowContainment). Objects without that interface append their ToString, and
    ''' Nothing appends "&lt;Nothing&gt;".
    ''' </summary>
    Public Shared Sub ToText(ByVal What As Object, _
                                 ByRef Txt As String, _
                                 ByVal ShowContainment As Boolean)
        If What IsNot Nothing Then

            Dim MyItf As Type = (What.GetType).GetInterface("ITextable", true)
            If MyItf IsNot Nothing Then
                Dim MySig As Reflection.MethodInfo = MyItf.GetMethod("ToText", Reflection.BindingFlags.Public _
                                                                        Or Reflection.BindingFlags.Instance _
                                                                        Or Reflection.BindingFlags.IgnoreCase)
                If MySig IsNot Nothing Then

                    Dim P(1) As Object
                    P(0) = Txt
                    P(1) = ShowContainment
                    ' Reflection copies the ByRef text back into P(0); the result replaces Txt
                    ' with a leading quote rather than being appended to it.
                    MySig.Invoke(What, P)
                    Txt = "'" + P(0)

                End If
            Else
                Txt = Txt + What.ToString
            End If
        Else
            Txt = Txt + "<Nothing>"
        End If
    End Sub

    ''' <summary>
    ''' Always asks for containment; only Params receives text.
    ''' </summary>
    Public Shared Sub Encode(ByVal What As Object, ByRef Params As String, ByRef LongParams As String)
        ToText(What, Params, True)
    End Sub

End Class
Public Class OError
    Public Enum ELevel
        LMessage
        LWarning
        LError
    End Enum

    Public Reason As String
    Public Level As ELevel = ELevel.LError

    Private ErroredPorts As New List(Of OPortBase)
    Private ErroredPart As OSimDeviceCore

    Public Sub New()
    End Sub

    Public Sub New(ByVal R As String, Optional ByVal L As ELevel = ELevel.LError)
        Reason = R
        Level = L
    End Sub

    ''' <summary>
    ''' Any level other than LMessage or LWarning is shown as "Error".
    ''' </summary>
    Public Function FormatLevel() As String
        Dim Res As String
        Select Case Level
            Case ELevel.LMessage
                Res = "Message"

            Case ELevel.LWarning
                Res = "Warning"

            Case Else
                Res = "Error"
        End Select

        Return Res

    End Function

    Public Overloads Function GetLevel() As ELevel
        Return Level
    End Function

    Public Overloads Function GetErroredPorts() As List(Of OPortBase)
        Return ErroredPorts
    End Function
    ''' <summary>
    ''' An index out of range gives Nothing instead of an exception.
    ''' </summary>
    Public Overloads Function GetErroredPorts(ByVal P As Integer) As OPortBase
        Dim V As OPortBase = Nothing
        Try
            V = ErroredPorts(P)
        Catch
        End Try
        Return V
    End Function
    Public Overloads Sub AddErroredPorts(ByVal P As OPortBase)
        ' Ignores Nothing and ports already listed, so each port appears once.
        If P IsNot Nothing AndAlso Not ErroredPorts.Contains(P) Then
            ErroredPorts.Add(P)
        End If
    End Sub
    ''' <summary>
    ''' Adds to the list rather than replacing it.
    ''' </summary>
    Public Overloads Sub SetErroredPorts(ByVal P As OPortBase)
        AddErroredPorts(P)
    End Sub

    Public Function GetErroredPart() As OSimDeviceCore
        Return ErroredPart
    End Function
    Public Sub SetErroredPart(ByVal P As OSimDeviceCore)
        ' Nothing is ignored, so once a part is set it cannot be cleared through this setter.
        If P IsNot Nothing Then
            ErroredPart = P
        End If
    End Sub

End Class

End Namespace
