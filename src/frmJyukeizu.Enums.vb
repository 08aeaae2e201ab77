' Declares two column-position enums for the frmJyukeizu form, a partial class that derives from
' BaseForm. Neither enum gives explicit values, so each member is numbered from zero by its place
' in the list. The first enum groups branch columns into repeating blocks, and the second lists
' per-row work fields. Any code that indexes columns by these names depends on this order, so
' inserting or reordering a member shifts every later index.
Partial Public Class frmJyukeizu
    Inherits BaseForm

    '-----------------------------------------------------------------------
    '   派生したColumnヘッダー
    '-----------------------------------------------------------------------
    Private Enum colIndex_spdJyukeizu As Integer
        ''' <summary>
        ''' Each branch category takes a six-column block in the same pattern. NENREITOU starts at
        ''' 0, OPE at 6, DISPOSE1 at 12, DISPOSE2 at 18, FUKUSYOBYO at 24 and JYUSYO at 30.
        ''' </summary>
        BUNKI_NENREITOU_FUGO1
        BUNKI_NENREITOU_BUNKI
        BUNKI_NENREITOU_FUGO2
        BUNKI_NENREITOU_ARINASHI
        BUNKI_NENREITOU_FUGO3
        BUNKI_NENREITOU_NAME

        BUNKI_OPE_FUGO1
        BUNKI_OPE_BUNKI
        BUNKI_OPE_FUGO2
        BUNKI_OPE_ARINASHI
        BUNKI_OPE_FUGO3
        BUNKI_OPE_NAME

        BUNKI_DISPOSE1_FUGO1
        BUNKI_DISPOSE1_BUNKI
        BUNKI_DISPOSE1_FUGO2
        BUNKI_DISPOSE1_ARINASHI
        BUNKI_DISPOSE1_FUGO3
        BUNKI_DISPOSE1_NAME

        BUNKI_DISPOSE2_FUGO1
        BUNKI_DISPOSE2_BUNKI
        BUNKI_DISPOSE2_FUGO2
        BUNKI_DISPOSE2_ARINASHI
        BUNKI_DISPOSE2_FUGO3
        BUNKI_DISPOSE2_NAME

        BUNKI_FUKUSYOBYO_FUGO1
        BUNKI_FUKUSYOBYO_BUNKI
        BUNKI_FUKUSYOBYO_FUGO2
        BUNKI_FUKUSYOBYO_ARINASHI
        BUNKI_FUKUSYOBYO_FUGO3
        BUNKI_FUKUSYOBYO_NAME

        BUNKI_JYUSYO_FUGO1
        BUNKI_JYUSYO_BUNKI
        BUNKI_JYUSYO_FUGO2
        BUNKI_JYUSYO_ARINASHI
        BUNKI_JYUSYO_FUGO3
        BUNKI_JYUSYO_NAME

        ''' <summary>
        ''' The DPC group has only two columns, so DPC_FUGO1 is 36 and DPC_NAME is 37, which breaks
        ''' the six-column pattern.
        ''' </summary>
        BUNKI_DPC_FUGO1
        BUNKI_DPC_NAME

        ''' <summary>
        ''' HOKATSUFLG falls at 38, and the six value columns follow at 39 through 44.
        ''' </summary>
        BUNKI_HOKATSUFLG

        BUNKI_VALUE1
        BUNKI_VALUE2
        BUNKI_VALUE3
        BUNKI_VALUE4
        BUNKI_VALUE5
        BUNKI_VALUE6

        ''' <summary>
        ''' The detail columns sit at 45 through 48, after all branch and value columns.
        ''' </summary>
        Detail_KARA1
        Detail_RETSU1
        Detail_KARA2
        Detail_RETSU2

    End Enum

    '-----------------------------------------------------------------------
    '   ワーク列
    '-----------------------------------------------------------------------
    Private Enum colIndex_spdJyukeizuWork As Integer
        ''' <summary>
        ''' Numbering starts again at zero here, separate from the first enum, so DENSANNO is 0 and
        ''' the age-group fields run from 6 to 11.
        ''' </summary>
        DENSANNO                        '1:電算番号
        DPCCD                           '1:DPCコード
        HOKATSUFLG
        MDCCD                           '1:主要診断群コード１
        MDCBUNRUICD
        BUNKI_NYUINMOKUTEKI                     '1:入院契機
        BUNKI_NENREITOU_NENREI                  '1:年齢
        BUNKI_NENREITOU_GETSUREI                '1:月齢
        BUNKI_NENREITOU_WEIGHT                  '1:体重
        BUNKI_NENREITOU_JCS                     '1:意識レベル
        BUNKI_NENREITOU_BURNIX                  '1:熱傷指数
        BUNKI_NENREITOU_GAF                     '1:GAF
        BUNKI_OPE                       '1:手術
        BUNKI_DISPOSE1                  '1:処置1
        BUNKI_DISPOSE2                  '1:処置2
        BUNKI_FUKUSYOBYO                '1:副傷病
        BUNKI_JYUSYOJCS                 '1:重症度、医療・看護必要度_JCS
        BUNKI_ICHIRYOSOKU               '1:一連の診療に係る補足事項_速度違反
        BUNKI_OPEKAISU                  '1:手術_手術回数
        BUNKI_KATARYOGAN                '1:in-out集計_片側眼
        BUNKI_KATARYOGAWA               '1:in-out集計_片側腋・腰
        BUNKI_RIHA                      '1:in-out集計_利き手
        BUNKI_SUIEN                     '1:in-out集計_嚥下の有無時間
        ''' <summary>
        ''' The DPC name fields run from 23 to 28, with DELFLG at 29 and DPCJYUFUKUCOUNT at 30.
        ''' </summary>
        DPCSYOBYONAME               '1:DPC病名(傷病名)
        DPCOPENAME                  '2:DPC病名(手術)
        DPCDISPOSE1NAME             '3:DPC病名(処置1)
        DPCDISPOSE2NAME             '4:DPC病名(処置2)
        DPCFUKUSYOBYONAME           '5:DPC病名(副傷病名)
        DPCJYUSYONAME               '6:DPC病名(重症度、医療・看護必要度)
        DELFLG          '削除フラグ
        DPCJYUFUKUCOUNT '重複回数
        ''' <summary>
        ''' BUNKI_NENREI is 31, a different position from BUNKI_NENREITOU_NENREI at 6. Members added
        ''' after BUNKI_CHILDPUGH, which is 38, leave all existing indexes unchanged.
        ''' </summary>
        BUNKI_NENREI                                    '1:年齢
        BUNKI_RACKINSCALE               '1:レイキンスケール
        BUNKI_ADROP                     '1:Aドロップ・A2ドロップ
        BUNKI_NENREITOU_NINSHINSYUSU            '1:妊娠週数
        BUNKI_NENREITOU_BUNBENJISYUKKETU                        '1:分娩時出血
        BUNKI_TENIN
        BUNKI_NOSOCYU
        BUNKI_CHILDPUGH
    End Enum

End Class
