' Runs the vaccine window: a use register where a shot is logged against a vaccine lot, a supply
' register where deliveries are logged, and a grid of vaccines still in stock. On load it fills
' the supplier list and the three grids, styles them, and adds an alarm row for each in-stock
' vaccine type the alarm table lacks. Each entry area uses a chain of combo boxes: type fills
' names, name fills lots, company fills contacts. Each insert runs in its own transaction and is
' followed by a grid refresh. Both print documents share PrintStock, whose page position lives in
' the form fields cnt and PageNo across PrintPage calls.
Partial Public Class frmVaccine
    Inherits System.Windows.Forms.Form

    Private WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Private WithEvents RectangleShape6 As PowerPacks.RectangleShape
    Private WithEvents RectangleShape5 As PowerPacks.RectangleShape
    Private WithEvents RectangleShape4 As PowerPacks.RectangleShape
    Private WithEvents RectangleShape3 As PowerPacks.RectangleShape
    Private WithEvents RectangleShape2 As PowerPacks.RectangleShape
    Private WithEvents RectangleShape1 As PowerPacks.RectangleShape

#Region "Load default values"

    ''' <summary>
    ''' The buttons are disabled before any data is read, and the grids are filled before they are
    ''' styled. The alarm-table check runs last, after the form already shows its data.
    ''' </summary>
    Private Sub frmVaccine_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        tbcLeft.SelectedTab = tp1Left
        tbcRight.SelectedTab = tp1Right
        dtpUse.Value = Date.Today
        useButtonState(False, False, False, False)
        ReadSupplier(GetConnectionString)
        ViewTable()
        ViewTable2()
        ViewTable3()
        dgvOutDesign()
        dgvInDesign()
        dgvStockDesign()
        ' Draws the drop-down calendar's days from the previous and next months in white.
        dtpUse.CalendarTrailingForeColor = Color.White
        CheckAlarmVacType()
    End Sub

    '예방접종 알람 테이블에 백신 종류가 모두 들어있는지 확인 - 프로그램 실행할 때마다 진행
    Private Sub CheckAlarmVacType()

        '재고가 있는 백신 종류 배열
        Dim dbExecution As New CDB(GetConnectionString)
        ' dt has one row per in-stock tblVaccine row, so a type with several lots or names appears
        ' several times.
        Dim dt As DataTable
        Dim query As String
        query = "select vacType from tblVaccine where vacStock > 0"
        dt = dbExecution.GetDataTable(query)

        '알람테이블에 저장되어 있는 백신 종류 배열
        Dim dbExecution2 As New CDB(GetConnectionString)
        Dim dt2 As DataTable
        Dim query2 As String
        query2 = "select vacType from tblVacAlarm"
        dt2 = dbExecution2.GetDataTable(query2)

        '알람 테이블에 기존에 저장되어 있는 백신 종류
        Dim check As Boolean = False

        For i As Integer = 0 To dt.Rows.Count - 1
            For j As Integer = 0 To dt2.Rows.Count - 1
                ' On the first match the inner loop stops and check is set, so this row's type
                ' needs no insert.
                If dt2.Rows(j).Item(0) = dt.Rows(i).Item(0) Then
                    check = True
                    Exit For
                End If
            Next

            ' The type was not found in the alarm table. For example, with two in-stock rows of
            ' type A and no A alarm row, the first inserts A and the second finds the A just added
            ' to dt2.
            If check = False Then
                Using connection As New SqlClient.SqlConnection(GetConnectionString)
                    connection.Open()
                    Dim command As SqlClient.SqlCommand = connection.CreateCommand
                    Dim transaction As SqlClient.SqlTransaction
                    ' Each missing type gets its own connection and transaction, so a failure for
                    ' one type does not undo types already committed.
                    transaction = connection.BeginTransaction(transactionName:="InsertionVacType")
                    command.Connection = connection
                    command.Transaction = transaction

                    command.Parameters.Add("@vacType", SqlDbType.NChar).Value = dt.Rows(i).Item(0)
                    ' New alarm rows start with both the stock and the expiry alarm values at 0.
                    command.Parameters.Add("@vacStockAlarm", SqlDbType.Int).Value = 0
                    command.Parameters.Add("@vacEffectiveAlarm", SqlDbType.Int).Value = 0
                    Try
                        command.CommandText = "insert into tblVacAlarm(vacType, vacStockAlarm, vacEffectiveAlarm) values (@vacType, @vacStockAlarm, @vacEffectiveAlarm)"
                        command.ExecuteNonQuery()
                        transaction.Commit()
                        ' Now present for the later vaccines of the same type.
                        dt2.Rows.Add(dt.Rows(i).Item(0))
                    Catch ex As Exception
                        ' dt2 is updated only after a commit, so a type that failed here is tried
                        ' again at its next row in dt.
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
                        Try
                            transaction.Rollback()
                        Catch ex2 As Exception
                            MsgBox(ex2.Message, MsgBoxStyle.Critical, "오류")
                        End Try
                    End Try
                End Using
            End If
            ' Resets the flag for the next type. Without this, every row after the first match
            ' would be treated as already present.
            check = False
        Next
    End Sub

    ''' <summary>
    ''' The three design methods apply the same look to different grids: light striping, horizontal
    ''' cell borders only, turquoise selection and a dark blue header.
    ''' </summary>
    Private Sub dgvOutDesign()
        dgvOut.BorderStyle = BorderStyle.None
        dgvOut.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvOut.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        dgvOut.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvOut.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvOut.BackgroundColor = Color.White
        dgvOut.EnableHeadersVisualStyles = False
        dgvOut.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dgvOut.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 25, 72)
        dgvOut.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
    End Sub

    Private Sub dgvInDesign()
        dgvIn.BorderStyle = BorderStyle.None
        dgvIn.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvIn.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        dgvIn.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvIn.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvIn.BackgroundColor = Color.White
        dgvIn.EnableHeadersVisualStyles = False
        dgvIn.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dgvIn.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 25, 72)
        dgvIn.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
    End Sub

    Private Sub dgvStockDesign()
        dgvStock.BorderStyle = BorderStyle.None
        dgvStock.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvStock.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        dgvStock.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvStock.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvStock.BackgroundColor = Color.White
        dgvStock.EnableHeadersVisualStyles = False
        dgvStock.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dgvStock.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 25, 72)
        dgvStock.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
    End Sub

#End Region

#Region "Use TextBox - Out"

    ''' <summary>
    ''' Sets whether the hidden label shows and whether the update, delete and cancel-selection
    ''' buttons can be used. Load and refresh pass all False.
    ''' </summary>
    Private Sub useButtonState(hiddenVisible As Boolean, updateEnabled As Boolean, delEnabled As Boolean, cancelSelectEnabled As Boolean)
        lblHidden.Visible = hiddenVisible
        btnUpdate.Enabled = updateEnabled
        btnDel.Enabled = delEnabled
        btnCancelSelect.Enabled = cancelSelectEnabled
    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        ' The insert only runs when these five fields are all filled. Otherwise the click does
        ' nothing and shows no message.
        If Not (txtOutPersonNum.Text = "") And
            Not (txtOutName.Text = "") And
            Not (cbOutVacType.Text = "") And
            Not (cbOutVacName.Text = "") And
            Not (cbOutLot.Text = "") Then
            ' The parameter names in this statement must match the ones CreateCommand binds. That
            ' method supplies every value from the form's controls.
            Dim queryString = "INSERT INTO v_VacUse(useDate, useChtNum, userName, userPersonalNum, vacType, vacName, vacLot, useInputTime, useType) VALUES (@useDate, @useChtNum, @userName, @userPersonalNum, @vacType, @vacName, @vacLot, @useInputTime, @useType)"
            ' The grids are refreshed after the call whether the insert committed or rolled back.
            CreateCommand(queryString, GetConnectionString)
            ViewTable()
            ViewTable3()
            ' With CheckBox1 ticked, the date, name and personal number stay filled so another
            ' vaccine can be entered for the same person.
            If CheckBox1.Checked = False Then
                OutClear()
            Else
                OutClear2()
            End If

        End If
    End Sub

    '사용대장 - 입력 콤보박스에 display
    Public Sub ReadSupplier(connectionString As String)
        ' The same company can sit on several tblSupplier rows, because ReadContact reads one
        ' contact per row. The Contains check keeps one entry per company.
        Dim queryString As String =
            "SELECT supplierCompany FROM tblSupplier;"
        Using connection As New SqlClient.SqlConnection(connectionString)
            Dim command As New SqlClient.SqlCommand(queryString, connection)
            Dim reader As SqlClient.SqlDataReader
            connection.Open()
            reader = command.ExecuteReader
            Try
                ' The list is cleared first, so calling this again on refresh does not add
                ' duplicate entries.
                cbInCompany.Items.Clear()
                While reader.Read
                    If Not cbInCompany.Items.Contains(reader(0)) Then cbInCompany.Items.Add(reader(0))
                End While
            Finally
                reader.Close()
            End Try
        End Using
    End Sub

    '입력 콤보박스에 display - 선택된 공급업체에 해당하는 담당자들로만 한정
    Public Sub ReadContact(connectionString As String)
        Dim queryString As String =
            "SELECT supplierContact FROM tblSupplier where supplierCompany = @supplierCompany"
        Using connection As New SqlClient.SqlConnection(connectionString)
            Dim command As New SqlClient.SqlCommand(queryString, connection)
            ' The company text is trimmed before matching, and the contact list is rebuilt for
            ' that company only.
            command.Parameters.AddWithValue("@supplierCompany", Trim(cbInCompany.Text))
            Dim reader As SqlClient.SqlDataReader
            connection.Open()
            reader = command.ExecuteReader
            Try
                cbInContact.Items.Clear()
                While reader.Read
                    cbInContact.Items.Add(reader(0))
                End While
            Finally
                reader.Close()
            End Try
        End Using
    End Sub

    '사용대장 - 입력 버튼 연동 - 트랜잭션 활용
    Public Sub CreateCommand(queryString As String, connectionString As String)
        ' Binds all use-register values from the form and runs the given insert in one
        ' transaction. On error it shows the message and rolls back, so nothing is half written.
        ' It never throws to the caller.
        Using connection As New SqlClient.SqlConnection(connectionString)
            connection.Open()
            Dim command As SqlClient.SqlCommand = connection.CreateCommand
            Dim transaction As SqlClient.SqlTransaction
            transaction = connection.BeginTransaction(transactionName:="UseTransaction")

            command.Connection = connection
            command.Transaction = transaction

            command.Parameters.Add("@useDate", SqlDbType.Date).Value = dtpUse.Value
            ' Both halves are joined with no separator, e.g. "900101" and "1234567" give
            ' "9001011234567", to look up the chart number; a person with no chart gets NULL.
            command.Parameters.Add("@useChtNum", SqlDbType.Char).Value = If(CObj(FindChtNum(Trim(txtOutPersonNum.Text) & Trim(txtOutPersonNum2.Text))), DBNull.Value)
            command.Parameters.Add("@userName", SqlDbType.NChar).Value = Trim(txtOutName.Text)
            ' Stores only the front half, the label's text and the first character of the back
            ' half. For example, "900101" and "1234567" with a label showing "-" give "900101-1".
            command.Parameters.Add("@userPersonalNum", SqlDbType.NChar).Value = Trim(txtOutPersonNum.Text) & lblOutPersonNum.Text & Microsoft.VisualBasic.Left(Trim(txtOutPersonNum2.Text), 1)
            command.Parameters.Add("@vacType", SqlDbType.NChar).Value = cbOutVacType.Text
            command.Parameters.Add("@vacName", SqlDbType.NChar).Value = cbOutVacName.Text
            command.Parameters.Add("@vacLot", SqlDbType.NChar).Value = cbOutLot.Text
            ' useInputTime records the moment of entry, while useDate is the shot date picked in
            ' dtpUse. useType is always False for entries made here.
            command.Parameters.Add("@useInputTime", SqlDbType.DateTime).Value = Date.Now
            command.Parameters.Add("@useType", SqlDbType.Bit).Value = False

            Try
                command.CommandText = queryString
                command.ExecuteNonQuery()
                transaction.Commit()
                MsgBox("입력되었습니다.")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
                Try
                    transaction.Rollback()
                Catch ex2 As Exception
                    MsgBox(ex2.Message, MsgBoxStyle.Critical, "오류")
                End Try
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Looks up the chart number in the database reached by GetConnectionString2. With several
    ''' matching rows the last one read wins; with none the result is Nothing, which CreateCommand
    ''' stores as NULL.
    ''' </summary>
    Private Function FindChtNum(userPersonalNum As String) As String
        Dim dbExecution As New CDB(GetConnectionString2)
        Dim dr As SqlClient.SqlDataReader
        ' Each single quote in the number is doubled, so the value stays within the quoted literal
        ' of the query text.
        Dim query = "select PbsChtNum from PbsInf where PbsResNum = '" & Replace(userPersonalNum, "'", "''") & "'"
        dr = dbExecution.ExecuteReader(query)
        Dim chtnum As String = Nothing
        Try
            While dr.Read
                chtnum = CStr(dr(0))
            End While
        Finally
            dr.Close()
        End Try
        Return chtnum
    End Function


    ''' <summary>
    ''' Full reset of the use entry: the date returns to today and every person and vaccine field is
    ''' emptied.
    ''' </summary>
    Private Sub OutClear()
        lblHidden.Text = ""
        dtpUse.Value = Date.Today
        txtOutName.Text = ""
        txtOutPersonNum.Text = ""
        txtOutPersonNum2.Text = ""
        cbOutVacType.Text = ""
        cbOutVacName.Text = ""
        cbOutLot.Text = ""
    End Sub

    ''' <summary>
    ''' Partial reset: only the vaccine fields are emptied, keeping the date, name and both
    ''' personal-number halves for the next shot.
    ''' </summary>
    Private Sub OutClear2()
        lblHidden.Text = ""
        cbOutVacType.Text = ""
        cbOutVacName.Text = ""
        cbOutLot.Text = ""
    End Sub

#End Region

#Region "Supply TextBox"

    ''' <summary>
    ''' The supply entry has no blank-field check. After the attempt, delete and insert are disabled
    ''' and cancel is enabled, whether or not the insert committed.
    ''' </summary>
    Private Sub btnInIns_Click(sender As Object, e As EventArgs) Handles btnInIns.Click
        Dim queryString = "INSERT INTO v_supplyItem(supplyDate, supplierCompany, supplierContact, supplyType, supplyName, vacLot, supplyEffective, supplyPrice, supplyWarehousing, supplyEtc) VALUES (@supplyDate, @supplierCompany, @supplierContact, @supplyType, @supplyName, @vacLot, @supplyEffective, @supplyPrice, @supplyWarehousing, @supplyEtc)"
        CreateCommand2(queryString, GetConnectionString)
        inButtonState(False, False, True)
        ViewTable2()
        ViewTable3()
    End Sub

    ''' <summary>
    ''' The argument order is delete, insert, cancel. Refresh passes (False, True, False) to allow a
    ''' new insert.
    ''' </summary>
    Private Sub inButtonState(delEnabled As Boolean, insEnabled As Boolean, cancelEnabled As Boolean)
        btnInDel.Enabled = delEnabled
        btnInIns.Enabled = insEnabled
        btnInCancel.Enabled = cancelEnabled

    End Sub

    ''' <summary>
    ''' Same pattern as CreateCommand, but for the supply register. The date comes from dtpIn and
    ''' the expiry from dtpEffective.
    ''' </summary>
    Public Sub CreateCommand2(queryString As String, connectionString As String)
        Using connection As New SqlClient.SqlConnection(connectionString)
            connection.Open()
            Dim command As SqlClient.SqlCommand = connection.CreateCommand
            Dim transaction As SqlClient.SqlTransaction
            transaction = connection.BeginTransaction(transactionName:="SupplyTransaction")

            command.Connection = connection
            command.Transaction = transaction

            command.Parameters.Add("@supplyDate", SqlDbType.Date).Value = dtpIn.Value
            command.Parameters.Add("@supplierCompany", SqlDbType.NChar).Value = cbInCompany.Text
            command.Parameters.Add("@supplierContact", SqlDbType.NChar).Value = cbInContact.Text
            command.Parameters.Add("@supplyType", SqlDbType.NChar).Value = cbInVacType.Text
            command.Parameters.Add("@supplyName", SqlDbType.NChar).Value = cbInVacName.Text
            command.Parameters.Add("@vacLot", SqlDbType.NChar).Value = txtInLot.Text
            command.Parameters.Add("@supplyEffective", SqlDbType.Date).Value = dtpEffective.Value
            ' The price and count texts are converted only when the command executes, inside the Try,
            ' so a bad price or count reaches the error box and the rollback.
            command.Parameters.Add("@supplyPrice", SqlDbType.Decimal).Value = txtInPrice.Text
            command.Parameters.Add("@supplyWarehousing", SqlDbType.Int).Value = txtInCount.Text
            command.Parameters.Add("@supplyEtc", SqlDbType.NChar).Value = txtEtc.Text
            command.Parameters.Add("@useType", SqlDbType.Bit).Value = False
            Try
                command.CommandText = queryString
                command.ExecuteNonQuery()
                transaction.Commit()
                MsgBox("입력되었습니다.")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
                Try
                    transaction.Rollback()
                Catch ex2 As Exception
                    MsgBox(ex2.Message, MsgBoxStyle.Critical, "오류")
                End Try
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Picking a company rebuilds the contact list. The contact text already typed is not cleared.
    ''' </summary>
    Private Sub cbInCompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbInCompany.SelectedIndexChanged
        ReadContact(GetConnectionString)
    End Sub

    ''' <summary>
    ''' Lists every vaccine name of the chosen type, with or without stock, because a supply can
    ''' bring in a name that has none yet.
    ''' </summary>
    Public Sub ReadInVacName(connectionString As String)
        Dim queryString As String =
            "SELECT vacName FROM tblVaccine where vacType = @vacType group by vacName"
        Using connection As New SqlClient.SqlConnection(connectionString)
            Dim command As New SqlClient.SqlCommand(queryString, connection)
            command.Parameters.AddWithValue("@vacType", Trim(cbInVacType.Text))
            Dim reader As SqlClient.SqlDataReader
            connection.Open()
            reader = command.ExecuteReader
            Try
                cbInVacName.Items.Clear()
                While reader.Read
                    cbInVacName.Items.Add(reader(0))
                End While
            Finally
                reader.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Selecting a type refills the name list and drops it open, so the user moves straight to the
    ''' next choice. Selecting a name does the same for lots.
    ''' </summary>
    Private Sub cbOutVacType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOutVacType.SelectedIndexChanged
        ReadOutVacName(GetConnectionString)
        cbOutVacName.DroppedDown = True
    End Sub

    Private Sub cbOutVacName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOutVacName.SelectedIndexChanged
        ReadOutVacLot(GetConnectionString)
        cbOutLot.DroppedDown = True
    End Sub

    Private Sub cbInVacType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbInVacType.SelectedIndexChanged
        ReadInVacName(GetConnectionString)
    End Sub

    ''' <summary>
    ''' Resets every supply field. Both the delivery date and the expiry date return to today.
    ''' </summary>
    Private Sub InClear()
        lblHidden2.Text = ""
        dtpIn.Value = Date.Today
        dtpEffective.Value = Date.Today
        cbInCompany.Text = ""
        cbInContact.Text = ""
        cbInVacType.Text = ""
        cbInVacName.Text = ""
        txtInLot.Text = ""
        txtInPrice.Text = ""
        txtInCount.Text = ""
        txtEtc.Text = ""
    End Sub

#End Region

#Region "Buttons and prints"

    '백신 재고 - 유효기간이 My.Settings.effective 개월 안에 끝나는 재고
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each window opens modally, so this form waits until it is closed.
        Dim f As New frmVacStock
        f.ShowDialog()
    End Sub

    '로트번호 목록
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New frmVacList
        f.ShowDialog()
    End Sub

    '설정 - 프린터와 용지를 고른 뒤 재고 목록 미리보기
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Printing goes through the preview dialog, which runs PrintDocument1's PrintPage for
        ' every page it shows.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            ' The dialog's OK may leave a printing controller on the document; the preview needs its own.
            PrintDocument1.PrintController = Nothing
            PrintPreviewDialog1.ShowDialog()
            ' Closing the preview resets paging so the next print starts again at the first row.
            cnt = 0
            PageNo = 1
        End If
    End Sub

    '코로나 재고 인쇄
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Prints PrintDocument2 directly after the printer choice, with no preview. Its pages hold
        ' only 코로나 rows.
        PrintDialog2.Document = PrintDocument2
        If PrintDialog2.ShowDialog() = DialogResult.OK Then
            PrintDocument2.Print()
        End If
    End Sub

    ''' <summary>
    ''' Reloads suppliers and all three grids, empties both entry areas and restores the starting
    ''' button states.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ReadSupplier(GetConnectionString)
        ViewTable()
        ViewTable2()
        ViewTable3()
        OutClear()
        InClear()
        useButtonState(False, False, False, False)
        inButtonState(False, True, False)
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PrintStock(e, False)
    End Sub

    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        PrintStock(e, True)
    End Sub

    ''' <summary>
    ''' Prints dgvStock's rows, or only those whose type or name holds 코로나: the date on top, a
    ''' header row, then 40 rows a page; the next page resumes at row cnt.
    ''' </summary>
    Private Sub PrintStock(e As Printing.PrintPageEventArgs, covidOnly As Boolean)
        ' Five column widths for the five columns ViewTable3 gives dgvStock. Starting at x = 40,
        ' the table spans 600 units, ending at 640.
        Dim widths() As Integer = {150, 210, 100, 50, 90}
        Dim rowHeight As Integer = 18
        ' The header row sits at y 140 to 158, and data rows follow at 18 units each. Forty rows
        ' end at 158 + 720 = 878.
        Dim y As Integer = 140
        Dim drawFormat As New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}
        ' drawRow draws one boxed cell per column, taking each text from cellText by column index.
        ' It moves the shared y down one row after each call.
        Dim drawRow = Sub(cellText As Func(Of Integer, String), font As Font)
                          Dim x As Integer = 40
                          For c As Integer = 0 To widths.Length - 1
                              e.Graphics.DrawRectangle(Pens.Navy, x, y, widths(c), rowHeight)
                              e.Graphics.DrawString("  " & cellText(c), font, Brushes.Black, New RectangleF(x, y, widths(c), rowHeight), drawFormat)
                              x += widths(c)
                          Next
                          y += rowHeight
                      End Sub

        ' The date is drawn at the top in 20-point bold, above the table.
        e.Graphics.DrawString(Date.Today(), New Font("Arial", 20, FontStyle.Bold), Brushes.Black, 334, 40)
        drawRow(Function(c) dgvStock.Columns(c).HeaderText, New Font("Arial", 7, FontStyle.Bold))

        ' rCnt counts only the rows printed on this page. Rows skipped by the 코로나 filter do not
        ' count toward the 40.
        Dim rCnt As Integer = 0
        ' The loop starts at cnt, the first row not yet printed, which is 0 on the first page.
        For r As Integer = cnt To dgvStock.RowCount - 1
            Dim row As DataGridViewRow = dgvStock.Rows(r)
            If covidOnly AndAlso Not (CStr(row.Cells(0).FormattedValue).Contains("코로나") OrElse CStr(row.Cells(1).FormattedValue).Contains("코로나")) Then Continue For
            drawRow(Function(c) row.Cells(c).FormattedValue.ToString, New Font("Arial", 7))
            rCnt += 1
            ' The page breaks after its 40th printed row unless that row is the grid's last one.
            ' With 85 rows: page 1 prints rows 0–39, page 2 prints 40–79, and page 3 prints 80–84
            ' and resets cnt.
            If rCnt Mod 40 = 0 AndAlso r < dgvStock.RowCount - 1 Then
                e.HasMorePages = True
                PageNo += 1
                cnt = r + 1
                Exit For
            End If
        Next
        ' Once the last page is done, cnt returns to 0 so the next print starts at the first row.
        ' PageNo is reset only by Button3.
        If Not e.HasMorePages Then cnt = 0
    End Sub

#End Region

#Region "Grids and lists"

    ' The grids take their Korean headers from the column names, which stay when a grid on a
    ' hidden tab page makes its columns anew as it is first shown.

    '접종대장 - 최근 20건
    Private Sub ViewTable()
        ' Newest entries come first, by descending useNum.
        Dim qstr = "select useDate as 접종일, useChtNum as 차트번호, userName as 이름, userPersonalNum as 주민번호, vacType as 백신종류, vacName as 백신명, vacLot as 로트번호, useInputTime as 입력시간, useType as 상태 from v_VacUse order by useNum DESC"
        dp = New SqlClient.SqlDataAdapter(qstr, GetConnectionString)
        ds = New DataSet
        ' Keeps 20 rows starting at record iPage of the result. For example, iPage = 0 shows the
        ' 20 newest entries.
        dp.Fill(ds, iPage, 20, "VacUse")
        dgvOut.DataSource = ds.Tables(0)
    End Sub

    '입고대장
    Private Sub ViewTable2()
        Dim mdb As New CDB(GetConnectionString)
        ' Sorts by supply date, newest first. Deliveries on the same day are ordered newest first
        ' by supplyNum.
        dgvIn.DataSource = mdb.GetDataTable("select supplyDate as 날짜, supplierCompany as 거래처, supplierContact as 담당자, supplyType as 물품종류, supplyName as 품명, vacLot as 로트번호, supplyPrice as 단가, supplyWarehousing as 수량, supplyEffective as 유효기간, supplyEtc as 비고 from v_SupplyItem order by supplyDate DESC, supplyNum DESC")
    End Sub

    '재고 백신
    Private Sub ViewTable3()
        Dim mdb As New CDB(GetConnectionString)
        ' Only rows with stock above 0 are shown. PrintStock relies on this column order: cells 0
        ' and 1 are type and name for its 코로나 filter, and all five columns match its widths.
        dgvStock.DataSource = mdb.GetDataTable("select vacType as 백신종류, vacName as 백신명, vacLot as 로트번호, vacStock as 재고, vacEffective as 유효기간 from tblVaccine where vacStock > 0 order by vacType, vacName")
    End Sub

    '선택한 종류 중 재고가 있는 백신명
    Public Sub ReadOutVacName(connectionString As String)
        ' Unlike ReadInVacName, only names with stock above 0 are offered, so a shot can only be
        ' logged against stocked vaccine.
        FillCombo(cbOutVacName, "SELECT vacName FROM tblVaccine where vacType = @key and vacStock > 0 group by vacName", cbOutVacType.Text, connectionString)
    End Sub

    '선택한 백신명 중 재고가 있는 로트
    Public Sub ReadOutVacLot(connectionString As String)
        ' The lot list is keyed on the name alone, so it offers every in-stock lot of that name
        ' whatever the chosen type.
        FillCombo(cbOutLot, "SELECT vacLot FROM tblVaccine where vacName = @key and vacStock > 0 group by vacLot", cbOutVacName.Text, connectionString)
    End Sub

    Private Sub FillCombo(cb As ComboBox, queryString As String, key As String, connectionString As String)
        Using connection As New SqlClient.SqlConnection(connectionString)
            Dim command As New SqlClient.SqlCommand(queryString, connection)
            command.Parameters.AddWithValue("@key", Trim(key))
            connection.Open()
            Using reader As SqlClient.SqlDataReader = command.ExecuteReader
                cb.Items.Clear()
                While reader.Read
                    cb.Items.Add(reader(0))
                End While
            End Using
        End Using
    End Sub

#End Region

End Class
