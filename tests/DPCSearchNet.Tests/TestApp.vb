Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays the program's folder as a fresh install (MDB files from the shipped SQL, the user
''' already registered), answers its message boxes, and drives its forms.
''' </summary>
Public Module TestApp

    Public ReadOnly AppDir As String = Path.GetDirectoryName(GetType(DPCSearchNet.frmMain).Assembly.Location)
    Public ReadOnly MdbDir As String = Path.Combine(AppDir, "MDB")
    Private ReadOnly SqlDir As String = Path.Combine(AppDir, "sql")

    ''' <summary>Messages shown since the last Reset; each is answered with Answer.</summary>
    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes

    Public Sub WriteMdb(ByVal name As String, ParamArray ByVal sqlFiles() As String)
        Dim file = Path.Combine(MdbDir, name)
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using cn As New SqliteConnection("Data Source=" & file & ";Version=3")
            cn.Open()
            For Each sqlFile In sqlFiles
                Using cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(SqlDir, sqlFile)), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Runs one statement on a year file of the program folder, to change its master rows.</summary>
    Public Sub ExecuteOnMdb(ByVal name As String, ByVal sql As String)
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(MdbDir, name))
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>A fresh program folder: the shipped MDB files, no DPCData.mdb yet, registration done.</summary>
    Public Sub Reset()
        Directory.CreateDirectory(MdbDir)
        For Each f In Directory.GetFiles(MdbDir)
            IO.File.Delete(f)
        Next
        WriteMdb("DPC2024.mdb", "Master.sql", "Seed.sql", "DPC2024.sql")
        WriteMdb("DPC2022.mdb", "Master.sql", "Seed.sql", "DPC2022.sql")
        WriteMdb("DPCData_Base.mdb", "DPCData_Base.sql")
        IO.File.WriteAllText(Path.Combine(AppDir, "UserEntry.txt"), "test" & vbCrLf)
        IO.File.Delete(Path.Combine(AppDir, "KeisuEntry.txt"))
        SetCommandLine()
        Messages.Clear()
        Answer = DialogResult.Yes
        DPCSearchNet.MsgUtility.Responder = Function(text, icon)
                                                 Messages.Add(text)
                                                 Return Answer
                                             End Function
        DPCSearchNet.GlobalInfo.MdbFullPath = Path.Combine(MdbDir, "DPC2024.mdb")
        DPCSearchNet.GlobalInfo.MdbPW = String.Empty
        DPCSearchNet.MdbAccess.setDataSource()
    End Sub

    ''' <summary>The command line the program sees (My.Application.CommandLineArgs).</summary>
    Public Sub SetCommandLine(ParamArray ByVal args() As String)
        Dim app = DPCSearchNet.My.MyProject.Application
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(args))
    End Sub

    ''' <summary>Lets the form's queued events (Shown and the like) run.</summary>
    Public Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>The main window as the program opens it.</summary>
    Public Function OpenMain() As DPCSearchNet.frmMain
        Dim frm As New DPCSearchNet.frmMain
        frm.Show()
        Pump()
        Return frm
    End Function

    ''' <summary>
    ''' Acts on the next dialog of type T once it is open and shown: the modal loop that the
    ''' program runs keeps firing the timer.
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(ByVal action As Action(Of T), Optional ByVal which As Func(Of T, Boolean) = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dlg = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (which Is Nothing OrElse which(f)))
                                   If dlg Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Pump()
                                   action(dlg)
                               End Sub
        timer.Start()
    End Sub

    Public Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Answers the next file dialog with the given path and its Save button.</summary>
    Public Sub OnFileDialog(ByVal path As String)
        OnDialog(Of Form)(Sub(dlg)
                              Dim name = AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                              name.Text = path
                              AllControls(dlg).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                          End Sub, Function(f) AllControls(f).OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Save"))
    End Sub

    ''' <summary>Calls one of a form's own event handlers, as the control would.</summary>
    Public Sub Raise(ByVal form As Object, ByVal handler As String, ByVal e As EventArgs)
        Dim m = form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            m.Invoke(form, New Object() {form, e})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Types a value into a grid cell and commits it, as the user does: through the grid's own edit start.</summary>
    Public Sub TypeInto(ByVal form As Object, ByVal grid As String, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        Dim spd = DirectCast(form.GetType().GetField("_" & grid, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), FarPoint.Win.Spread.FpSpread)
        Dim dgv = spd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv(col, row)
        dgv.BeginEdit(False)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("予期せぬエラー"))
    End Sub

End Module
