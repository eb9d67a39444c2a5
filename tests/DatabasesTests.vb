Imports System.Data.SQLite
Imports PSKExpress

Public Class DatabasesTests

    <Fact>
    Public Sub CountryTableOpensEditsAndSaves()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim pkdb As String = Module1.PKDB
        Run(Sub()
                f.CountryToolStripMenuItem.PerformClick()
                Dim lt As logtable = Application.OpenForms.OfType(Of logtable).Single
                ' The country window holds one row fewer than CountryList has entries, so a list
                ' of 10 entries would give 9 rows.
                Assert.Equal(CountryList.Length - 1, lt.ds.Tables(0).Rows.Count)
                Dim row As DataRow = lt.ds.Tables(0).Select("name = 'Japan'").Single
                row("latitude") = 36.5
                lt.btnUpdate.PerformClick()
                Assert.Equal("36.5", myData.ExecuteScalar("select latitude from country where name = 'Japan'", pkdb))
                ' A second edit and save puts 35.7 into Japan's row, which is the value the
                ' database keeps after the test.
                row("latitude") = 35.7
                lt.btnUpdate.PerformClick()
                lt.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub StateAndPrefixTablesOpenInWindowsOfTheirOwn()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.StateToolStripMenuItem.PerformClick()
                f.PrefixToolStripMenuItem.PerformClick()
                ' Each table window's DataSet is named after its table. Sorting the names makes
                ' the check independent of which window opened first.
                Dim names = Application.OpenForms.OfType(Of logtable).Select(Function(lt) lt.ds.DataSetName)
                Assert.Equal({"Prefix", "State"}, names.OrderBy(Function(n) n))
                Dim prefix As logtable = Application.OpenForms.OfType(Of logtable).Single(Function(lt) lt.ds.DataSetName = "Prefix")
                Assert.True(prefix.dgv.RowCount > 1)
                ' The grid shows more than one row but keeps the pkey column hidden.
                Assert.False(prefix.dgv.Columns("pkey").Visible)
                ' ToList copies the windows first, because closing one changes
                ' Application.OpenForms while it is being enumerated.
                For Each lt In Application.OpenForms.OfType(Of logtable).ToList
                    lt.Close()
                Next
            End Sub)
        CloseProgram(f)
    End Sub
End Class
