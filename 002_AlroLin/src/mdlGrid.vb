Option Explicit On

Module mdlGrid
    ''' <summary>
    ''' Positions in the stress grids and in the result arrays. kStH* are grid columns (axial,
    ''' moment, shear stress) and grid rows 3 to 9 (long, load L/R, short L/R, ultimate L/R; Y is
    ''' +7); kStR* are first indexes of m_sArrOneColumn*GraphList (grid column - 3).
    ''' </summary>
    Public Enum kStrengthCalculationPosition
        kStHBa = 3
        kStHMb = 4
        kStHQd = 6
        kStHAxialStressLong = 3
        kStHAxialStressEarthquake = 4
        kStHAxialStressEarthquake2 = 5
        kStHAxialStressShort = 6
        kStHAxialStressShort2 = 7
        kStHAxialStressUltimate = 8
        kStHAxialStressUltimate2 = 9
        kStRShearStress = 3
        kStRShearCapacity = 4
        kStRShearStressPower = 10
    End Enum
End Module
