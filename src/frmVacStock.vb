Public Class frmVacStock
    Private Sub frmVacStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db As New CDB(GetConnectionString())
        Dim qry As String, dt As DataTable

        ' Lists vaccines in stock whose expiry date is earlier than today plus
        ' My.Settings.effective months, so expired stock is listed too; with a setting of 3 it
        ' lists anything expiring within three months.
        qry = "select vacNum, Trim(vacName), vacStock, vacEffective from tblVaccine" _
            & " where vacStock > 0 and vacEffective < dateadd(mm, " & My.Settings.effective & ", getdate()) order by vacType ASC"
        dt = db.GetDataTable(qry)
        dgvStock.DataSource = dt

        ' When nothing qualifies the form closes itself during Load, so the warning is never
        ' shown.
        If dt.Rows.Count = 0 Then
            Me.Close()
        End If

        dgvStockDesign()
        ' Column indexes follow the select order; column 0 is vacNum and stays hidden.
        dgvStock.Columns(0).Visible = False
        dgvStock.Columns(1).HeaderText = "백신명"
        dgvStock.Columns(1).Width = 150
        dgvStock.Columns(2).HeaderText = "재고"
        dgvStock.Columns(2).Width = 60
        dgvStock.Columns(3).HeaderText = "유효기간"
        dgvStock.Columns(3).Width = 80

    End Sub

    Private Sub dgvStockDesign()
        dgvStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgvStock.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvStock.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        dgvStock.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvStock.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvStock.BackgroundColor = Color.White
        dgvStock.EnableHeadersVisualStyles = False
        dgvStock.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        dgvStock.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 25, 72)
        dgvStock.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
