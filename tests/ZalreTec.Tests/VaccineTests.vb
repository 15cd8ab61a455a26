''' <summary>
''' Tests for the vaccine window. Each test resets the database through Db and seeds it with
''' supplies. It then drives frmVaccine inside Ui.Run on the UI thread and checks grids, combo lists
''' and the message boxes Ui recorded. Once the form is disposed, it reads the tables back. Dialogs
''' opened by buttons are answered by Ui's timer, through Responder when a test sets one. Print
''' tests either count pages rendered in memory with PageCount or wait for a PDF with PrintedText.
''' Tests share the database and Ui's lists, so they run one at a time.
''' </summary>
Public Class VaccineTests
    Private ReadOnly NextYear As Date = Date.Today.AddYears(1)
    ''' <summary>
    ''' Thirty-three days back gives a date unlike today, so the stored dates show the chosen value
    ''' was used rather than the current date.
    ''' </summary>
    Private ReadOnly LastMonth As Date = Date.Today.AddDays(-33)

    <Fact>
    Public Sub LoadFillsTheGridsAndAddsAlarmRowsOfTheTypesInStock()
        Db.Reset()
        Db.AddSupply("Td", "티디퓨어", "TD1", 3, NextYear)
        Db.AddSupply("Td", "티디퓨어", "TD2", 1, NextYear)
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 2, NextYear)
        Db.Table("insert into tblVacAlarm(vacType, vacStockAlarm, vacEffectiveAlarm) values ('MMR', 5, 0)")
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       ' Each of the three supplies shows as its own row: two Td lots and one MMR
                       ' lot.
                       Assert.Equal(3, f.dgvStock.RowCount)
                       Assert.Equal(3, f.dgvIn.RowCount)
                       ' Headers stay when the hidden tab pages are first shown.
                       f.tbcRight.SelectedTab = f.tp3Right
                       ' Switching to the third tab and back makes both hidden pages create their
                       ' grids before their headers are read.
                       f.tbcRight.SelectedTab = f.tp2Right
                       Assert.Equal("백신종류", f.dgvStock.Columns(0).HeaderText)
                       Assert.Equal("거래처", f.dgvIn.Columns(1).HeaderText)
                   End Using
               End Sub)
        ' The rows are ordered by vacType, so row 0 is MMR. Its alarm of 5 shows that loading kept
        ' the existing row, and Td was added because it is in stock.
        Dim alarms = Db.Table("select vacType, vacStockAlarm from tblVacAlarm order by vacType")
        Assert.Equal({"MMR", "Td"}, alarms.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal(5, alarms.Rows(0)(1))
    End Sub

    ''' <summary>
    ''' Picks are made in the order type, name, lot, because each choice fills the list of the next
    ''' combo (see the next test).
    ''' </summary>
    Private Sub FillVaccination(f As frmVaccine, name As String, front As String, back As String)
        f.txtOutName.Text = name
        f.txtOutPersonNum.Text = front
        f.txtOutPersonNum2.Text = back
        For Each pick In {(f.cbOutVacType, "MMR"), (f.cbOutVacName, "프리오릭스"), (f.cbOutLot, "MMR1")}
            ' Clearing first makes setting the same item again a real change, so the form's
            ' selection handlers run each time.
            pick.Item1.SelectedIndex = -1
            pick.Item1.SelectedItem = pick.Item2
        Next
    End Sub

    <Fact>
    Public Sub VaccinationIsRecordedWithChartNumberAndTakesOneFromStock()
        Db.Reset()
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 5, NextYear)
        ' A lot with zero stock, which must not appear among the lots offered.
        Db.AddSupply("MMR", "프리오릭스", "MMR0", 0, NextYear)
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       f.cbOutVacType.SelectedItem = "MMR"
                       Assert.Equal({"프리오릭스"}, f.cbOutVacName.Items.Cast(Of String))
                       f.cbOutVacName.SelectedItem = "프리오릭스"
                       ' Only the lots in stock.
                       Assert.Equal({"MMR1"}, f.cbOutLot.Items.Cast(Of String))

                       f.CheckBox1.Checked = True
                       FillVaccination(f, "김하나", "900101", "1234567")
                       f.dtpUse.Value = LastMonth
                       f.btnInsert.PerformClick()
                       Assert.Equal({"입력되었습니다."}, Ui.Messages)
                       ' The person stays for the next entry; the vaccine fields are cleared.
                       Assert.Equal("김하나", f.txtOutName.Text)
                       Assert.Equal("", f.cbOutLot.Text)

                       f.CheckBox1.Checked = False
                       FillVaccination(f, "이두리", "850505", "2345678")
                       f.btnInsert.PerformClick()
                       Assert.Equal("", f.txtOutName.Text)
                       Assert.Equal(2, f.dgvOut.RowCount)
                       Assert.Equal(LastMonth, f.dgvOut.Rows(1).Cells(0).Value)
                   End Using
               End Sub)
        Dim rows = Db.Table("select useChtNum, userPersonalNum, userName, useDate from v_VacUse order by useNum")
        ' Trim makes any padding in the stored chart number irrelevant.
        Assert.Equal("0000101", Trim(rows.Rows(0)(0)))
        ' The personal number is kept as the front part, a dash and the first digit of the back
        ' part: "900101" and "1234567" give "900101-1".
        Assert.Equal("900101-1", rows.Rows(0)(1))
        Assert.Equal(LastMonth, rows.Rows(0)(3))
        Assert.Equal("0000102", Trim(rows.Rows(1)(0)))
        Assert.Equal("850505-2", rows.Rows(1)(1))
        ' Two vaccinations were taken from the 5 supplied, leaving 5 - 2 = 3.
        Assert.Equal(3, Db.Stock("프리오릭스", "MMR1"))
    End Sub

    <Fact>
    Public Sub AnUnknownPersonIsRecordedWithoutChartNumberAndAnEmptyFieldRecordsNothing()
        Db.Reset()
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 5, NextYear)
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       FillVaccination(f, "김없음", "010101", "3000000")
                       f.btnInsert.PerformClick()
                       Assert.Equal({"입력되었습니다."}, Ui.Messages)

                       FillVaccination(f, "김하나", "", "1234567")
                       f.btnInsert.PerformClick()
                       ' The entry with an empty front part showed no second message and stored no
                       ' row.
                       Assert.Single(Ui.Messages)
                   End Using
               End Sub)
        Dim row = Db.Table("select useChtNum, userName from v_VacUse").Rows.Cast(Of DataRow).Single()
        Assert.Equal({DBNull.Value, "김없음"}, row.ItemArray)
        ' Only the first entry was taken from stock: 5 - 1 = 4.
        Assert.Equal(4, Db.Stock("프리오릭스", "MMR1"))
    End Sub

    <Fact>
    Public Sub SupplyWithoutPriceShowsTheErrorAndStoresNothing()
        Db.Reset()
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       f.tbcLeft.SelectedTab = f.tp2Left
                       f.cbInVacType.SelectedItem = "Td"
                       f.cbInVacName.Text = "티디퓨어"
                       f.txtInLot.Text = "TD1"
                       f.txtInCount.Text = "7"
                       f.btnInIns.PerformClick()
                       ' With the price left empty, the error box text contains "Decimal", the
                       ' type the price failed to convert to.
                       Assert.Contains("Decimal", Ui.Messages.Single())
                   End Using
               End Sub)
        ' The failed supply must leave no supply row behind.
        Assert.Equal(0, Db.Table("select * from v_SupplyItem").Rows.Count)
    End Sub

    <Fact>
    Public Sub SupplyIsRecordedAndAddsToStockThenRefreshClearsTheTab()
        Db.Reset()
        ' 녹십자 has two contacts and 보령백신 one, so the contact list can be checked as filtered by
        ' company.
        Db.Table("insert into tblSupplier(supplierCompany, supplierContact) values ('녹십자', '정대리'), ('녹십자', '한과장'), ('보령백신', '김영업')")
        Db.AddSupply("Td", "티디퓨어", "TD1", 1, NextYear)
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       f.tbcLeft.SelectedTab = f.tp2Left
                       f.tp2Left.ScrollControlIntoView(f.btnInIns)
                       ' Confirms the insert button lies inside the visible area of the tab page
                       ' once scrolled to.
                       Assert.True(f.tp2Left.ClientRectangle.Contains(f.btnInIns.Bounds))

                       f.cbInCompany.SelectedItem = "녹십자"
                       Assert.Equal({"정대리", "한과장"}, f.cbInContact.Items.Cast(Of String))
                       f.cbInContact.SelectedIndex = 1
                       f.cbInVacType.SelectedItem = "Td"
                       Assert.Equal({"티디퓨어"}, f.cbInVacName.Items.Cast(Of String))
                       f.cbInVacName.SelectedIndex = 0
                       f.txtInLot.Text = "TD2"
                       f.txtInPrice.Text = "15000"
                       f.txtInCount.Text = "7"
                       f.dtpIn.Value = LastMonth
                       f.dtpEffective.Value = NextYear
                       f.btnInIns.PerformClick()
                       Assert.Equal({"입력되었습니다."}, Ui.Messages)
                       Assert.False(f.btnInIns.Enabled)
                       ' The new lot TD2 joins TD1 as a second stock row.
                       Assert.Equal(2, f.dgvStock.RowCount)

                       f.tbcLeft.SelectedTab = f.tp1Left
                       f.btnRefresh.PerformClick()
                       Assert.True(f.btnInIns.Enabled)
                       Assert.Equal("", f.txtInLot.Text)
                   End Using
               End Sub)
        Assert.Equal(7, Db.Stock("티디퓨어", "TD2"))
        Dim supply = Db.Table("select supplierContact, supplyDate, supplyEffective from v_SupplyItem where vacLot = 'TD2'").Rows(0)
        ' Index 1 of the filtered contacts is 한과장; both chosen dates are stored as given.
        Assert.Equal({"한과장", LastMonth, NextYear}, supply.ItemArray)
    End Sub

    <Fact>
    Public Sub StockAndLotButtonsOpenTheirWindows()
        Db.Reset()
        Db.AddSupply("Td", "티디퓨어", "TD1", 1, Date.Today.AddDays(10))
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       ' Each button opens a modal window. With no Responder, Ui records it in
                       ' Dialogs and closes it with OK, so the list follows the click order.
                       f.Button1.PerformClick()
                       f.Button2.PerformClick()
                   End Using
               End Sub)
        Assert.IsType(Of frmVacStock)(Ui.Dialogs(0))
        Assert.IsType(Of frmVacList)(Ui.Dialogs(1))
    End Sub

    ''' <summary>Answers a print dialog as a user does, with its OK button.</summary>
    Private Shared Sub PressOk(dialog As Form)
        ' First throws when the dialog has no "OK" button, which fails the test.
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    <Fact>
    Public Sub SettingsButtonPreviewsTheStockListWithoutPrintingIt()
        Db.Reset()
        Db.AddSupply("Td", "티디퓨어", "TD1", 1, NextYear)
        ' Starts at -1 so that a preview that never opens fails the check, rather than looking
        ' like 0 pages.
        Dim pages As Integer = -1
        Dim printed = PrintedText(Sub()
                                      Using f As New frmVaccine
                                          f.Show()
                                          Ui.Responder = Sub(dialog)
                                                             If TypeOf dialog Is PrintPreviewDialog Then
                                                                 Dim preview = CType(dialog, PrintPreviewDialog).PrintPreviewControl
                                                                 ' The preview's private page_infos array holds the
                                                                 ' rendered pages; Nothing means none were made yet
                                                                 ' and counts as 0.
                                                                 Dim pageInfos = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(preview), Array)
                                                                 pages = If(pageInfos Is Nothing, 0, pageInfos.Length)
                                                                 ' Closing the preview ends its modal loop, so the
                                                                 ' Button3 click can return.
                                                                 dialog.Close()
                                                             Else
                                                                 ' Any other dialog, such as a print dialog, is
                                                                 ' accepted with OK.
                                                                 PressOk(dialog)
                                                             End If
                                                         End Sub
                                          f.Button3.PerformClick()
                                      End Using
                                  End Sub, 5)
        Assert.Equal(1, pages)
        Assert.Null(printed)
    End Sub

    <Fact>
    Public Sub StockPrintBreaksAfterFortyRowsAndCovidPrintHoldsOnlyCovidRows()
        Db.Reset()
        For i As Integer = 1 To 45
            Db.AddSupply("Td", "티디퓨어", $"TD{i:00}", 1, NextYear)
        Next
        For i As Integer = 1 To 42
            Db.AddSupply("코로나19", "코미나티", $"CV{i:00}", 1, NextYear)
        Next
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       f.Show()
                       ' There are 45 Td rows and 42 COVID-19 rows, 87 in all.
                       Assert.Equal(87, f.dgvStock.RowCount)
                       ' At 40 rows a page, 87 rows give pages of 40, 40 and 7, three in all.
                       Assert.Equal(3, PageCount(f.PrintDocument1))
                       ' The next print starts again at the first row.
                       Assert.Equal(3, PageCount(f.PrintDocument1))
                       ' PrintDocument2 holds only the 42 COVID-19 rows: 40 on the first page and
                       ' 2 on the second.
                       Assert.Equal(2, PageCount(f.PrintDocument2))
                   End Using
               End Sub)
    End Sub
    <Fact>
    Public Sub CovidButtonPrintsTheCovidRowsOnTheChosenPrinter()
        Db.Reset()
        Db.AddSupply("코로나19", "코미나티", "CV01", 1, NextYear)
        Db.AddSupply("Td", "티디퓨어", "TD1", 1, NextYear)
        Dim text = PrintedText(Sub()
                                   Using f As New frmVaccine
                                       f.Show()
                                       ' Every dialog, including the print dialog, is accepted
                                       ' with OK, so the job goes to the PDF printer and its text
                                       ' is read back.
                                       Ui.Responder = AddressOf PressOk
                                       f.Button4.PerformClick()
                                   End Using
                               End Sub)
        Assert.Contains("CV01", text)
        Assert.Contains("코로나19", text)
        Assert.DoesNotContain("TD1", text)
    End Sub
    <Fact>
    Public Sub DeletingASupplyOrAVaccinationTakesBackItsStock()
        Db.Reset()
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 5, NextYear)
        Db.AddSupply("MMR", "프리오릭스", "MMR1", 3, NextYear)
        ' Both date columns take the same parameter, today. This use takes one from the two
        ' supplies of the same lot: 5 + 3 - 1 = 7.
        Db.Table("insert into v_VacUse(useDate, userName, userPersonalNum, vacType, vacName, vacLot, useInputTime, useType) values (@p0, '김하나', '900101-1', 'MMR', '프리오릭스', 'MMR1', @p0, 'False')", Date.Today)
        Assert.Equal(7, Db.Stock("프리오릭스", "MMR1"))
        Db.Table("delete from v_VacUse")
        ' Deleting the vaccination gives its one back, making 8.
        Assert.Equal(8, Db.Stock("프리오릭스", "MMR1"))
        Db.Table("delete from v_SupplyItem where supplyWarehousing = 3")
        ' Deleting the supply of 3 takes it out of stock: 8 - 3 = 5.
        Assert.Equal(5, Db.Stock("프리오릭스", "MMR1"))
    End Sub
End Class
