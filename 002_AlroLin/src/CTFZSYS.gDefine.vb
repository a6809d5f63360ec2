Option Explicit On

Namespace Global.CTFZSYS
    Public Module gDefine
        ''' <summary>Calculation mode of a column, as m_pillar.nCalcMode: 赤1, 赤2, 青.</summary>
        Public Enum e_CalcMode
            NC = 0
            RC_C1 = 1
            RC_C2 = 2
        End Enum

        ''' <summary>Design side of a column, as nColumnCorT: 未定, 圧縮, 引張.</summary>
        Public Enum eConrT
            None = 0
            Comp = 1
            CorT = 2
        End Enum

        ''' <summary>Column section: square tube (□) or other.</summary>
        Public Enum e_PillarType
            Sq = 0
            Round = 1
        End Enum

        ''' <summary>Steel type of a floor-slab column, as FLOORSLABINFO.nSteelType: 熱間, 冷間.</summary>
        Public Enum e_SteelType
            p1 = 0
            p2 = 1
        End Enum
    End Module
End Namespace

Namespace Global.NCOMSLib
    ''' <summary>Rebar calculation mode, compared with m_pillar.nCalcMode.</summary>
    Public Enum ERebarCalcModeEnum
        normal = 0
        conventional = 1
        fix = 2
    End Enum
End Namespace
