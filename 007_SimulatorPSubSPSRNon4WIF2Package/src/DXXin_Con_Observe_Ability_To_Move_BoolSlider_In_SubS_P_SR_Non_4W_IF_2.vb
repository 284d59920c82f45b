' Core for a Boolean slider that supplies the observe-ability setting. Its one output, outp, is
' bound to D15in_Con_Observe_Ability_To_Move on every core named Block_5 and on every core named
' Block_6_1.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports EULYNX_Profile
Imports EULYNX_Profile.Controls

Public Class DXXin_Con_Observe_Ability_To_Move_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
  Inherits OSimDeviceCore

  ''' <summary>
  ''' Old links are removed first, then each of the two target names is bound in turn; a name with
  ''' no cores adds nothing.
  ''' </summary>
  Public Overrides Sub Bind(ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
      MyBase.BindPort(DestCore, "outp", "D15in_Con_Observe_Ability_To_Move", ErrList)
    Next
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
      MyBase.BindPort(DestCore, "outp", "D15in_Con_Observe_Ability_To_Move", ErrList)
    Next
  End Sub

  Public Sub New(N As String, D As BoolSlider.BoolSlider)
    MyBase.New(D, N)
    MyBase.SetStudioId("9689a030-8b3c-441b-88aa-ad22e38127d1")
    Dim P As Object = New OutputPort_outp("outp", Me, D)
    P.SetStudioId("fbc22a22-3c2d-460c-9575-42c6362ebdeb")
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of Boolean)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As DXXin_Con_Observe_Ability_To_Move)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
