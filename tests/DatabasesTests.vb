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
                Assert.Equal(CountryList.Length - 1, lt.ds.Tables(0).Rows.Count)
                Dim row As DataRow = lt.ds.Tables(0).Select("name = 'Japan'").Single
                row("latitude") = 36.5
                lt.btnUpdate.PerformClick()
                Assert.Equal("36.5", myData.ExecuteScalar("select latitude from country where name = 'Japan'", pkdb))
                row("latitude") = 35.7
                lt.btnUpdate.PerformClick()
                lt.Close()
            End Sub)
        CloseProgram(f)
    End Sub
End Class
