' Runs a help window in which a tree picks which of six panels fills the form: one panel holds a
' three-column grid of release entries, and others show company text, link labels and a
' disclaimer. Loading happens in two steps: Load empties the grid and fills the company label,
' then Shown fills the grid from VNAIYO, sizes each row through getRowHeight and sets the link
' texts. Tree nodes whose names contain Node2_ show panel 2 and highlight the grid row whose first
' cell equals the rest of the name, so they only find a row after Shown has run. The link and
' button handlers launch the link text, the bundled manual or a frmSendMail dialog. Every handler
' except the two frmSendMail buttons reports exceptions through MsgUtility.ShowErrMessage, with
' the form caption and method name as the title.
Imports Common.Utility

Public Class frmHelp
    ''' <summary>
    ''' Appended directly to the application directory path in btnManual_Click; the leading
    ''' backslash supplies the separator, so the value must keep it.
    ''' </summary>
    Private _manualfile As String = "\manual\ふくろうさん説明書.pdf"
    ''' <summary>
    ''' Number of VNAIYO rows copied into the grid in frmHelp_Shown; rows at this index and beyond
    ''' are not displayed, and a value larger than the row count makes the fill loop index past the
    ''' array, which the Catch there reports.
    ''' </summary>
    Private VCount As Integer = 41
    ''' <summary>
    ''' One row per entry, with three strings in the order of colIndex_spdVer: index 0 is what tree
    ''' node names after Node2_ are matched against, index 1 is shown as is, and index 2 is
    ''' multi-line text whose vbCrLf breaks set the row height through getRowHeight.
    ''' </summary>
    Private VNAIYO(,) As String = {
        {"1.0.0", "", "「ふくろうさん」リリース"},
        {"1.0.1", "2015/01/27", "ユーザー登録機能追加"},
        {"1.1.0", "2015/02/18", "データ保存機能追加"},
        {"1.1.1", "2015/03/05", "疾患コードでの傷病名検索機能追加、診断群分類樹形図機能追加"},
        {"1.1.2", "2015/03/13", "樹形図に関連する手術等の詳細表示機能追加" & vbCrLf & "疾患コードの検索画面追加"},
        {"1.1.3", "2015/03/19", "樹形図のExcel保存機能追加" & vbCrLf & "最高費に関連する手術、手術・処置等１，手術・処置等２の文字色を変更" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV3.16（2015/03/01公開分）を反映 " & vbCrLf & "  平成26年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成27年2月24日更新）」を反映 "},
        {"1.1.4", "2015/03/23", "メールが送信できない環境でユーザー登録を行った場合、" & vbCrLf & "予期せぬエラーが発生する。エラーレベルを下げ、「メール未送信」メッセージに変更"},
        {"1.1.5", "2015/04/09", "医療機関係数の設定機能追加" & vbCrLf & "医療機関係数を計算に反映した項目「点数合計×係数」をDPCコード検索一覧へ追加" & vbCrLf & "DPCコード検索一覧の内容をクリップボードへコピーする機能を追加"},
        {"1.1.6", "2015/04/17", "輸血等、定義テーブルにない手術で診断群分類番号を検索するために" & vbCrLf & "手術一覧で「KKK1 定義テーブルにない手術」が選択出来るように変更。" & vbCrLf & "（ICD10によっては「KKK1 手術あり」と表示されます）"},
        {"1.1.7", "2015/06/03", "傷病名検索機能の修正" & vbCrLf & "　・特定の疾患コードでエラーが発生する不具合を修正" & vbCrLf & "　・「削除のみ表示」機能追加と、削除行の背景色を変更" & vbCrLf & "疾患コード検索機能の修正（MDCの入力チェックを追加）" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV3.17（2015/06/01公開分）を反映 " & vbCrLf & "  平成26年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成27年5月20日更新）」を反映 "},
        {"1.1.8", "2015/12/25", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV3.18（2015/10/01公開分）を反映 " & vbCrLf & "  平成26年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成27年8月31日更新）」を反映 " & vbCrLf & "  平成26年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成27年11月26日更新）」を反映 "},
        {"2.0.0", "2016/04/05", "平成28年度診療報酬改定対応" & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV3.19(2016/01/01公開分）を反映（2016、2014年度版） " & vbCrLf & "  ICD10対応標準病名マスターV3.20(2016/03/01公開分）を反映（2016、2014年度版） " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成28年4月1日更新）」を反映（2016年度版） "},
        {"2.0.1", "2016/04/27", "ミミズクさん連携対応" & vbCrLf & "ユーザー登録画面にインターネット未接続時のユーザー登録についてのコメント追記"},
        {"2.0.2", "2016/07/06", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV3.21（2016/06/01公開分）を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成28年4月20日更新）」を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成28年5月25日更新）」を反映 "},
        {"2.0.3", "2016/08/10", "診断群分類樹形図の詳細コード「定義副傷病（副傷病）」の表示内容の変更" & vbCrLf & "　平成28年度診療報酬改定より、「１あり」「２あり」と分岐するパターンが追加となった。" & vbCrLf & "  その対応として、一覧の疾患コードの前に、""[対応コード]""を表示するように変更"},
        {"2.0.4", "2017/02/28", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV4.00（2016/12/26公開分）を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成28年8月31日更新）」を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成28年11月18日更新）」を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成29年2月15日更新）」を反映 "},
        {"2.0.5", "2017/08/25", "ICD一覧で疾患コードの存在しないICD10を入力した場合のメッセージを変更" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV4.01（2017/06/01公開分）を反映 " & vbCrLf & "  ICD10対応標準病名マスターV4.02（2017/06/30公開分）を反映 " & vbCrLf & "  平成28年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成29年5月24日更新）」を反映 "},
        {"3.0.0", "2018/03/28", "平成30年度診療報酬改定対応" & vbCrLf & "【マスタ変更】" & vbCrLf & "  傷病名のICD10コードに、ICD10（2013年版）を導入（2018年度版） " & vbCrLf & "  ICD10対応標準病名マスターV4.03(2018/01/01公開分）を反映（2018年度版） " & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成30年3月27日更新）」を反映（2018年度版） "},
        {"3.0.1", "2018/04/23", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV4.04（2018/04/01公開分）を反映 "},
        {"3.0.2", "2018/06/01", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV4.05（2018/06/01公開分）を反映 " & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成30年4月17日更新）」を反映 " & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成30年5月21日更新）」を反映 "},
        {"3.0.3", "2018/12/06", "【マスタ変更】" & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成30年8月28日更新）」を反映 " & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成30年11月19日更新）」を反映 "},
        {"3.0.4", "2019/01/08", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV4.06（2019/01/01公開分）を反映 "},
        {"3.0.5", "2019/03/25", "【マスタ変更】" & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（平成31年2月25日更新）」を反映 "},
        {"3.0.6", "2019/10/02", "令和元年度診療報酬改定対応" & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.00（2019/06/01公開分）を反映 " & vbCrLf & "  平成30年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和元年5月22日更新）」を反映 " & vbCrLf & "  令和元年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和元年8月19日更新）」を反映 " & vbCrLf & "  令和元年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和元年9月3日更新）」を反映 "},
        {"3.0.7", "2019/12/03", "【マスタ変更】" & vbCrLf & "  令和元年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和元年11月19日更新）」を反映 " & vbCrLf & "  令和元年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和元年11月27日更新）」を反映 "},
        {"3.0.8", "2020/01/07", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.01（2020/01/01改訂版）を反映 "},
        {"4.0.0", "2020/03/24", "令和2年度診療報酬改定対応" & vbCrLf & "【マスタ変更】" & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年3月24日更新）」を反映（2020年度版） "},
        {"4.0.1", "2020/04/01", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.02（2020/03/01改訂版）を反映 " & vbCrLf & "  ICD10対応標準病名マスターV5.03（2020/04/01改訂版）を反映 "},
        {"4.0.2", "2020/06/01", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.04（2020/06/01改訂版）を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年4月21日更新）」を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年5月19日更新）」を反映 "},
        {"4.0.3", "2020/10/26", "【マスタ変更】" & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年6月9日更新）」を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年8月25日更新）」を反映 "},
        {"4.0.4", "2021/03/03", "DPC検索条件ファイルの連携機能追加" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.05（2021/01/01改訂版）を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和2年11月17日更新）」を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和3年2月17日更新）」を反映 "},
        {"4.0.5", "2021/08/06", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.06（2021/06/01改訂版）を反映 " & vbCrLf & "  ICD10対応標準病名マスターV5.07（2021/07/01改訂版）を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和3年4月20日更新）」を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和3年5月18日更新）」を反映 "},
        {"5.0.0", "2022/03/18", "令和4年度診療報酬改定対応" & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.08（2022/01/01改訂版）を反映 " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和3年8月11日更新）」を反映（2020年度版） " & vbCrLf & "  令和2年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和3年11月24日更新）」を反映（2020年度版） " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和4年3月18日更新）」を反映（2022年度版） "},
        {"5.0.1", "2022/04/01", "DPCコード検索機能の修正" & vbCrLf & "　・手術なし、かつ、重症度等が「片側／両側」「初回／再手術」「一側／両側」の場合に" & vbCrLf & "　　DPCコードを取得できない不具合を修正" & vbCrLf & vbCrLf & " 【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.09（2022/04/01改訂版）を反映 "},
        {"5.0.2", "2022/06/02", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.10（2022/06/01改訂版）を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和4年4月19日更新）」を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和4年5月24日更新）」を反映 "},
        {"5.0.3", "2022/08/31", "樹形図操作機能の強化（樹形図コマンドの追加）" & vbCrLf & vbCrLf & " 【マスタ変更】" & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和4年8月17日更新）」を反映 "},
        {"5.0.4", "2023/06/05", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.11（2023/01/01改訂版）を反映 " & vbCrLf & "  ICD10対応標準病名マスターV5.12（2023/06/01改訂版）を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和4年11月15日更新）」を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和5年3月14日更新）」を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和5年5月24日更新）」を反映 "},
        {"6.0.0", "2024/04/19", "令和6年度診療報酬改定対応" & vbCrLf & vbCrLf & "  ICD一覧で疾患コードの存在しない「M」から始まるICD10を入力した場合に、" & vbCrLf & "  ICD10「M!!!!」の疾患コードを表示するよう修正" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.13（2024/01/01改訂版）を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和5年8月29日更新）」を反映（2022年度版） " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和5年11月21日更新）」を反映（2022年度版） " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和5年12月19日更新）」を反映（2022年度版） " & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年3月21日更新）」を反映（2024年度版） " & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年4月16日更新）」を反映（2024年度版） "},
        {"6.0.1", "2024/06/17", "【不具合修正】" & vbCrLf & "  疾患コード「040080」の場合に樹形図が正しく表示されない不具合を修正" & vbCrLf & vbCrLf & "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.14（2024/06/01改訂版）を反映 " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年4月16日更新）」を反映（2022年度版） " & vbCrLf & "  令和4年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年5月21日更新）」を反映（2022年度版） " & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年5月21日更新）」を反映（2024年度版） "},
        {"6.0.2", "2024/10/09", "【マスタ変更】" & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年8月14日更新）」を反映 "},
        {"6.0.3", "2025/04/03", "【マスタ変更】" & vbCrLf & "  ICD10対応標準病名マスターV5.15（2025/01/01改訂版）を反映 " & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和6年11月19日更新）」を反映 " & vbCrLf & "  令和6年度診療報酬改定" & vbCrLf & "   「診断群分類（ＤＰＣ）電子点数表（令和7年3月18日更新）」を反映 "},
        {"1.1.n", "yyyy/mm/dd", "テスト2" & vbCrLf & "test2"}
    }
    ''' <summary>
    ''' Multi-line text put into lblCompany during Load; lblCompany is switched to AutoSize first so
    ''' the label grows to fit every line.
    ''' </summary>
    Private comInfo As String = "所在地：　〒000-0000　架空県架空市中央1丁目1-1　サンプルビル2F " & vbCrLf & vbCrLf &
        "電話番号：　000-000-0000" & vbCrLf &
        "ＦＡＸ　：　000-000-0001 " & vbCrLf & vbCrLf &
        "設立：　2004年1月(平成16年) " & vbCrLf & vbCrLf &
        "資本金：　500万円 " & vbCrLf & vbCrLf &
        "役員　代表取締役：　山田　太郎" & vbCrLf &
        "　　　取締役　　：　鈴木　次郎 " & vbCrLf & vbCrLf &
        "業務内容：" & vbCrLf &
        "  ソフトウェアの設計・開発・販売・コンピュータハードウェアの販売、保守" & vbCrLf &
        "  コンピュータのデータ入力請負" & vbCrLf &
        "  コンピュータ並びに関連機器の導入指導" & vbCrLf &
        "  コンピュータに関する講演会、研修会の開催" & vbCrLf &
        "  コンピュータの関連機器、付属品の販売" & vbCrLf &
        "  通信機器の販売、施工、保守" & vbCrLf &
        "  インターネットを利用した各種情報サービス業" & vbCrLf &
        "  労働者派遣事業に関する業務" & vbCrLf
    ''' <summary>
    ''' These three strings reach the link labels only in frmHelp_Shown, and each click handler
    ''' launches whatever its label's Text holds, so these are the targets actually opened.
    ''' </summary>
    Private _comUrl As String = "https://www.samplesoft.example/"
    Private _comDpcUrl As String = "https://www.samplesoft.example/inquiry.html?k=1"
    Private _comQUrl As String = "https://www.samplesoft.example/inquiry.html?k=5"
    ''' <summary>
    ''' Shown in lblMensekiInfo once the form has been displayed; the parts are joined with vbCrLf
    ''' so the label keeps its line breaks.
    ''' </summary>
    Private _comMensekiInfo As String = "本ソフトフェアで検索されるDPCコードは、厚生労働省より医療機関に開示されたDPC電子点数表を基に行っています。" & vbCrLf &
        "※その他の条件により包括対象外になる場合がありますので、ご注意ください。" & vbCrLf & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和7年3月18日更新）" & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和6年11月19日更新）" & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和6年8月14日更新）" & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和6年5月21日更新）" & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和6年4月16日更新）" & vbCrLf &
        "【2024年度版】令和6年度診断群分類（ＤＰＣ）電子点数表（令和6年3月21日更新）" & vbCrLf &
        "【2022年度版】令和4年度診断群分類（ＤＰＣ）電子点数表（令和6年5月21日更新）" & vbCrLf &
        "【2022年度版】令和4年度診断群分類（ＤＰＣ）電子点数表（令和6年4月16日更新）" & vbCrLf &
        "【2022年度版】令和4年度診断群分類（ＤＰＣ）電子点数表（令和5年12月19日更新）" & vbCrLf &
        "【2020年度版】令和2年度診断群分類（ＤＰＣ）電子点数表（令和3年11月24日更新）" & vbCrLf &
        "【2019年度版】令和元年度診断群分類（ＤＰＣ）電子点数表（令和元年11月27日更新）" & vbCrLf &
        "【2018年度版】平成30年度診断群分類（ＤＰＣ）電子点数表（令和元年5月22日更新）" & vbCrLf & vbCrLf & vbCrLf &
        "検索結果につきましては、検証を行っていますが、間違った結果が表示される可能性があることを予めご了承ください。" & vbCrLf & vbCrLf &
        "また、本ソフトウエアを用いたことによる如何なる事象に対して、本ソフトウエアの著作権者・配布者は" & vbCrLf &
        "一切の責任を負いません。"
    ''' <summary>
    ''' Column positions in spdVer_Sheet1; the fill loop uses these names, but the row-height line
    ''' and TrvHelp_AfterSelect use the literals 0 and 2, so reordering the columns means changing
    ''' those literals as well.
    ''' </summary>
    Private Enum colIndex_spdVer
        VER = 0
        UPDDT
        UPDNAIYO
    End Enum

    ''' <summary>
    ''' Marks the link visited and hands its current Text to Process.Start; the Text stays empty
    ''' until frmHelp_Shown runs, and any failure is caught and shown with the method name in the
    ''' title.
    ''' </summary>
    Private Sub lnkCompany_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCompany.LinkClicked
        Try
            lnkCompany.LinkVisited = True
            Dim _url As String = lnkCompany.Text
            System.Diagnostics.Process.Start(_url)
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as lnkCompany_LinkClicked, launching the Text set from _comDpcUrl.
    ''' </summary>
    Private Sub lnkCompanyDpc_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCompanyDpc.LinkClicked
        Try
            lnkCompanyDpc.LinkVisited = True
            Dim _url As String = lnkCompanyDpc.Text
            System.Diagnostics.Process.Start(_url)
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as lnkCompany_LinkClicked, launching the Text set from _comQUrl.
    ''' </summary>
    Private Sub lnkCompanyQ_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCompanyQ.LinkClicked
        Try
            lnkCompanyQ.LinkVisited = True
            Dim _url As String = lnkCompanyQ.Text
            System.Diagnostics.Process.Start(_url)
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    ''' <summary>
    ''' Hides all six panels first so an earlier choice never stays visible, then docks and shows
    ''' the one matching the node name; a name that matches no case and lacks Node2_ leaves every
    ''' panel hidden.
    ''' </summary>
    Private Sub TrvHelp_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TrvHelp.AfterSelect
        Try
            'すべてのパネルを非表示に

            pnlNode1.Visible = False
            pnlNode2.Visible = False
            pnlNode3.Visible = False
            pnlNode4.Visible = False
            pnlNode5.Visible = False
            pnlNode6.Visible = False
            Dim _nodeSEL As String = e.Node.Name
            Select Case _nodeSEL
                Case "Node1"
                    pnlNode1.Dock = DockStyle.Fill
                    pnlNode1.Visible = True
                Case "Node2"
                    pnlNode2.Dock = DockStyle.Fill
                    pnlNode2.Visible = True
                Case "Node3"
                    pnlNode3.Dock = DockStyle.Fill
                    pnlNode3.Visible = True
                Case "Node4"
                    pnlNode4.Dock = DockStyle.Fill
                    pnlNode4.Visible = True
                Case "Node5"
                    pnlNode5.Dock = DockStyle.Fill
                    pnlNode5.Visible = True
                Case "Node6"
                    pnlNode6.Dock = DockStyle.Fill
                    pnlNode6.Visible = True
                Case Else
                    ' Release entries are recognised by Node2_ anywhere in the node name; they
                    ' show panel 2 and then pick out the grid row for that entry.
                    If InStr(e.Node.Name, "Node2_") > 0 Then
                        pnlNode2.Dock = DockStyle.Fill
                        pnlNode2.Visible = True
                        ' For a name that starts with Node2_, InStr returns 1, and 1 + 6 = 7 is
                        ' the first character after the six-character prefix, so for a node named
                        ' Node2_X the text compared is X.
                        Dim _SEL As String = MidB(e.Node.Name, InStr(e.Node.Name, "Node2") + 6, LenB(e.Node.Name))
                        ' Walks every row, so only the matched row keeps the Aqua background and
                        ' all other rows are reset, which clears the highlight left by an earlier
                        ' selection; before frmHelp_Shown the sheet has no rows and nothing is
                        ' highlighted.
                        For i As Integer = 0 To spdVer_Sheet1.RowCount - 1
                            If spdVer_Sheet1.Cells(i, 0).Value = _SEL Then
                                spdVer_Sheet1.Cells(i, 0, i, 2).BackColor = Color.Aqua
                                ' Makes the matched row active and scrolls it into view at the
                                ' nearest edge, then moves focus to the grid so the highlighted
                                ' row is seen.
                                spdVer_Sheet1.SetActiveCell(i, 0)
                                spdVer.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Nearest, FarPoint.Win.Spread.HorizontalPosition.Nearest)

                                spdVer.Focus()
                            Else
                                spdVer_Sheet1.Cells(i, 0, i, 2).ResetBackColor()
                            End If
                        Next
                    End If
            End Select
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the form is first displayed: it empties the grid, fills the company label and
    ''' blanks lnkCompany, then calls Show and Refresh so the window paints at once, leaving the
    ''' grid fill to frmHelp_Shown.
    ''' </summary>
    Private Sub frmHelp_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            spdVer_Sheet1.RowCount = 0
            lblCompany.AutoSize = True
            lblCompany.Text = comInfo
            lnkCompany.Text = ""
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Runs after the first display, so the grid is filled while the window is already on screen.
    ''' </summary>
    Private Sub frmHelp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' Setting RowCount here also fixes how many VNAIYO rows the loop below reads.
            spdVer_Sheet1.RowCount = VCount
            ' Layout is suspended while cells and row heights change and resumed once at the end,
            ' rather than being laid out again after each change.
            spdVer.SuspendLayout()
            Dim textCellType1 As New FarPoint.Win.Spread.CellType.TextCellType
            ' Word wrap and multiline make the vbCrLf breaks in the third column show as separate
            ' lines, which the heights from getRowHeight then make room for.
            textCellType1.WordWrap = True
            textCellType1.Multiline = True
            spdVer_Sheet1.Columns(colIndex_spdVer.UPDNAIYO).CellType = textCellType1

            ' Copies the three strings of each VNAIYO row into the same grid row; a three-line
            ' entry, for example, gets a height of 54.
            For i As Integer = 0 To spdVer_Sheet1.RowCount - 1
                spdVer_Sheet1.Cells(i, colIndex_spdVer.VER).Value = VNAIYO(i, 0)
                spdVer_Sheet1.Cells(i, colIndex_spdVer.UPDDT).Value = VNAIYO(i, 1)
                spdVer_Sheet1.Cells(i, colIndex_spdVer.UPDNAIYO).Value = VNAIYO(i, 2)
                ' Uses the literal column 2, which must stay equal to colIndex_spdVer.UPDNAIYO;
                ' the height applies to the whole row.
                spdVer_Sheet1.Cells(i, 2).Row.Height = CSng(getRowHeight(VNAIYO(i, 2)))
            Next
            ' ResumeLayout(True) applies the pending layout at once; only after that do the link
            ' labels and disclaimer label receive their texts.
            spdVer.ResumeLayout(True)
            lblCompany.Refresh()
            lnkCompany.Text = _comUrl
            lnkCompanyDpc.Text = _comDpcUrl
            lnkCompanyQ.Text = _comQUrl
            lblMensekiInfo.Text = _comMensekiInfo
            Me.Activate()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the manual from the application folder through the shell so the file's associated
    ''' program handles it; a missing file makes Start throw, and the Catch reports it.
    ''' </summary>
    Private Sub btnManual_Click(sender As Object, e As EventArgs) Handles btnManual.Click
        Dim p As New Process()
        Dim _path As String = My.Application.Info.DirectoryPath & _manualfile
        Try
            p.StartInfo.UseShellExecute = True
            p.StartInfo.FileName = _path
            p.StartInfo.CreateNoWindow = True
            p.Start()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs on every path and releases this Process object, while the program it launched
            ' keeps running.
            p.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSendMail modally with gameMode 1 set first; Using disposes the dialog after it
    ''' closes.
    ''' </summary>
    Private Sub btnUserEntry_Click(sender As Object, e As EventArgs) Handles btnUserEntry.Click
        'Registration
        Using frm As New frmSendMail
            frm.gameMode = 1
            Dim _retFrm As DialogResult _
             = frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Same as btnUserEntry_Click but sets gameMode 2 before showing the dialog.
    ''' </summary>
    Private Sub btnUserUpdate_Click(sender As Object, e As EventArgs) Handles btnUserUpdate.Click
        Using frm As New frmSendMail
            frm.gameMode = 2
            Dim _retFrm As DialogResult _
             = frm.ShowDialog(Me)
        End Using
    End Sub
    ''' <summary>
    ''' Returns 18 per line of data, counting lines as one plus the number of vbCrLf pairs in the
    ''' text.
    ''' </summary>
    Private Function getRowHeight(ByVal data As String) As Integer
        Dim iPos As Integer
        Dim iCnt As Integer

        Try
            iPos = 1
            iCnt = 1
            Dim j As Integer = 1
            Dim i As Integer = 18

            ' Each pass searches from iPos for the next vbCrLf and restarts just after its CR,
            ' ending when InStr returns 0; for "a" & vbCrLf & "b" & vbCrLf & "c" the pairs are
            ' found at 2 and 5, j reaches 3 and the result is 54. An empty string has no match, so
            ' the result is 18, and consecutive pairs each count, so blank lines add height.
            Do While (iCnt > 0)
                iCnt = InStr(iPos, data, vbCrLf)
                If iCnt > 0 Then
                    j += 1
                    iPos = iCnt + 1
                End If

            Loop
            Return 18 * CInt(j)

        Catch ex As Exception
            ' Rethrows unchanged, so a failure here surfaces in the Catch of frmHelp_Shown.
            Throw
        End Try

    End Function


End Class
