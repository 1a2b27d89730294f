' Integer codes classifying sampling locations, their subtypes and status, the sampled medium and
' the kind of observation. Every enum reserves -1 for not assigned, 0 for unknown and 99 for
' others.
Option Strict On

Public Enum EnumLocationType
    NotAssigned = -1
    Unknown = 0
    Others = 99
    ''' <summary>
    ''' Declared out of numeric order: well and point types use the 20s, and boring and sample types
    ''' use the 30s.
    ''' </summary>
    Piezometer = 20
    MonitoringWell = 21
    RecoveryWell = 22
    ProductionWell = 23
    VentPoint = 24
    SpargePoint = 25
    SoilBoring = 30
    Slag = 31
    Sediment = 32
End Enum

Public Enum EnumLocationSubType
    NotAssigned = -1
    Unknown = 0
    Others = 99
    Analytical = 1
    GeoTechnical = 2
    Lithology = 3
End Enum


Public Enum EnumLocationStatus
    NotAssigned = -1
    Unknown = 0
    Others = 99
    Normal = 1
    Abandened = 2
    Temporary = 9
    Test = 10
End Enum

Public Enum EnumMediumType
    NotAssigned = -1
    Unknown = 0
    Others = 99
    Water = 1
    Soil = 2
    Air = 3
End Enum

''' <summary>
''' Each category named below takes its own block of ten codes.
''' </summary>
Public Enum EnumObservationType
    NotAssigned = -1
    Unknown = 0
    Others = 99
    'General
    Weight = 1
    Volume = 2
    Density = 3
    'Geometric 
    Depth = 10
    Width = 11
    Length = 12
    Area = 13
    Height = 14
    Angle = 15
    'Physical 
    Temperature = 20
    Pressure = 21
    Moisture = 22
    'Time related:
    Speed = 30
    Time = 31
    'Mathematical
    Percentage = 40
    Total = 41
    Frequency = 42
End Enum
