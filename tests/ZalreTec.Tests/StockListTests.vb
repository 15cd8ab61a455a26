''' <summary>
''' Tests the stock list and the expiry warning forms against seeded supplies. Each form runs
''' through Ui so that its dialogs are answered, and the tests check its rows, ticks, printed pages
''' and closing behaviour.
''' </summary>
Public Class StockListTests
    <Fact>
    Public Sub LotListShowsStockByTypeAllTickedAndPreviewsOnlyTickedRows()
        Db.Reset()
        For i As Integer = 1 To 40
            Db.AddSupply("Td", "티디퓨어", $"TD{i:00}", 1, Date.Today.AddYears(1))
        Next
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 1, Date.Today.AddYears(1))
        ' This supply has zero stock, so the list leaves it out, and 40 plus 1 rows remain.
        Db.AddSupply("BCG", "비씨지", "BCG0", 0, Date.Today.AddYears(1))
        Dim lots As New List(Of String)
        Dim printed = PrintedText(Sub()
                   Using f As New frmVacList
                       f.Show()
                       Dim rows = f.dgvVacList.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
                       Assert.Equal(41, rows.Count)
                       Assert.Equal("MMR", rows(0).Cells(3).Value)
                       Assert.All(rows, Sub(r) Assert.Equal(True, r.Cells(0).Value))
                       ' All 41 ticked rows take two printed pages; once two are unticked, the 39
                       ' left fit on one page.
                       Assert.Equal(2, PageCount(f.PrintDocument1))
                       rows(0).Cells(0).Value = False
                       rows(1).Cells(0).Value = False
                       ' These are the lots of the first three rows: the first two are unticked
                       ' and must not be printed, while the third must be.
                       lots.AddRange(rows.Take(3).Select(Function(r) CStr(r.Cells(2).Value)))
                       Assert.Equal(1, PageCount(f.PrintDocument1))

                       ' What the preview's print button does on Windows; Mono's button prints nothing.
                       f.PrintDocument1.Print()

                       ' Button1 opens the preview dialog, which Ui records in Dialogs and closes
                       ' with OK.
                       f.Button1.PerformClick()
                       Assert.Same(f.PrintDocument1, Ui.Dialogs.OfType(Of PrintPreviewDialog).Single().Document)
                   End Using
               End Sub)
        Assert.Contains("티디퓨어", printed)
        Assert.DoesNotContain(lots(0), printed)
        Assert.DoesNotContain(lots(1), printed)
        Assert.Contains(lots(2), printed)
    End Sub

    <Fact>
    Public Sub StockWarningListsStockExpiringWithinTheSettingsMonths()
        Db.Reset()
        ' This supply expired yesterday, yet it is still listed because it has stock.
        Db.AddSupply("Td", "만료됨", "OLD", 2, Date.Today.AddDays(-1))
        ' Expires one day inside the window set by the effective setting's months, so it is
        ' listed; LATER is one day past the window and is not.
        Db.AddSupply("MMR", "곧만료", "SOON", 3, Date.Today.AddMonths(ZalreTec.My.MySettings.Default.effective).AddDays(-1))
        Db.AddSupply("BCG", "나중", "LATER", 4, Date.Today.AddMonths(ZalreTec.My.MySettings.Default.effective).AddDays(1))
        ' No stock, so it is not listed even though it expires today.
        Db.AddSupply("DTaP", "재고없음", "NONE", 0, Date.Today)
        Ui.Run(Sub()
                   Using f As New frmVacStock
                       f.Show()
                       Dim names = f.dgvStock.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value))
                       Assert.Equal({"곧만료", "만료됨"}, names)
                       f.Button1.PerformClick()
                       ' Button1 closes the form, which disposes it.
                       Assert.True(f.IsDisposed)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub StockWarningClosesItselfWhenNothingExpires()
        Db.Reset()
        Db.AddSupply("BCG", "나중", "LATER", 4, Date.Today.AddYears(2))
        Ui.Run(Sub()
                   Using f As New frmVacStock
                       ' Nothing expires within the window, so the form closes itself before Ui
                       ' answers it. ShowDialog therefore returns Cancel and no dialog is
                       ' recorded.
                       Assert.Equal(DialogResult.Cancel, f.ShowDialog())
                   End Using
               End Sub)
        Assert.Empty(Ui.Dialogs)
    End Sub
End Class
