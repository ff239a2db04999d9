Public Class OrderListTests
    Public Sub New()
        TestHost.Reset()
    End Sub

    <Fact>
    Public Sub J1_StartShowsOwnOpenOrdersWithDecryptedProjectsAndSums()
        AddStaff(1, 2)
        Dim alpha = AddProject("Alpha"), beta = AddProject("Beta")
        Dim prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, alpha, prod, 202600001)
        AddOrder(1, beta, prod, 202600002)
        AddOrder(1, alpha, prod, 202600003, erledigt:=100)
        AddOrder(2, alpha, prod, 202600004)

        Dim main = Start(1)

        Dim listed = Rows(main.dgAuftrag)
        Assert.Equal({202600002, 202600001}, listed.Select(Function(r) CInt(r("auftragsnummer"))))
        Assert.Equal({"Beta", "Alpha"}, listed.Select(Function(r) CStr(r("proj_name"))))
        Dim sums = Rows(main.dgSums)
        Assert.Equal(1, sums.Count)
        Assert.Equal("Anna Albers", sums(0)("name_bearbeiter"))
        Assert.Equal(2, sums(0)("AggCount"))
    End Sub
End Class
