''' <summary>
''' Tests the supply statistics form. Each test seeds the database through AddSupplies, then runs
''' frmStat on the Ui thread and searches one supplier over a date range. It then checks the grid,
''' the total in txtEtc, the five page labels and the block buttons. A page holds 20 rows and the
''' labels show blocks of five page numbers, so the 130 matching supplies fill six full pages and a
''' seventh page of 10.
''' </summary>
Public Class StatTests
    ''' <summary>
    ''' Start is 200 days back, so the newest seeded supply (Start plus 129 days) is 71 days before
    ''' today, and a search from Start to today covers all 130.
    ''' </summary>
    Private Shared ReadOnly Start As Date = Date.Today.AddDays(-200)

    ''' <summary>130 supplies of 녹십자 on 130 days from Start, newest last, and others outside the search.</summary>
    Private Shared Sub AddSupplies()
        Db.Reset()
        Db.Table("insert into tblSupplier(supplierCompany, supplierContact) values ('녹십자', '정대리'), ('보령백신', '김영업')")
        For i As Integer = 0 To 129
            Db.AddSupply("Td", "티디퓨어", $"L{i:000}", 2, Date.Today.AddYears(1), "녹십자", 1000, Start.AddDays(i))
        Next
        ' One day before Start, so it falls outside the searched range.
        Db.AddSupply("Td", "티디퓨어", "EARLY", 5, Date.Today.AddYears(1), "녹십자", 1000, Start.AddDays(-1))
        ' Same date as Start but from the other supplier, so only the company filter leaves it
        ' out.
        Db.AddSupply("Td", "티디퓨어", "OTHER", 5, Date.Today.AddYears(1), "보령백신", 1000, Start)
    End Sub

    ''' <summary>
    ''' Clicking btnInsert runs the search with the supplier and dates set first; the page labels
    ''' are read afterwards.
    ''' </summary>
    Private Shared Function Search(f As frmStat, company As String) As String()
        f.cmbCompany.SelectedItem = company
        f.dtpstat1.Value = Start
        f.dtpstat2.Value = Date.Today
        f.btnInsert.PerformClick()
        Return Labels(f)
    End Function

    Private Shared Function Labels(f As frmStat) As String()
        Return {f.ToolStripLabel1.Text, f.ToolStripLabel2.Text, f.ToolStripLabel3.Text, f.ToolStripLabel4.Text, f.ToolStripLabel5.Text}
    End Function

    Private Shared Function FirstLot(f As frmStat) As String
        ' Column 6 holds the lot number, and row 0 is the newest supply on the current page.
        Return CStr(f.dgvStat.Rows(0).Cells(6).Value)
    End Function

    <Fact>
    Public Sub SearchListsTheSuppliersSuppliesNewestFirstWithTheirSum()
        AddSupplies()
        Ui.Run(Sub()
                   Using f As New frmStat
                       f.Show()
                       Assert.Contains("보령백신", f.cmbCompany.Items.Cast(Of String))
                       Search(f, "녹십자")
                       ' One page of 20 rows out of the 130 matches.
                       Assert.Equal(20, f.dgvStat.RowCount)
                       Assert.Equal("L129", FirstLot(f))
                       ' 130 supplies of quantity 2 at 1000 each sum to 260000.
                       Assert.Equal("260000", f.txtEtc.Text)

                       f.ToolStripLabel3.PerformClick()
                       ' Page 3 starts 40 rows after the newest, so its first lot is L129 minus
                       ' 40, which is L089; the current page's label turns Crimson.
                       Assert.Equal("L089", FirstLot(f))
                       Assert.Equal(Color.Crimson, f.ToolStripLabel3.ForeColor)

                       ' A start date after the end date matches nothing, which empties both the
                       ' grid and the total.
                       f.dtpstat1.Value = Date.Today.AddDays(1)
                       f.btnInsert.PerformClick()
                       Assert.Equal(0, f.dgvStat.RowCount)
                       Assert.Equal("", f.txtEtc.Text)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PageBlockButtons()
        AddSupplies()
        Ui.Run(Sub()
                   Using f As New frmStat
                       f.Show()
                       Search(f, "녹십자")
                       ' The previous block at the first block keeps pages 1 to 5 and opens page 5.
                       f.ToolStripButton2.PerformClick()
                       Assert.Equal({"1", "2", "3", "4", "5"}, Labels(f))
                       ' Page 5 begins 80 rows down, so its first lot is L129 minus 80, which is
                       ' L049.
                       Assert.Equal("L049", FirstLot(f))
                       ' 130 rows make 7 pages: the next block has pages 6 and 7, the rest blank.
                       f.ToolStripButton3.PerformClick()
                       Assert.Equal({"6", "7", "", "", ""}, Labels(f))
                       ' Labels past the last page are blank and disabled.
                       Assert.False(f.ToolStripLabel3.Enabled)
                       ' Page 6 opens 100 rows below L129, so it starts at L029.
                       Assert.Equal("L029", FirstLot(f))
                       f.ToolStripButton1.PerformClick()
                       Assert.Equal({"1", "2", "3", "4", "5"}, Labels(f))
                       Assert.True(f.ToolStripLabel3.Enabled)
                       ' The last page's block.
                       f.ToolStripButton4.PerformClick()
                       Assert.Equal({"6", "7", "", "", ""}, Labels(f))
                       f.ToolStripLabel2.PerformClick()
                       ' Page 7 holds the last 10 of the 130 rows, L009 down to L000.
                       Assert.Equal(10, f.dgvStat.RowCount)
                       Assert.Equal("L009", FirstLot(f))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub NewSearchStartsAtPageOneAndTheLastPageOfNoRowsIsEmpty()
        AddSupplies()
        Ui.Run(Sub()
                   Using f As New frmStat
                       f.Show()
                       Search(f, "녹십자")
                       f.ToolStripButton3.PerformClick()
                       ' A new search goes back to the first block and page 1, even after moving
                       ' to the next block.
                       Assert.Equal({"1", "2", "3", "4", "5"}, Search(f, "녹십자"))
                       Assert.True(f.ToolStripLabel3.Enabled)
                       Assert.Equal(Color.Crimson, f.ToolStripLabel1.ForeColor)
                       Assert.Equal("L129", FirstLot(f))

                       f.dtpstat1.Value = Date.Today.AddDays(1)
                       f.btnInsert.PerformClick()
                       f.ToolStripButton4.PerformClick()
                       ' With no rows, the last block has page 1 alone, and that page is empty.
                       Assert.Equal({"1", "", "", "", ""}, Labels(f))
                       Assert.Equal(0, f.dgvStat.RowCount)
                   End Using
               End Sub)
    End Sub
End Class
