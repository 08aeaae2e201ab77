' Moves a karte record and its diagnosis, operation and treatment lists between model objects and
' the form's text boxes, check boxes and spreadsheet sheets, in both directions. The setKarte
' methods fill the screen from models, and the getGamenTo methods rebuild models from whatever is
' on screen. setKarteData shares state through GlobalInfo: when a record belongs to a different
' year MDB it repoints the data source and reloads the period and master data, and
' getGamenToKarteData later writes that same MdbName back into NENDOMDB. Most methods catch their
' own exceptions, show a message and return False or Nothing, while getMdbKikan and changeTextDays
' have no handler and runDBCompact rethrows.
Imports System.Reflection
Imports VALSARIO.Models


Partial Public Class frmMain
    Inherits BaseForm

#Region "コードデータ設定"
    ''' <summary>
    ''' ユーザエントリー情報
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkUserEntry() As Boolean

        ' Returns True only when UserEntry.txt exists in the application directory; a missing
        ' file, or any exception after its message has been shown, gives False.
        Try
            Dim fileName As String = My.Application.Info.DirectoryPath + "\UserEntry.txt"
            Dim fileinfo As New System.IO.FileInfo(fileName)

            If Not fileinfo.Exists Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' After the message the Try block ends and control falls through to the final Return
            ' False.
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' karteデータを表示する
    ''' </summary>
    ''' <returns></returns>
    Private Function setKarteData(ByVal karte As KARTEModel) As Boolean

        ' Copies the model into the controls and returns False if the exception handler runs or
        ' the MDB period cannot be read.
        Try

            txtPtNo.Text = karte.PTNO
            txtKarteNo.Text = karte.KARTENO
            txtPtName.Text = karte.PTNAME
            txtNyuinDate.Text = karte.NYUINDT
            txtTaiinDate.Text = karte.TAIINDT
            txtNyuin.Text = karte.SHINRYOMOKUTEKI
            txtNinshinsyusu.Text = karte.NYUINJININSHINSYUSU
            txtWeight.Text = karte.SYUSSEIJIWEIGHT
            txtBunbenjiSyukketu.Text = karte.BUNBENJISYUKKETU

            ' Only the value "4" checks chkTenin, and any other value, empty included, clears it;
            ' because getGamenToKarteData saves "4" or "9", any other stored value comes back as
            ' "9".
            If karte.NYUINKEIRO = "4" Then
                chkTenin.Checked = True
            Else
                chkTenin.Checked = False
            End If

            txtJcs.Text = karte.NYUINJIJCS
            txtSuien.Text = karte.SUIENJYUSYODO
            txtBurnix.Text = karte.BURNINDEX
            txtGaf.Text = karte.NYUINJIGAF
            txtAge.Text = karte.AGE

            ' Exactly one of the two age boxes ends up checked: "2" selects months, and every
            ' other value, including empty, selects years.
            If karte.AGEKBN = "2" Then
                chkMonth.Checked = True
                chkYear.Checked = False
            Else
                chkYear.Checked = True
                chkMonth.Checked = False
            End If

            txtDays.Text = karte.NYUINKIKAN

            ' VB string equality treats Nothing as equal to String.Empty, so both a missing value
            ' and an empty one show the form's default text instead.
            If karte.HASSYOMAERANKINGSCALE = String.Empty Then
                txtHassyomaeRankingScale.Text = _defaultHassyomaeRankingScale
            Else
                txtHassyomaeRankingScale.Text = karte.HASSYOMAERANKINGSCALE
            End If

            If karte.HAIENJYUSYO2 = String.Empty Then
                txtHaienJyusyoADROP.Text = _defaultHaienJyusyoADROP
            Else
                txtHaienJyusyoADROP.Text = karte.HAIENJYUSYO2
            End If

            If karte.HAIENJYUSYO8 = String.Empty Then
                txtHaienJyusyo8.Text = _defaultHaienJyusyo8
            Else
                txtHaienJyusyo8.Text = karte.HAIENJYUSYO8
            End If

            If karte.NOSOCCYUHASYO = String.Empty Then
                txtNosoccyuHasyo.Text = _defaultNosoccyuHasyo
            Else
                txtNosoccyuHasyo.Text = karte.NOSOCCYUHASYO
            End If

            txtChildPugh.Text = karte.CHILDPUGHBIL
            Dim wkMdb As String = String.Empty
            ' The record's year MDB name is compared with the one currently open; the block below
            ' runs only when they differ, so loading several records from the same MDB switches
            ' and reloads masters just once.
            wkMdb = karte.NENDOMDB

            '期間が異なる場合
            If Not GlobalInfo.MdbName = wkMdb Then
                ''MDB情報を取得
                GlobalInfo.MdbFullPath = My.Application.Info.DirectoryPath + "\MDB\" + wkMdb
                ' After MdbName is updated, a later record with the same NENDOMDB skips this
                ' block.
                GlobalInfo.MdbName = wkMdb
                GlobalInfo.MdbPW = _MDBPw
                ''MDB情報セット
                MdbAccess.setDataSource()

                ' Shows the year name that getNendoname derives from the MDB file name.
                txtMDBVersion.Text = getNendoname(wkMdb)

                ''MDBの期間をセット
                If Not getMdbKikan() Then
                    ' GlobalInfo already points at the new MDB at this point, so a False return
                    ' leaves the switch in place even though masters were not reloaded.
                    Return False
                End If

                ''マスタ参照データを読み込む
                getMSTData()

            End If

            ' True means the header fields were filled and, if needed, the MDB switch and master
            ' reload completed.
            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes diagnoses into consecutive rows starting at row 0; unlike the operation and treatment
    ''' loaders it never raises RowCount, and it neither clears old values nor resets the check or
    ''' colour of rows whose flag is not "1".
    ''' </summary>
    Private Function setKarte_SYOBYOData(ByVal karte_syobyolist As List(Of KARTE_SYOBYOModel)) As Boolean

        Try
            Dim intRow As Integer = 0
            For Each syobyo As KARTE_SYOBYOModel In karte_syobyolist
                If syobyo.IRYOSHIGENKBN = "1" Then
                    ' IRYOSHIGENKBN "1" ticks column 0 and shades columns 1 to 5 with
                    ' spdSaikohiColor; getGamenToKarte_SYOBYOData turns that tick back into "1".
                    spdIcd10_Sheet1.Cells(intRow, 0).Value = True
                    spdIcd10_Sheet1.Cells(intRow, 1, intRow, 5).BackColor = spdSaikohiColor
                End If
                spdIcd10_Sheet1.Cells(intRow, 1).Value = syobyo.ICD10CD
                spdIcd10_Sheet1.Cells(intRow, 2).Value = syobyo.SYOBYONAME
                spdIcd10_Sheet1.Cells(intRow, 4).Value = syobyo.SHIKKANICD10CD
                spdIcd10_Sheet1.Cells(intRow, 5).Value = syobyo.SHIKKANCD
                intRow = intRow + 1
            Next
            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Every loaded operation row is ticked; columns 3 and 5 are not written.
    ''' </summary>
    Private Function setKarte_OPEData(ByVal karte_opelist As List(Of KARTE_OPEModel)) As Boolean

        Try
            Dim intRow As Integer = 0
            For Each ope As KARTE_OPEModel In karte_opelist
                spdOpe_Sheet1.Cells(intRow, 0).Value = True
                spdOpe_Sheet1.Cells(intRow, 1).Value = ope.TENSUCD
                spdOpe_Sheet1.Cells(intRow, 2).Value = ope.OPENAME
                spdOpe_Sheet1.Cells(intRow, 4).Value = ope.JYUSYODO
                spdOpe_Sheet1.Cells(intRow, 6).Value = ope.SHIKKANCDICD10
                spdOpe_Sheet1.Cells(intRow, 7).Value = ope.SHIKKANCDALL
                ' When the row just written is the last one, a row is added so one blank row
                ' always stays below the data; with RowCount 3 and three operations, writing row 2
                ' raises RowCount to 4 and row 3 stays empty.
                If intRow = spdOpe_Sheet1.RowCount - 1 Then
                    spdOpe_Sheet1.RowCount = spdOpe_Sheet1.RowCount + 1
                End If

                intRow = intRow + 1
            Next

            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Treatments are split by SYOCHIKBN: "1" goes to the first sheet and any other value to the
    ''' second, each with its own row counter and the same keep-one-blank-row growth as the
    ''' operation sheet.
    ''' </summary>
    Private Function setKarte_SYOCHIData(ByVal karte_syochilist As List(Of KARTE_SYOCHIModel)) As Boolean

        Try
            Dim syochiRow As Integer = 0
            Dim dispose2Row As Integer = 0
            For Each syochi As KARTE_SYOCHIModel In karte_syochilist
                If syochi.SYOCHIKBN = "1" Then
                    spdDispose1_Sheet1.Cells(syochiRow, 0).Value = True
                    spdDispose1_Sheet1.Cells(syochiRow, 1).Value = syochi.SYOCHICD
                    spdDispose1_Sheet1.Cells(syochiRow, 2).Value = syochi.SYOCHINAME
                    spdDispose1_Sheet1.Cells(syochiRow, 5).Value = syochi.SHIKKANCDICD10
                    spdDispose1_Sheet1.Cells(syochiRow, 6).Value = syochi.SHIKKANCDALL
                    If syochiRow = spdDispose1_Sheet1.RowCount - 1 Then
                        spdDispose1_Sheet1.RowCount = spdDispose1_Sheet1.RowCount + 1
                    End If
                    syochiRow = syochiRow + 1
                Else
                    spdDispose2_Sheet1.Cells(dispose2Row, 0).Value = True
                    spdDispose2_Sheet1.Cells(dispose2Row, 1).Value = syochi.SYOCHICD
                    spdDispose2_Sheet1.Cells(dispose2Row, 2).Value = syochi.SYOCHINAME
                    spdDispose2_Sheet1.Cells(dispose2Row, 5).Value = syochi.SHIKKANCDICD10
                    spdDispose2_Sheet1.Cells(dispose2Row, 6).Value = syochi.SHIKKANCDALL
                    If dispose2Row = spdDispose2_Sheet1.RowCount - 1 Then
                        spdDispose2_Sheet1.RowCount = spdDispose2_Sheet1.RowCount + 1
                    End If
                    dispose2Row = dispose2Row + 1
                End If
            Next

            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' 画面表示用karteを取得
    ''' </summary>
    ''' <returns></returns>
    Private Function getGamenToKarteData() As KARTEModel
        ' Built fresh on each call; if an exception occurs the message is shown and Nothing is
        ' returned, so callers must check for Nothing before use.
        Dim karte As New KARTEModel
        Try
            karte.PTNO = txtPtNo.Text
            ' KARTENO is assigned only when the box has text; otherwise it keeps whatever initial
            ' value the model gives it.
            If txtKarteNo.Text = String.Empty Then
            Else
                karte.KARTENO = txtKarteNo.Text
            End If
            karte.PTNAME = txtPtName.Text
            karte.NYUINDT = txtNyuinDate.Text
            karte.TAIINDT = txtTaiinDate.Text
            karte.SHINRYOMOKUTEKI = txtNyuin.Text
            karte.NYUINJININSHINSYUSU = txtNinshinsyusu.Text
            karte.SYUSSEIJIWEIGHT = txtWeight.Text
            karte.BUNBENJISYUKKETU = txtBunbenjiSyukketu.Text

            ' Saved as "4" when checked and "9" otherwise, so setKarteData shows the box unchecked
            ' for "9".
            If chkTenin.Checked Then
                karte.NYUINKEIRO = "4"
            Else
                karte.NYUINKEIRO = "9"
            End If

            karte.NYUINJIJCS = txtJcs.Text
            karte.SUIENJYUSYODO = txtSuien.Text
            karte.BURNINDEX = txtBurnix.Text
            karte.NYUINJIGAF = txtGaf.Text
            karte.AGE = txtAge.Text
            karte.HASSYOMAERANKINGSCALE = txtHassyomaeRankingScale.Text
            karte.HAIENJYUSYO2 = txtHaienJyusyoADROP.Text
            karte.HAIENJYUSYO8 = txtHaienJyusyo8.Text
            karte.NOSOCCYUHASYO = txtNosoccyuHasyo.Text
            karte.CHILDPUGHBIL = txtChildPugh.Text

            ' AGEKBN is set only for a checked box; if both were checked the month value wins
            ' because it is assigned second, and if neither is checked AGEKBN keeps its initial
            ' value.
            If chkYear.Checked Then
                karte.AGEKBN = "1"
            End If

            If chkMonth.Checked Then
                karte.AGEKBN = "2"
            End If
            karte.NYUINKIKAN = txtDays.Text
            ' Records the MDB currently open, which setKarteData switched to when the record was
            ' loaded.
            karte.NENDOMDB = GlobalInfo.MdbName
            ' Insert and update stamps are both set to the current date as yyyyMMdd and time as
            ' HHmmss.
            Dim strCurDate As String = Format(Now, "yyyyMMdd")
            Dim strCurTime As String = Format(Now, "HHmmss")
            karte.INSDT = strCurDate
            karte.INSTIME = strCurTime
            karte.UPDDT = strCurDate
            karte.UPDTIME = strCurTime

            Return karte

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' 画面表示用患者傷病名を取得
    ''' </summary>
    ''' <returns></returns>
    Private Function getGamenToKarte_SYOBYOData() As List(Of KARTE_SYOBYOModel)

        Try
            ' Only rows with a non-empty code in column 1 become models, and SEQNO counts kept
            ' rows from 1, so blank rows leave no gaps: codes in rows 0 and 2 get SEQNO 1 and 2.
            Dim karte_syobyolist As New List(Of KARTE_SYOBYOModel)
            Dim seqno As Integer = 0

            For intRow As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
                ' An empty cell yields Nothing, which compares equal to String.Empty, so blank
                ' rows are skipped; a cell holding only spaces is not trimmed here and is kept.
                Dim icdCode As String = spdIcd10_Sheet1.Cells(intRow, 1).Value
                If Not icdCode = String.Empty Then
                    Dim karte_syobyo As New KARTE_SYOBYOModel
                    karte_syobyo.PTNO = txtPtNo.Text
                    If txtKarteNo.Text = String.Empty Then
                    Else
                        karte_syobyo.KARTENO = txtKarteNo.Text
                    End If

                    ' The flag becomes "1" only when column 0 is True; otherwise IRYOSHIGENKBN is
                    ' left unassigned.
                    If spdIcd10_Sheet1.Cells(intRow, 0).Value = True Then
                        karte_syobyo.IRYOSHIGENKBN = "1"
                    End If

                    karte_syobyo.ICD10CD = spdIcd10_Sheet1.Cells(intRow, 1).Value
                    karte_syobyo.SYOBYONAME = spdIcd10_Sheet1.Cells(intRow, 2).Value
                    seqno = seqno + 1
                    karte_syobyo.SEQNO = seqno
                    karte_syobyo.SHIKKANICD10CD = spdIcd10_Sheet1.Cells(intRow, 4).Value
                    karte_syobyo.SHIKKANCD = spdIcd10_Sheet1.Cells(intRow, 5).Value

                    ''診療行為マスタからdpccdを取得する
                    For intRowspdMain As Integer = 0 To spdMain_Sheet1.RowCount - 1
                        ' The main sheet is searched for the first row whose column 1 equals the
                        ' code; its column 3 supplies DPCCD, Nothing becoming an empty string, and
                        ' when no row matches DPCCD is never assigned.
                        Dim icd10CodeMain As String = spdMain_Sheet1.Cells(intRowspdMain, 1).Value
                        If Not icd10CodeMain = String.Empty Then
                            If icd10CodeMain = icdCode Then
                                If spdMain_Sheet1.Cells(intRowspdMain, 3).Value Is Nothing Then
                                    karte_syobyo.DPCCD = String.Empty
                                Else
                                    karte_syobyo.DPCCD = spdMain_Sheet1.Cells(intRowspdMain, 3).Value
                                End If
                                Exit For
                            End If
                        End If
                    Next

                    karte_syobyolist.Add(karte_syobyo)
                End If
            Next

            Return karte_syobyolist

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 画面表示用手術情報を取得
    ''' </summary>
    ''' <returns></returns>
    Private Function getGamenToKarte_OPEData() As List(Of KARTE_OPEModel)

        Try
            Dim karte_opelist As New List(Of KARTE_OPEModel)
            Dim seqno As Integer = 0
            For intRow As Integer = 0 To spdOpe_Sheet1.RowCount - 1

                Dim tensuCd As String = spdOpe_Sheet1.Cells(intRow, 1).Value
                ' Codes are trimmed before the check, so rows holding only spaces are skipped;
                ' SEQNO again counts only kept rows.
                If Not Trim(tensuCd) = String.Empty Then
                    Dim karte_opemodel As New KARTE_OPEModel
                    karte_opemodel.PTNO = txtPtNo.Text
                    If txtKarteNo.Text = String.Empty Then
                    Else
                        karte_opemodel.KARTENO = txtKarteNo.Text
                    End If
                    karte_opemodel.TENSUCD = spdOpe_Sheet1.Cells(intRow, 1).Value
                    karte_opemodel.OPENAME = spdOpe_Sheet1.Cells(intRow, 2).Value
                    seqno = seqno + 1
                    karte_opemodel.SEQNO = seqno
                    ' A cell holding "-1" or nothing leaves JYUSYODO unassigned; any other value
                    ' is copied as is.
                    If spdOpe_Sheet1.Cells(intRow, 4).Value <> "-1" And Not spdOpe_Sheet1.Cells(intRow, 4).Value Is Nothing Then
                        karte_opemodel.JYUSYODO = spdOpe_Sheet1.Cells(intRow, 4).Value
                    End If

                    karte_opemodel.SHIKKANCDICD10 = spdOpe_Sheet1.Cells(intRow, 6).Value
                    karte_opemodel.SHIKKANCDALL = spdOpe_Sheet1.Cells(intRow, 7).Value
                    karte_opelist.Add(karte_opemodel)
                End If
            Next


            Return karte_opelist

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 画面表示用処置を取得
    ''' </summary>
    ''' <returns></returns>
    Private Function getGamenToKarte_SYOCHIData() As List(Of KARTE_SYOCHIModel)

        Try
            Dim karte_syochilist As New List(Of KARTE_SYOCHIModel)
            ' Both treatment sheets feed one list; the first sheet's rows are tagged "1" and the
            ' second's "2".
            Dim seqno As Integer = 0

            '処置1
            For intRow As Integer = 0 To spdDispose1_Sheet1.RowCount - 1
                Dim syochiCd As String = spdDispose1_Sheet1.Cells(intRow, 1).Value
                If Not Trim(syochiCd) = String.Empty Then
                    Dim karte_syoshi As New KARTE_SYOCHIModel
                    karte_syoshi.PTNO = txtPtNo.Text
                    If txtKarteNo.Text = String.Empty Then
                    Else
                        karte_syoshi.KARTENO = txtKarteNo.Text
                    End If
                    karte_syoshi.SYOCHICD = spdDispose1_Sheet1.Cells(intRow, 1).Value
                    karte_syoshi.SYOCHINAME = spdDispose1_Sheet1.Cells(intRow, 2).Value
                    ' setKarte_SYOCHIData puts "1" back on the first sheet and everything else on
                    ' the second, so the tag keeps each row on its own sheet across a save and
                    ' reload.
                    karte_syoshi.SYOCHIKBN = "1"
                    seqno = seqno + 1
                    karte_syoshi.SEQNO = seqno
                    karte_syoshi.SHIKKANCDICD10 = spdDispose1_Sheet1.Cells(intRow, 5).Value
                    karte_syoshi.SHIKKANCDALL = spdDispose1_Sheet1.Cells(intRow, 6).Value
                    karte_syochilist.Add(karte_syoshi)
                End If
            Next

            '処置2
            seqno = 0

            ' SEQNO restarts at 1 for the second sheet, so a treatment is identified by SYOCHIKBN
            ' together with SEQNO rather than by SEQNO alone.
            For intRow As Integer = 0 To spdDispose2_Sheet1.RowCount - 1
                Dim syochiCd As String = spdDispose2_Sheet1.Cells(intRow, 1).Value
                If Not Trim(syochiCd) = String.Empty Then
                    Dim karte_syoshi As New KARTE_SYOCHIModel
                    karte_syoshi.PTNO = txtPtNo.Text
                    If txtKarteNo.Text = String.Empty Then
                    Else
                        karte_syoshi.KARTENO = txtKarteNo.Text
                    End If
                    karte_syoshi.SYOCHICD = spdDispose2_Sheet1.Cells(intRow, 1).Value
                    karte_syoshi.SYOCHINAME = spdDispose2_Sheet1.Cells(intRow, 2).Value
                    karte_syoshi.SYOCHIKBN = "2"
                    seqno = seqno + 1
                    karte_syoshi.SEQNO = seqno
                    karte_syoshi.SHIKKANCDICD10 = spdDispose2_Sheet1.Cells(intRow, 5).Value
                    karte_syoshi.SHIKKANCDALL = spdDispose2_Sheet1.Cells(intRow, 6).Value
                    karte_syochilist.Add(karte_syoshi)
                End If
            Next

            Return karte_syochilist
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 入院年月日チェック処理
    ''' </summary>
    ''' <returns></returns>
    Private Function checkNyuinDt() As Boolean
        Try
            ' Counts stored records for this patient number and admission date; with zero the
            ' check passes silently, otherwise the user must answer Yes to continue.
            Dim dao As New KarteDA
            Dim ptno As String = txtPtNo.Text
            Dim nyuindt As String = txtNyuinDate.Text

            If dao.GetKarteNyuinCnt(ptno, nyuindt) > 0 Then
                If MsgUtility.ShowConfirmMessageYesNo(Me, "同じ入院年月日のデータがあります。" & vbCrLf & "処理を継続してもよろしいですか？", "確認メッセージ") = Windows.Forms.DialogResult.No Then
                    ' Answering No returns False; an exception also ends in False after its
                    ' message.
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" + vbCrLf + ex.ToString, Me.Text & " " & MethodBase.GetCurrentMethod.Name)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' 在院日数を更新する
    ''' </summary>
    ''' <returns></returns>
    Private Function changeTextDays() As Boolean

        ' Both dates must be exactly eight characters, yyyyMMdd; any other length returns False
        ' and leaves txtDays unchanged.
        Dim strTextNyuinDate As String = txtNyuinDate.Text
        Dim strTextTaiinDate As String = txtTaiinDate.Text
        If Len(strTextNyuinDate) <> 8 Then Return False
        If Len(strTextTaiinDate) <> 8 Then Return False

        ''前後比較
        If String.Compare(strTextNyuinDate, strTextTaiinDate) > 0 Then Return False

        ''退院日－入院日 +1 で換算する
        Dim strDateNyuin As String = _
                Mid(strTextNyuinDate, 1, 4) & "/" & Mid(strTextNyuinDate, 5, 2) & _
                "/" & Mid(strTextNyuinDate, 7, 2)

        ' Slashes are inserted so IsDate and CDate can parse the text; a non-existent date such as
        ' month 13 fails IsDate and returns False.
        Dim strDateTaiin As String = _
                Mid(strTextTaiinDate, 1, 4) & "/" & Mid(strTextTaiinDate, 5, 2) & _
                "/" & Mid(strTextTaiinDate, 7, 2)

        If Not IsDate(strDateNyuin) Then Return False
        If Not IsDate(strDateTaiin) Then Return False

        ''退院日－入院日 +1
        Dim wkdate As Long = DateDiff(DateInterval.Day, CDate(strDateNyuin), CDate(strDateTaiin))
        ' The stay counts both ends: admission on day 1 and discharge on day 10 of the same month
        ' gives DateDiff 9 plus 1, so 10; a same-day stay gives 1.
        txtDays.Text = wkdate + 1
        Return True

    End Function

    ''' <summary>
    ''' MDB期間取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getMdbKikan() As Boolean
        ' Has no exception handler, so errors from the data access reach the caller;
        ' setKarteData's Catch then reports them.
        Dim dao As New SYS_MDBKIKANDA
        Dim dt As New DataTable
        dt = dao.GetData()

        ' An empty table means no period is configured; the message is shown and False returned
        ' without touching the stored period.
        If dt.Rows.Count = 0 Then
            MsgUtility.ShowErrMessage(Me, "MDB設定情報がありません", "データ取得")
            Return False
        End If

        Dim dr As DataRow = dt.Rows(0)
        ' Only the first row is read; appending an empty string turns a DBNull column into an
        ' empty string instead of failing the conversion.
        _mdbkikandts = dr("YUKODTS") & ""
        _mdbkikandte = dr("YUKODTE") & ""
        Return True

    End Function

    ''' <summary>
    ''' DB最適化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub runDBCompact()

        ' Compacts the data MDB using Work.mdb in the MDB folder as the working file.
        Try
            Dim PReferedName As String

            '» MDBパスワード
            Dim MDB_PW As String = ""
            Dim MDBPw_MasterMdb As String = GlobalInfo.MdbPW_DataMdb
            ' The connection prefix ends with Data Source= and no path; the password part is
            ' included only when a data MDB password is set.
            If Not MDBPw_MasterMdb = "" Then
                MDB_PW = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & MDBPw_MasterMdb & ";Data Source="
            Else
                MDB_PW = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            End If

            Utilitys.MdbCompact(GlobalInfo.MdbFullPath_DataMdb, My.Application.Info.DirectoryPath & "\MDB\Work.mdb", MDB_PW)

        Catch ex As Exception
            ' Any failure is rethrown as a new Exception carrying only the original message with a
            ' compaction prefix, so the caller must handle it.
            Dim PReferedName As String
            PReferedName = ex.Message

            'エラーで終了
            Throw New Exception("(最適化処理中)" & vbCrLf & PReferedName)
        End Try

    End Sub
#End Region


End Class
