' Shows supply records from v_SupplyItem for one supplier and date range, twenty rows per page,
' along with a total value. A search builds a WHERE clause from the supplier combo and the two
' date pickers. ViewTable then counts every matching row and binds the first page, and CalSum
' writes the summed price times quantity into txtEtc. Five toolstrip labels hold the page numbers
' of a block of five; clicking one refills the shared DataSet through the adapter kept in dp, and
' PageMod marks that label in crimson. The first, previous, next and last buttons rewrite the
' label numbers and then click a label, so paging relies on dp and iRowCount being set by a search
' first.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Public Class frmStat

    ''' <summary>
    ''' Number of rows the whole filtered query returns; the next and last buttons use it to work
    ''' out where the data ends.
    ''' </summary>
    Dim iRowCount As Integer
    ''' <summary>
    ''' Holds only the current page of rows; the grid stays bound to its "Statistics" table while
    ''' the page handlers clear and refill it.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Adapter that keeps the last search query so each page click can run it again with a
    ''' different start row; ViewTable sets it.
    ''' </summary>
    Dim dp As SqlDataAdapter
    ''' <summary>
    ''' iPage is the zero-based index of the first row on the shown page (a multiple of 20), and
    ''' iPageNum is the one-based page number it came from.
    ''' </summary>
    Dim iPage, iPageNum As Integer

    Private Sub frmStat_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dtpstat1.Value = Date.Today
        ' The supplier list is loaded once here, so suppliers added after the form opens do not
        ' appear until it is reopened.
        Call ReadSupplier(GetConnectionString)
        Call dgvStatDesign()

    End Sub

    Private Sub dgvStatDesign()
        dgvStat.BorderStyle = BorderStyle.None
        dgvStat.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvStat.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        dgvStat.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvStat.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvStat.BackgroundColor = Color.White
        dgvStat.EnableHeadersVisualStyles = False
        dgvStat.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dgvStat.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 25, 72)
        dgvStat.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
    End Sub

    Private Sub ViewTable(strWhere As String)

        iRowCount = 0
        Dim mdb As New CDB(GetConnectionString)

        ' The DESC ordering fixes the row order, so the same start row always lands on the same
        ' page across refills.
        Dim qstr = "select * from v_SupplyItem " & strWhere & " order by supplyDate DESC"
        ' The full result is read once only to count it; the grid itself receives at most 20 rows
        ' from the adapter below.
        Dim dt As DataTable = mdb.GetDataTable(qstr)
        iRowCount = dt.Rows.Count

        iPage = 0
        dp = New SqlDataAdapter(qstr, GetConnectionString)
        ds = New DataSet
        ' Loads rows 0 to 19 into a new table named "Statistics", which becomes ds.Tables(0) for
        ' the binding below.
        dp.Fill(ds, iPage, 20, "Statistics")

        dgvStat.DataSource = ds.Tables(0)

        ' Column positions follow the view's column order: the first column is hidden and the ten
        ' after it get Korean headers.
        dgvStat.Columns(0).Visible = False
        dgvStat.Columns(1).HeaderText = "  날  짜"
        dgvStat.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(2).HeaderText = "거래처"
        dgvStat.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(3).HeaderText = "담당자"
        dgvStat.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(4).HeaderText = "물품종류"
        dgvStat.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(5).HeaderText = "품   명"
        dgvStat.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(6).HeaderText = "로트번호"
        dgvStat.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(7).HeaderText = "단   가"
        dgvStat.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(8).HeaderText = "수량"
        dgvStat.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(9).HeaderText = "유효기간"
        dgvStat.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.Columns(10).HeaderText = "비고"
        dgvStat.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dgvStat.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' A new search starts again at the block of pages 1 to 5.
        ToolStripButton1.PerformClick()
        ' PageMod also runs inside the label click raised above; calling it again repaints the
        ' same highlight.
        Call PageMod()

    End Sub

    ''' <summary>
    ''' Highlights the label that shows the current page and resets the other four to the normal
    ''' text colour.
    ''' </summary>
    Private Sub PageMod()

        ToolStripLabel1.ForeColor = SystemColors.ControlText
        ToolStripLabel2.ForeColor = SystemColors.ControlText
        ToolStripLabel3.ForeColor = SystemColors.ControlText
        ToolStripLabel4.ForeColor = SystemColors.ControlText
        ToolStripLabel5.ForeColor = SystemColors.ControlText

        ' Works because the blocks start at pages 1, 6, 11 and so on. For example, iPage 100 gives
        ' page 6, and 6 Mod 5 = 1 selects label 1; page 10 gives 0 and selects label 5.
        Select Case (iPage / 20 + 1) Mod 5
            Case 1
                ToolStripLabel1.ForeColor = Color.Crimson
            Case 2
                ToolStripLabel2.ForeColor = Color.Crimson
            Case 3
                ToolStripLabel3.ForeColor = Color.Crimson
            Case 4
                ToolStripLabel4.ForeColor = Color.Crimson
            Case 0
                ToolStripLabel5.ForeColor = Color.Crimson
        End Select
    End Sub


    ''' <summary>
    ''' Fills the supplier combo with each company name once and clears whatever was in it before.
    ''' </summary>
    Sub ReadSupplier(ByVal connectionString As String)
        Dim queryString As String = "SELECT supplierCompany FROM tblSupplier;"
        Using connection As New SqlConnection(connectionString)
            Dim command As New SqlCommand(queryString, connection)
            connection.Open()
            Dim reader As SqlDataReader = command.ExecuteReader()

            Try
                cmbCompany.Items.Clear()
                While (reader.Read())
                    ' The Contains check skips names already added, so repeated company rows in
                    ' tblSupplier show only once.
                    If Not cmbCompany.Items.Contains(reader(0)) Then cmbCompany.Items.Add(reader(0))
                End While
            Finally
                ' Always call Close when done reading.
                reader.Close()
            End Try
        End Using
    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click

        ' Single quotes in the company name are doubled so the name stays inside its SQL string
        ' literal, and both dates are inclusive bounds.
        Dim strWhere = "where supplierCompany = '" & cmbCompany.Text.Replace("'", "''") _
            & "' and supplyDate >= '" & CDate(dtpstat1.Text) & "' and supplyDate <= '" & CDate(dtpstat2.Text) & "'"
        ViewTable(strWhere)
        ' CalSum rebuilds the same filter from the controls, so the total matches the rows just
        ' listed.
        CalSum(GetConnectionString)
    End Sub

    ''' <summary>
    ''' Puts the total supply value (price times warehoused quantity) for the selected supplier and
    ''' date range into txtEtc.
    ''' </summary>
    Sub CalSum(ByVal connectionString As String)

        Dim strWhere = "where supplierCompany = '" & cmbCompany.Text.Replace("'", "''") _
            & "' and supplyDate >= '" & CDate(dtpstat1.Text) & "' and supplyDate <= '" & CDate(dtpstat2.Text) & "'"

        ' The filter names a single supplier, so grouping by supplierCompany yields at most one
        ' row. With no matching rows, txtEtc stays empty.
        Dim queryString As String = "SELECT sum(supplyPrice * supplyWarehousing) from v_SupplyItem " _
            & strWhere & "group by supplierCompany;"

        Using connection As New SqlConnection(connectionString)
            Dim command As New SqlCommand(queryString, connection)
            connection.Open()
            Dim reader As SqlDataReader = command.ExecuteReader()

            Try
                txtEtc.Text = ""
                While (reader.Read())
                    ' If more than one row came back, only the last value would remain in the box.
                    txtEtc.Text = reader(0)
                End While
            Finally
                ' Always call Close when done reading.
                reader.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Goes to the first block, pages 1 to 5, enables all five labels and then shows page 1.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        ToolStripLabel1.Text = 1
        ToolStripLabel1.Enabled = True
        ToolStripLabel2.Text = 2
        ToolStripLabel2.Enabled = True
        ToolStripLabel3.Text = 3
        ToolStripLabel3.Enabled = True
        ToolStripLabel4.Text = 4
        ToolStripLabel4.Enabled = True
        ToolStripLabel5.Text = 5
        ToolStripLabel5.Enabled = True

        ' Clicking label 1 both loads page 1 and highlights it.
        ToolStripLabel1.PerformClick()
    End Sub

    ''' <summary>
    ''' Goes back one block and shows its last page; in the first block the numbers stay the same,
    ''' and page 5 is shown.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' This holds when label 1 minus 5 is at least 1. For example, with labels 6 to 10 the test
        ' is 20 * 0 = 0, so the labels become 1 to 5, and clicking label 5 loads page 5.
        If 20 * (CInt(ToolStripLabel1.Text) - 5 - 1) >= 0 Then

            ToolStripLabel1.Text = CInt(ToolStripLabel1.Text) - 5
            ToolStripLabel1.Enabled = True
            ToolStripLabel2.Text = CInt(ToolStripLabel1.Text) + 1
            ToolStripLabel2.Enabled = True
            ToolStripLabel3.Text = CInt(ToolStripLabel1.Text) + 2
            ToolStripLabel3.Enabled = True
            ToolStripLabel4.Text = CInt(ToolStripLabel1.Text) + 3
            ToolStripLabel4.Enabled = True
            ToolStripLabel5.Text = CInt(ToolStripLabel1.Text) + 4
            ToolStripLabel5.Enabled = True

        End If
        ToolStripLabel5.PerformClick()

    End Sub

    ''' <summary>
    ''' Each of the five label handlers does the same thing: label number n loads rows 20*(n-1) to
    ''' 20*(n-1)+19. For example, label "3" gives a start row of 40.
    ''' </summary>
    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click

        iPageNum = CInt(ToolStripLabel1.Text)
        iPage = 20 * (iPageNum - 1)
        ' Without the Clear, Fill would add the new page's rows to the rows already in the table.
        ds.Clear()
        ' The adapter runs the whole query again and keeps only the 20 rows from the start index
        ' on.
        dp.Fill(ds, iPage, 20, "Statistics")

        Call PageMod()
    End Sub

    Private Sub ToolStripLabel2_Click(sender As Object, e As EventArgs) Handles ToolStripLabel2.Click
        iPageNum = CInt(ToolStripLabel2.Text)
        iPage = 20 * (iPageNum - 1)
        ds.Clear()
        dp.Fill(ds, iPage, 20, "Statistics")

        Call PageMod()
    End Sub

    Private Sub ToolStripLabel3_Click(sender As Object, e As EventArgs) Handles ToolStripLabel3.Click
        iPageNum = CInt(ToolStripLabel3.Text)
        iPage = 20 * (iPageNum - 1)
        ds.Clear()
        dp.Fill(ds, iPage, 20, "Statistics")

        Call PageMod()
    End Sub

    Private Sub ToolStripLabel4_Click(sender As Object, e As EventArgs) Handles ToolStripLabel4.Click
        iPageNum = CInt(ToolStripLabel4.Text)
        iPage = 20 * (iPageNum - 1)
        ds.Clear()
        dp.Fill(ds, iPage, 20, "Statistics")

        Call PageMod()
    End Sub

    Private Sub ToolStripLabel5_Click(sender As Object, e As EventArgs) Handles ToolStripLabel5.Click
        iPageNum = CInt(ToolStripLabel5.Text)
        iPage = 20 * (iPageNum - 1)
        ds.Clear()
        dp.Fill(ds, iPage, 20, "Statistics")

        Call PageMod()
    End Sub

    ''' <summary>
    ''' Moves to the block that holds the last page and disables the labels after it.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim iLastPage As Integer
        ' Rounds iRowCount / 20 up to a page count: 40 rows give 2 pages, 45 rows give 3, and no
        ' rows give the one empty page.
        If iRowCount Mod 20 = 0 AndAlso iRowCount > 0 Then
            iLastPage = iRowCount \ 20
        Else
            iLastPage = iRowCount \ 20 + 1
        End If

        ' The last page's remainder Mod 5 decides which label shows it. For example, 130 rows give
        ' 7 pages, and 7 Mod 5 = 2, so labels 1 and 2 show 6 and 7 and the other three are
        ' blanked.
        Select Case iLastPage Mod 5
            Case 1
                ToolStripLabel1.Text = iLastPage
                ToolStripLabel1.Enabled = True
                ToolStripLabel2.Text = ""
                ToolStripLabel2.Enabled = False
                ToolStripLabel3.Text = ""
                ToolStripLabel3.Enabled = False
                ToolStripLabel4.Text = ""
                ToolStripLabel4.Enabled = False
                ToolStripLabel5.Text = ""
                ToolStripLabel5.Enabled = False
            Case 2
                ToolStripLabel1.Text = iLastPage - 1
                ToolStripLabel1.Enabled = True
                ToolStripLabel2.Text = iLastPage
                ToolStripLabel2.Enabled = True
                ToolStripLabel3.Text = ""
                ToolStripLabel3.Enabled = False
                ToolStripLabel4.Text = ""
                ToolStripLabel4.Enabled = False
                ToolStripLabel5.Text = ""
                ToolStripLabel5.Enabled = False
            Case 3
                ToolStripLabel1.Text = iLastPage - 2
                ToolStripLabel1.Enabled = True
                ToolStripLabel2.Text = iLastPage - 1
                ToolStripLabel2.Enabled = True
                ToolStripLabel3.Text = iLastPage
                ToolStripLabel3.Enabled = True
                ToolStripLabel4.Text = ""
                ToolStripLabel4.Enabled = False
                ToolStripLabel5.Text = ""
                ToolStripLabel5.Enabled = False
            Case 4
                ToolStripLabel1.Text = iLastPage - 3
                ToolStripLabel1.Enabled = True
                ToolStripLabel2.Text = iLastPage - 2
                ToolStripLabel2.Enabled = True
                ToolStripLabel3.Text = iLastPage - 1
                ToolStripLabel3.Enabled = True
                ToolStripLabel4.Text = iLastPage
                ToolStripLabel4.Enabled = True
                ToolStripLabel5.Text = ""
                ToolStripLabel5.Enabled = False
            Case 0
                ToolStripLabel1.Text = iLastPage - 4
                ToolStripLabel1.Enabled = True
                ToolStripLabel2.Text = iLastPage - 3
                ToolStripLabel2.Enabled = True
                ToolStripLabel3.Text = iLastPage - 2
                ToolStripLabel3.Enabled = True
                ToolStripLabel4.Text = iLastPage - 1
                ToolStripLabel4.Enabled = True
                ToolStripLabel5.Text = iLastPage
                ToolStripLabel5.Enabled = True
        End Select
        ' This loads the first page of the final block, not necessarily the last page itself.
        ToolStripLabel1.PerformClick()
    End Sub

    ''' <summary>
    ''' Moves forward one block and shows its first page; labels whose pages would start past the
    ''' last row are blanked and disabled.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' A page number p exists when its first row index, 20*(p-1), is below iRowCount. For
        ' example, with 130 rows and labels 1 to 5, label 1 becomes 6 (row 100), label 2 becomes 7
        ' (row 120), and pages 8 to 10 would start at row 140 or later, so labels 3 to 5 are
        ' cleared.
        If 20 * (CInt(ToolStripLabel1.Text) + 5 - 1) < iRowCount Then
            ToolStripLabel1.Text = CInt(ToolStripLabel1.Text) + 5
            ' Each deeper check runs only when the label before it passed, so the labels after the
            ' first missing page are always cleared together.
            If 20 * (CInt(ToolStripLabel2.Text) + 5 - 1) < iRowCount Then
                ToolStripLabel2.Text = CInt(ToolStripLabel2.Text) + 5
                If 20 * (CInt(ToolStripLabel3.Text) + 5 - 1) < iRowCount Then
                    ToolStripLabel3.Text = CInt(ToolStripLabel3.Text) + 5
                    If 20 * (CInt(ToolStripLabel4.Text) + 5 - 1) < iRowCount Then
                        ToolStripLabel4.Text = CInt(ToolStripLabel4.Text) + 5
                        If 20 * (CInt(ToolStripLabel5.Text) + 5 - 1) < iRowCount Then
                            ToolStripLabel5.Text = CInt(ToolStripLabel5.Text) + 5
                        Else
                            ToolStripLabel5.Text = ""
                            ToolStripLabel5.Enabled = False
                        End If
                    Else
                        ToolStripLabel4.Text = ""
                        ToolStripLabel4.Enabled = False
                        ToolStripLabel5.Text = ""
                        ToolStripLabel5.Enabled = False
                    End If
                Else
                    ToolStripLabel3.Text = ""
                    ToolStripLabel3.Enabled = False
                    ToolStripLabel4.Text = ""
                    ToolStripLabel4.Enabled = False
                    ToolStripLabel5.Text = ""
                    ToolStripLabel5.Enabled = False
                End If
            Else
                ToolStripLabel2.Text = ""
                ToolStripLabel2.Enabled = False
                ToolStripLabel3.Text = ""
                ToolStripLabel3.Enabled = False
                ToolStripLabel4.Text = ""
                ToolStripLabel4.Enabled = False
                ToolStripLabel5.Text = ""
                ToolStripLabel5.Enabled = False
            End If
        End If
        ' When no later block exists, the labels stay the same and this reloads the current
        ' block's first page.
        ToolStripLabel1.PerformClick()
    End Sub
End Class
