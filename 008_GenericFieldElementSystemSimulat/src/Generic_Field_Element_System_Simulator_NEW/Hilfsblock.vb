Namespace Generic_Field_Element_System_Simulator_NEW
Partial Public Class Hilfsblock

    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Set by DispatchOne to the sender of each dispatched message.
    ''' </summary>
    Protected Sender As Object

    Protected F_Specific As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
    Protected SMI_Gen As SySimFWK.OInputOutputPort(Of EST_SMI_GEN)
    ''' <summary>
    ''' Each rising edge on these five pulsed inputs sends one matching event.
    ''' </summary>
    Protected HilfMDM_Maintenance_Commanded As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected HilfFinished_Data_Update As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected HilfStatus_Update_Completed As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected HilfMDM_Reboot_Required As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected HilfMDM_Triggered_Reset As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
End Class
End Namespace
