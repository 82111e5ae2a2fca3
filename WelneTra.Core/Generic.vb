Public Enum ApplicationMode
    ''' <summary>
    ''' Starting at 1 leaves 0, the default value, unnamed.
    ''' </summary>
    Standalone = 1&
    WebService
    ' Rates' modes: Live, Database and Calculation are the one database-backed mode under three
    ' names; Offline caches nothing.
    Live
    Database = Live
    Calculation = Live
    Offline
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
    Filename
    Title = Description
    Quote = Path
End Enum

Public Enum PlanCategory
    HSA = 1&
    HSAPLUS
    PPO
    HDHP
    HSA_PPO
    HSA_INTERSECT
    NonHSA
    PPO1
    PPO2
    MajorMedical
    CriticalCare
    IndemnityMajorMed
    Dental
    Vision
End Enum

Public Enum IMO
    AHU = 1
    CIB
    HA
    FR
    Leads
    CCN50
    CCNHMS
    CCNHNS
    CALIBER
End Enum
