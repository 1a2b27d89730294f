' Value type pairing an easting and northing with their coordinate-system name.
Option Explicit On 
Option Strict On

Public Structure Coordinates
    Public SystemName As String
    Public Easting As Double
    Public Northing As Double
End Structure
