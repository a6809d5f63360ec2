Option Explicit On

Module gEnum
    ''' <summary>
    ''' Second index of the import stress array strAllStressArray(row, 0 To 20). Slots 17 to 20
    ''' hold the ultimate stresses whose presence turns the ultimate input assist off
    ''' (NCBaseFileImport). Slots 2 and 16 are unused.
    ''' </summary>
    Public Enum EIMPORT_STRESS
        eCOL_CAXIS = 0          '通り
        eCOL_CNAME = 1          '柱符号
        eCOL_MCST = 3           '柱材質
        eCOL_PILAR_SIZE = 4     '柱サイズ
        eCOL_BPNAME = 5         '柱脚名
        eCOL_BPLL = 6           '長期
        eCOL_BPEXL = 7          '地震時 X 左
        eCOL_BPEXR = 8          '地震時 X 右
        eCOL_BPEYL = 9          '地震時 Y 左
        eCOL_BPEYR = 10         '地震時 Y 右
        eCOL_BPWXL = 11         '暴風時 X 左
        eCOL_BPWXR = 12         '暴風時 X 右
        eCOL_BPWYL = 13         '暴風時 Y 左
        eCOL_BPWYR = 14         '暴風時 Y 右
        eCOL_BPLS = 15          '積雪時
        eCOL_BPUXL = 17         '終局 X 左
        eCOL_BPUXR = 18         '終局 X 右
        eCOL_BPUYL = 19         '終局 Y 左
        eCOL_BPUYR = 20         '終局 Y 右
    End Enum

    ''' <summary>
    ''' Source program of an import file, in the order of cstrSoftName1 to 9 (gDefine); 0 is not
    ''' recognised.
    ''' </summary>
    Public Enum EType
        SoftType_None = 0
        SoftType_BUS = 1
        SoftType_Build_Ike = 2
        SoftType_SS1_Kaiteiban = 3
        SoftType_Brain2 = 4
        SoftType_Sein_LaCrea = 5
        SoftType_SS_Denko = 6
        SoftType_SuperBuild = 7
        SoftType_NewBUS = 8
        SoftType_NCBase_Img = 9
    End Enum
End Module
