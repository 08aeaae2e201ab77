Imports System.Data.OleDb

''' <summary>
'''  DACクラス (変換テーブル MST12_CHANGE から診断群分類を取得)
''' </summary>
''' <remarks>
''' Each row of MST12_CHANGE maps one combination of branch values of a disease to a DPC code;
''' MST11_DPC gives the code's names, periods and points. A branch the caller leaves empty
''' puts no condition on the row; the model's BUNKI_NOSOCCYUHASSYO is the column BUNKI_NOSOCYU.
''' The version names the year of the MDB the connection reaches.
''' </remarks>
Public Class MST12_CHANGEDA

    ''' <summary>
    ''' 分岐の値に一致する診断群分類を取得する
    ''' </summary>
    Public Function GetDpcHanteiData(ByVal NENDO As String, ByVal JYOKEN As MST12_CHANGEModel, ByVal MdbConnection As OleDbConnection) As DataTable
        Dim branches As New List(Of KeyValuePair(Of String, String)) From {
            Pair("BUNKI_NYUINMOKUTEKI", JYOKEN.BUNKI_NYUINMOKUTEKI),
            Pair("BUNKI_NENREITOU_NENREI", JYOKEN.BUNKI_NENREITOU_NENREI),
            Pair("BUNKI_NENREITOU_GETSUREI", JYOKEN.BUNKI_NENREITOU_GETSUREI),
            Pair("BUNKI_NENREITOU_WEIGHT", JYOKEN.BUNKI_NENREITOU_WEIGHT),
            Pair("BUNKI_NENREITOU_JCS", JYOKEN.BUNKI_NENREITOU_JCS),
            Pair("BUNKI_NENREITOU_BURNIX", JYOKEN.BUNKI_NENREITOU_BURNIX),
            Pair("BUNKI_NENREITOU_GAF", JYOKEN.BUNKI_NENREITOU_GAF),
            Pair("BUNKI_NENREITOU_NINSHINSYUSU", JYOKEN.BUNKI_NENREITOU_NINSHINSYUSU),
            Pair("BUNKI_NENREITOU_BUNBENJISYUKKETU", JYOKEN.BUNKI_NENREITOU_BUNBENJISYUKKETU),
            Pair("BUNKI_OPE", JYOKEN.BUNKI_OPE),
            Pair("BUNKI_DISPOSE1", JYOKEN.BUNKI_DISPOSE1),
            Pair("BUNKI_DISPOSE2", JYOKEN.BUNKI_DISPOSE2),
            Pair("BUNKI_FUKUSYOBYO", JYOKEN.BUNKI_FUKUSYOBYO),
            Pair("BUNKI_JYUSYONENREI", JYOKEN.BUNKI_JYUSYONENREI),
            Pair("BUNKI_JYUSYOJCS", JYOKEN.BUNKI_JYUSYOJCS),
            Pair("BUNKI_ICHIRYOSOKU", JYOKEN.BUNKI_ICHIRYOSOKU),
            Pair("BUNKI_OPEKAISU", JYOKEN.BUNKI_OPEKAISU),
            Pair("BUNKI_KATARYOGAN", JYOKEN.BUNKI_KATARYOGAN),
            Pair("BUNKI_KATARYOGAWA", JYOKEN.BUNKI_KATARYOGAWA),
            Pair("BUNKI_RIHA", JYOKEN.BUNKI_RIHA),
            Pair("BUNKI_SUIEN", JYOKEN.BUNKI_SUIEN),
            Pair("BUNKI_RANKINSCALE", JYOKEN.BUNKI_RANKINSCALE),
            Pair("BUNKI_ADROP", JYOKEN.BUNKI_ADROP),
            Pair("BUNKI_TENIN", JYOKEN.BUNKI_TENIN),
            Pair("BUNKI_NOSOCYU", JYOKEN.BUNKI_NOSOCCYUHASSYO),
            Pair("BUNKI_CHILDPUGH", JYOKEN.BUNKI_CHILDPUGH)}
        Return Query(JYOKEN, branches, MdbConnection)
    End Function

    ''' <summary>
    ''' 疾患コードの全ての分岐と診断群分類を取得する (樹形図用)
    ''' </summary>
    Public Function GetDpcHanteiShikkanData(ByVal NENDO As String, ByVal JYOKEN As MST12_CHANGEModel, ByVal MdbConnection As OleDbConnection) As DataTable
        Return Query(JYOKEN, New List(Of KeyValuePair(Of String, String)) From {Pair("BUNKI_NYUINMOKUTEKI", JYOKEN.BUNKI_NYUINMOKUTEKI)}, MdbConnection)
    End Function

    Private Shared Function Pair(ByVal column As String, ByVal value As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(column, value & "")
    End Function

    ''' <summary>
    ''' The disease's rows joined to MST11_DPC, those with the same DPC code side by side.
    ''' </summary>
    Private Function Query(ByVal JYOKEN As MST12_CHANGEModel, ByVal branches As List(Of KeyValuePair(Of String, String)), ByVal MdbConnection As OleDbConnection) As DataTable
        Dim sql As New System.Text.StringBuilder
        Dim values As New List(Of Object) From {JYOKEN.MDCCD & "", JYOKEN.MDCBUNRUICD & ""}
        sql.Append(" SELECT * FROM MST12_CHANGE ")
        sql.Append(" INNER JOIN MST11_DPC ON MST12_CHANGE.DPCCD = MST11_DPC.DPCCD ")
        sql.Append(" WHERE MST12_CHANGE.MDCCD = ? AND MST12_CHANGE.MDCBUNRUICD = ? ")
        For Each branch In branches
            If branch.Value <> String.Empty Then
                sql.Append(" AND MST12_CHANGE." & branch.Key & " = ? ")
                values.Add(branch.Value)
            End If
        Next
        sql.Append(" ORDER BY MST12_CHANGE.DPCCD, MST12_CHANGE.DENSANNO ")

        Dim dt As New DataTable
        If MdbConnection Is Nothing Then
            MdbAccess.Fill(sql.ToString, dt, values.ToArray())
        Else
            MdbAccess.Fill(sql.ToString, dt, MdbConnection, values.ToArray())
        End If
        Return dt
    End Function

End Class
