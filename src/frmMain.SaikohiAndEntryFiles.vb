' Sets up pieces of the main form: it makes sure a working data MDB exists by copying a base MDB,
' reads and writes a coefficient key text file in the application directory, fills the sex combo
' box, and recolors names in three procedure lists. The recoloring first takes a code from the
' checked ICD10 row, then tests each list row's code text against it and sets or resets the shared
' spdSaikohiForeColor. The file helpers show errors to the user and return False or an empty
' string, while the combo setup rethrows its errors.
Imports Utility
Imports Utility.CommonUtil

Imports System.Data.OleDb

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Data.SqlClient

Imports DPCSearchNet.Setting.Dao
Imports System.IO

Partial Public Class frmMain
    Inherits DPCSearchNet.BaseForm


    '===============================================================================
    '機能：DataMDB作成
    '引数：なし
    '戻値：True 成功 False 失敗
    '備考：
    '===============================================================================
    Private Function makeDataMDB() As Boolean

        Try
            ' Both paths sit in the MDB folder under the application directory. The working file
            ' and its base template differ only by the names held in _MDBName_DataMdb and
            ' _MDBName_Data_BaseMdb.
            Dim strDateMakeOutputPath As String = String.Concat(My.Application.Info.DirectoryPath, "\MDB\", _MDBName_DataMdb)
            Dim strDateMakeOutput_BasePath As String = String.Concat(My.Application.Info.DirectoryPath, "\MDB\", _MDBName_Data_BaseMdb)

            Dim fileDateMakeOutput As New FileInfo(strDateMakeOutputPath)
            ' The copy runs only when the working file is absent, so an existing working MDB and
            ' its contents are kept across runs.
            If Not fileDateMakeOutput.Exists Then
                IO.File.Copy(strDateMakeOutput_BasePath, strDateMakeOutputPath)
            End If

            Return True

        Catch ex As Exception
            ' A failure, such as a missing base file or a read-only folder, is shown with the full
            ' exception text and the method name in the caption, and the function then returns
            ' False.
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", vbCrLf, ex.ToString), String.Concat(Text, " ", System.Reflection.MethodBase.GetCurrentMethod.Name))
        End Try
        Return False
    End Function

    '===============================================================================
    '機能：最高費高額医療費共同指定の文字色変更
    '引数：strChangeIchiran
    '戻値：なし
    '備考：
    '===============================================================================
    Private Sub ChangeSaikohiKanrenForColor(ByVal strChangeIchiran As String)


        ' This stays empty when no row is checked, and every later branch then resets colors
        ' instead of highlighting.
        Dim strSaikohiCode As String = String.Empty


        ' Rows with a blank column 1 are skipped. The first checked non-blank row supplies its
        ' column 5 code, and the scan stops there.
        For iRow As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
            If Trim(spdIcd10_Sheet1.Cells(iRow, 1).Value) = String.Empty Then
            Else
                If spdIcd10_Sheet1.Cells(iRow, 0).Value = True Then
                    strSaikohiCode = spdIcd10_Sheet1.Cells(iRow, 5).Value
                    Exit For
                End If
            End If
        Next

        ' An empty argument recolors all three lists, while a grid name recolors only that grid.
        ' For example, "spdOpe" touches only the surgery list.
        If strChangeIchiran = "" _
            Or strChangeIchiran = "spdOpe" Then
            '手術一覧
            For iRow As Integer = 0 To spdOpe_Sheet1.RowCount - 1
                If Trim(spdOpe_Sheet1.Cells(iRow, 1).Value) = String.Empty Then
                Else
                    If strSaikohiCode = String.Empty Then
                        spdOpe_Sheet1.Cells(iRow, 2).ResetForeColor()
                    Else
                        ' The surgery list keeps its code text in column 6, but the other two
                        ' lists use column 5. The match is a plain substring test on that text.
                        Dim strSaikohiCodes As String = spdOpe_Sheet1.Cells(iRow, 6).Value

                        If strSaikohiCodes IsNot Nothing AndAlso strSaikohiCodes.Contains(strSaikohiCode) Then
                            ' Only the name cell in column 2 changes color. Rows with a null code
                            ' cell or no match are reset, so repeated calls clear older
                            ' highlighting.
                            spdOpe_Sheet1.Cells(iRow, 2).ForeColor = spdSaikohiForeColor
                        Else
                            spdOpe_Sheet1.Cells(iRow, 2).ResetForeColor()
                        End If

                    End If
                End If
            Next
        End If

        If strChangeIchiran = "" _
            Or strChangeIchiran = "spdDispose1" Then
            '分娩一覧
            For iRow As Integer = 0 To spdDispose1_Sheet1.RowCount - 1
                If Trim(spdDispose1_Sheet1.Cells(iRow, 1).Value) = String.Empty Then
                Else
                    If strSaikohiCode = String.Empty Then
                        spdDispose1_Sheet1.Cells(iRow, 2).ResetForeColor()


                    Else
                        ' Same rule as the surgery list, but the codes are read from column 5.
                        Dim strSaikohiCodes As String = spdDispose1_Sheet1.Cells(iRow, 5).Value

                        If strSaikohiCodes IsNot Nothing AndAlso strSaikohiCodes.Contains(strSaikohiCode) Then
                            spdDispose1_Sheet1.Cells(iRow, 2).ForeColor = spdSaikohiForeColor
                        Else
                            spdDispose1_Sheet1.Cells(iRow, 2).ResetForeColor()
                        End If

                    End If


                End If
            Next
        End If

        If strChangeIchiran = "" _
            Or strChangeIchiran = "spdDispose2" Then
            '処置一覧
            For iRow As Integer = 0 To spdDispose2_Sheet1.RowCount - 1
                If Trim(spdDispose2_Sheet1.Cells(iRow, 1).Value) = String.Empty Then

                Else
                    If strSaikohiCode = String.Empty Then
                        spdDispose2_Sheet1.Cells(iRow, 2).ResetForeColor()
                    Else
                        ' Same substring rule, with codes read from column 5 of this list.
                        Dim strSaikohiCodes As String = spdDispose2_Sheet1.Cells(iRow, 5).Value

                        If strSaikohiCodes IsNot Nothing AndAlso strSaikohiCodes.Contains(strSaikohiCode) Then
                            spdDispose2_Sheet1.Cells(iRow, 2).ForeColor = spdSaikohiForeColor
                        Else
                            spdDispose2_Sheet1.Cells(iRow, 2).ResetForeColor()
                        End If

                    End If
                End If
            Next
        End If

    End Sub

    '===============================================================================
    '機能：係数キーファイルが存在するか
    '引数：なし
    '戻値：係数キーファイル値
    '備考：
    '===============================================================================
    Private Function checkKeisuEntry() As String
        Try
            ' The key file sits directly in the application directory, the same path that
            ' WriteFileKeisuEntry writes.
            Dim strKeisuEntryPath As String = String.Concat(My.Application.Info.DirectoryPath, "\KeisuEntry.txt")
            Dim fileKeisu As New FileInfo(strKeisuEntryPath)
            Dim strKeisu As String = String.Empty
            ' An absent file gives an empty string, as a read error does, so callers cannot tell
            ' an absent, empty or unreadable file apart.
            If Not fileKeisu.Exists Then
                Return String.Empty
            End If

            ' The whole file content is returned unchanged, including any trailing newline.
            Dim str As String = File.ReadAllText(strKeisuEntryPath)
            Return str
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", vbCrLf, ex.ToString), String.Concat(Text, " ", System.Reflection.MethodBase.GetCurrentMethod.Name))
            Return String.Empty
        End Try
    End Function

    '===============================================================================
    '機能：係数キーファイルを書く
    '引数：なし
    '戻値：True False
    '備考：
    '===============================================================================
    Private Function WriteFileKeisuEntry() As Boolean
        Try
            Dim strKeisuEntryPath As String = String.Concat(My.Application.Info.DirectoryPath, "\KeisuEntry.txt")
            Dim fileKeisu As New FileInfo(strKeisuEntryPath)
            Dim strKeisu As String = txtKeisu.Text
            ' Writes the text box content as is, creating or overwriting the file. Empty text
            ' gives an empty file, which checkKeisuEntry then reads back as empty.
            IO.File.WriteAllText(strKeisuEntryPath, strKeisu)
            Return True
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました", vbCrLf, ex.ToString), String.Concat(Text, " ", System.Reflection.MethodBase.GetCurrentMethod.Name))
            Return False
        End Try
    End Function

    '性別コンボデータ設定
    Private Sub setComboData_SEX()
        Dim intIndex As Integer = 0
        Try

            Dim EVEList As List(Of MST01_MDCModel) = Nothing
            EVEList = CType(GlobalInfo.MST_MDCList.GetList, List(Of MST01_MDCModel))

            ' Two fixed entries: value "1" for male and "2" for female. The combo box shows their
            ' ListName and binds their MDC property.
            Dim arraryList As New ArrayList
            arraryList.Add(New MST_MDCListModel("1", "男"))
            arraryList.Add(New MST_MDCListModel("2", "女"))

            cmbSEX.DataSource = arraryList
            cmbSEX.DisplayMember = "ListName"
            cmbSEX.ValueMember = "MDC"
            ' Index 0 makes "1" the default selection.
            cmbSEX.SelectedIndex = 0

        Catch ex As Exception

            ' Unlike the file helpers, this method passes errors to its caller unchanged.
            Throw

        End Try
    End Sub

End Class
