Public Enum ApplicationMode
    ''' <summary>
    ''' Starting at 1 leaves 0, the default value, unnamed.
    ''' </summary>
    Standalone = 1&
    WebService
End Enum
Public Enum ShowOrHide
    Hide = 1&
    Show
End Enum
Public Enum Attachment
    Description = 0&
    File
    Path
    Size
End Enum

Public Enum PlanCategory
    HSA = 1&
    HSAPLUS
    PPO
End Enum

Public Enum IMO
    AHU = 1
    CIB
    HA
    FR
End Enum
