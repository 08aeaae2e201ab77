Imports System.Data.OleDb

''' <summary>
'''  DACクラス (カルテの保存と削除、データMDB)
''' </summary>
''' <remarks>
''' A case's header and detail rows are written in one transaction, so a failed save leaves
''' nothing half written.
''' </remarks>
Public Class MAINDA

    ''' <summary>
    ''' カルテを新規に保存する。患者の次のカルテ番号を KARTE.KARTENO に入れる
    ''' </summary>
    Public Sub InsKarte(ByVal KARTE As KARTEModel, ByVal SYOBYO As List(Of KARTE_SYOBYOModel), ByVal OPE As List(Of KARTE_OPEModel), ByVal SYOCHI As List(Of KARTE_SYOCHIModel))
        ' The next number is read inside the transaction that writes the case. If the write fails,
        ' the rows roll back, but KARTE.KARTENO keeps the number that was set.
        InTransaction(Sub(cn, tx)
                          Using cmd As New OleDbCommand(" SELECT IFNULL(MAX(KARTENO), 0) + 1 FROM KARTE WHERE PTNO = ? ", cn, tx)
                              cmd.Parameters.AddWithValue("PTNO", KARTE.PTNO)
                              KARTE.KARTENO = CLng(cmd.ExecuteScalar())
                          End Using
                          WriteKarte(cn, tx, KARTE, SYOBYO, OPE, SYOCHI)
                      End Sub)
    End Sub

    ''' <summary>
    ''' 保存済みのカルテを書き換える
    ''' </summary>
    Public Sub UpdKarte(ByVal KARTE As KARTEModel, ByVal SYOBYO As List(Of KARTE_SYOBYOModel), ByVal OPE As List(Of KARTE_OPEModel), ByVal SYOCHI As List(Of KARTE_SYOCHIModel))
        InTransaction(Sub(cn, tx)
                          ' The old rows are deleted first and then everything is written again,
                          ' so a detail row missing from the new lists disappears. The delete and
                          ' the rewrite share one transaction, so a failure restores the old case.
                          DeleteKarte(cn, tx, KARTE.PTNO, KARTE.KARTENO)
                          WriteKarte(cn, tx, KARTE, SYOBYO, OPE, SYOCHI)
                      End Sub)
    End Sub

    ''' <summary>
    ''' カルテを削除する
    ''' </summary>
    Public Sub DelKarte(ByVal PTNO As String, ByVal KARTENO As String)
        ' Val converts the text number, so non-numeric text deletes nothing.
        InTransaction(Sub(cn, tx) DeleteKarte(cn, tx, PTNO, CLng(Val(KARTENO))))
    End Sub

    ''' <summary>
    ''' 患者と患者の全てのカルテを削除する
    ''' </summary>
    Public Sub DelPtKarte(ByVal PTNO As String)
        InTransaction(Sub(cn, tx)
                          ' Detail tables are cleared before KARTE and the patient row last,
                          ' removing every case of the patient along with the patient.
                          For Each table In {"KARTE_SYOBYO", "KARTE_OPE", "KARTE_SYOCHI", "KARTE", "MST_KANJYA"}
                              Execute(cn, tx, " DELETE FROM " & table & " WHERE PTNO = ? ", PTNO)
                          Next
                      End Sub)
    End Sub

    ''' <summary>
    ''' Any exception rolls back the whole unit of work and is thrown again to the caller. The
    ''' connection is closed either way.
    ''' </summary>
    Private Sub InTransaction(ByVal work As Action(Of OleDbConnection, OleDbTransaction))
        Using cn = MdbAccess.CreateDataConnection()
            cn.Open()
            Using tx = cn.BeginTransaction()
                Try
                    work(cn, tx)
                    tx.Commit()
                Catch
                    tx.Rollback()
                    Throw
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so values must come in the same order as
    ''' the ? marks.
    ''' </summary>
    Private Sub Execute(ByVal cn As OleDbConnection, ByVal tx As OleDbTransaction, ByVal sql As String, ParamArray ByVal values() As Object)
        Using cmd As New OleDbCommand(sql, cn, tx)
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub DeleteKarte(ByVal cn As OleDbConnection, ByVal tx As OleDbTransaction, ByVal PTNO As String, ByVal KARTENO As Long)
        For Each table In {"KARTE_SYOBYO", "KARTE_OPE", "KARTE_SYOCHI", "KARTE"}
            Execute(cn, tx, " DELETE FROM " & table & " WHERE PTNO = ? AND KARTENO = ? ", PTNO, KARTENO)
        Next
    End Sub

    ''' <summary>The patient, the header and its details, each detail under the header's numbers.</summary>
    Private Sub WriteKarte(ByVal cn As OleDbConnection, ByVal tx As OleDbTransaction, ByVal KARTE As KARTEModel, ByVal SYOBYO As List(Of KARTE_SYOBYOModel), ByVal OPE As List(Of KARTE_OPEModel), ByVal SYOCHI As List(Of KARTE_SYOCHIModel))
        ' INSERT OR REPLACE replaces a patient row that conflicts on the table's key. Saving a
        ' case therefore also records the header's name for that patient.
        Execute(cn, tx, " INSERT OR REPLACE INTO MST_KANJYA (PTNO, PTNAME) VALUES (?, ?) ", KARTE.PTNO, KARTE.PTNAME)
        Insert(cn, tx, "KARTE", KARTE)
        For Each m In SYOBYO
            ' Each detail takes the header's numbers, including a number InsKarte has just
            ' assigned. This changes the caller's objects in place.
            m.PTNO = KARTE.PTNO : m.KARTENO = KARTE.KARTENO
            Insert(cn, tx, "KARTE_SYOBYO", m)
        Next
        For Each m In OPE
            m.PTNO = KARTE.PTNO : m.KARTENO = KARTE.KARTENO
            Insert(cn, tx, "KARTE_OPE", m)
        Next
        For Each m In SYOCHI
            m.PTNO = KARTE.PTNO : m.KARTENO = KARTE.KARTENO
            Insert(cn, tx, "KARTE_SYOCHI", m)
        Next
    End Sub

    ''' <summary>Inserts a model's properties into the columns of the same names (search conditions j… left out).</summary>
    Private Sub Insert(ByVal cn As OleDbConnection, ByVal tx As OleDbTransaction, ByVal table As String, ByVal model As Object)
        ' The same property list supplies both the column names and the values, so they stay
        ' aligned whatever order GetProperties returns them in.
        Dim props = model.GetType().GetProperties().Where(Function(p) Not p.Name.StartsWith("j")).ToList()
        Dim sql = " INSERT INTO " & table & " (" & String.Join(", ", props.Select(Function(p) p.Name)) & ") VALUES (" &
                  String.Join(", ", props.Select(Function(p) "?")) & ") "
        ' A null property value is written as an empty string. A Long value keeps its number.
        Execute(cn, tx, sql, props.Select(Function(p) If(p.GetValue(model), String.Empty)).ToArray())
    End Sub

End Class
