Imports DPCSearchNet

''' <summary>The year master's query shapes, through the program's own data-access classes.</summary>
Public Class MasterDataTests

    ''' <summary>
    ''' Reset runs before each test, so every query reads freshly seeded year files.
    ''' </summary>
    Public Sub New()
        TestApp.Reset()
    End Sub

    <Fact>
    Public Sub Codes_found_through_the_merged_slots_of_operations_and_procedures()
        ' An operation code comes back with its name, and both procedure tables find their codes.
        ' KKK0 is absent from the seed and returns no rows.
        Dim ope = New MST06_OPEDA().GetOpeData("K7181")
        Assert.Equal("手術A1", ope.Rows(0)("OPE1_TENSUNAME"))
        Assert.Equal(1, New MST07_DISPOSE1DA().GetDISPOSEData("J0451").Rows.Count)
        Assert.Equal("処置2サンプル", New MST08_DISPOSE2DA().GetDISPOSEData("G0051").Rows(0)("DISPOSENAME1"))
        Assert.Equal(0, New MST06_OPEDA().GetOpeData("KKK0").Rows.Count)
    End Sub

    <Fact>
    Public Sub Tree_side_lists_join_the_grouped_change_table()
        Dim key As New MST06_OPEModel With {.MDCCD = "06", .MDCBUNRUICD = "0100"}
        Dim ope = New MST06_OPEDA().GetShikkanListData(key)
        ' The query's own row order is asserted, not a sorted one.
        Assert.Equal({"97", "02", "01"}, ope.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TAIOCD"))).ToArray())
        Assert.Equal("060100xx01x0xx", ope.Rows(2)("DPCCD"))
        Dim fuku = New MST09_FUKUSYOBYODA().GetShikkanListData(New MST09_FUKUSYOBYOModel With {.MDCCD = "06", .MDCBUNRUICD = "0200"})
        Assert.Equal("サンプル疾患C", fuku.Rows(0)("MDCBUNRUINAME"))
    End Sub

    <Fact>
    Public Sub A_dpc_code_joined_to_its_change_rows_keeps_Jet_column_names()
        ' GetData works on a connection that the caller opens and disposes.
        Using cn = MdbAccess.CreateConnection()
            cn.Open()
            Dim dpc = New MST11_DPCDA().GetData("060100xx01x0xx", cn)
            Assert.Equal("060100xx01x0xx", dpc.Rows(0)("DPCCD"))
            Assert.Equal("1", dpc.Rows(0)("HOKATSUFLG"))
            ' Both joined tables have a DPCCD column, so the result keeps them apart under
            ' table-qualified names. No connection is passed here.
            Dim change = New MST12_CHANGEDA().GetDpcHanteiShikkanData("2024", New MST12_CHANGEModel With {.MDCCD = "06", .MDCBUNRUICD = "0300"}, Nothing)
            Assert.Equal(4, change.Rows.Count)
            Assert.True(change.Columns.Contains("MST12_CHANGE.DPCCD"))
            Assert.True(change.Columns.Contains("MST11_DPC.DPCCD"))
        End Using
    End Sub

    <Fact>
    Public Sub Icd10_lookup_takes_dollar_forms_and_lower_case()
        Dim da As New MST04_ICD10DA
        ' K358 has no row of its own and is found through its "$" form. Lower-case k359 matches
        ' both its exact row and the "$" row.
        Assert.Equal("K35$", da.GetIcd10Data("K358").Rows(0)("ICD10CD"))
        ' Sorted because the query's row order is not under test.
        Assert.Equal({"K359", "K35$"}, da.GetIcd10Data("k359").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ICD10CD"))).OrderByDescending(Function(s) s).ToArray())
        Assert.Equal(0, da.GetIcd10Data("X999").Rows.Count)
    End Sub

    <Fact>
    Public Sub Start_up_on_a_fresh_folder_creates_the_data_mdb_and_opens_2024()
        Using frm = TestApp.OpenMain()
            ' Reset leaves no DPCData.mdb, so its presence shows that start-up created it.
            Assert.True(IO.File.Exists(IO.Path.Combine(TestApp.MdbDir, "DPCData.mdb")))
            Assert.Equal("2024", frm.txtMDBVersion.Text)
            ' Both year files are listed in this order. An empty join shows that no message was
            ' raised at all.
            Assert.Equal({"2022", "2024"}, DirectCast(frm.cmbChangeMDB.DataSource, ArrayList).Cast(Of MainMDBListModel).Select(Function(m) m.ListName).ToArray())
            Assert.Equal("", String.Join("|", TestApp.Messages))
        End Using
    End Sub

End Class
