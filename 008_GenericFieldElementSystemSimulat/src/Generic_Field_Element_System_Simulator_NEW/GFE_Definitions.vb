' Declares two enums of reasons: CloseReason, for normal and error closes, and ResetReason, with
' three error kinds.
Namespace Generic_Field_Element_System_Simulator_NEW
Public Enum CloseReason
#Region "Normal reason"
    NormalClose = 0
#End Region

#Region "Error reasons"
    ''' <summary>
    ''' Numbering continues from NormalClose, so OtherVersionRequired is 1 and ChecksumMismatch is
    ''' 6.
    ''' </summary>
    OtherVersionRequired
    Timeout
    ''' <summary>Protocol error</summary>
    ProtocolError
    ''' <summary>Formal telegram error</summary>
    FormalTelegramError
    ''' <summary>Content telegram error</summary>
    ContentTelegramError
    ''' <summary>Checksum mismatch</summary>
    ChecksumMismatch
#End Region
End Enum

''' <summary>
''' This enum starts again at 0, so ProtocolError here is 0, while CloseReason.ProtocolError is 3.
''' </summary>
Public Enum ResetReason
    ProtocolError
    FormalTelegramError
    ContentTelegramError
End Enum
End Namespace
