' Declares two public enumerations, for directory entry kinds and connection kinds.
Option Strict Off
Option Explicit On

Public Enum DirEntryType
    ''' <summary>
    ''' Members number from zero, so DET_FILE is the default value.
    ''' </summary>
    DET_FILE
    DET_DIRECTORY
End Enum

Public Enum ConnectionType
    WEBSOLUTION
    LMSOFTHOSTING
    TRIAL
    CUSTOM
End Enum
