'BeginSTDEnumDecl

Public Enum CloseReason
    NormalClose = 0
    OtherVersionRequired = 1
    Timeout = 2
    ProtocolError = 3
    FormalTelegramError = 4
    ContentTelegramError = 5
    ChecksumMismatch = 6
End Enum

Public Enum ResetReason
    ProtocolError = 0
    FormalTelegramError = 1
    ContentTelegramError = 2
End Enum
'EndSTDDecl
