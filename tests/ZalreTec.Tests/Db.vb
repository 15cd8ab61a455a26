Imports System.Data.SqlClient

''' <summary>
''' Reads and writes ClinicDB through the SQL Server stand-in, with the program's own connection
''' string; values go in as @p0, @p1, ...
''' </summary>
Public Module Db
    Public Function Table(sql As String, ParamArray values As Object()) As DataTable
        Using conn As New SqlConnection(GetConnectionString()), cmd As New SqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dt As New DataTable
            conn.Open()
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    Public Function Scalar(sql As String, ParamArray values As Object()) As Object
        Dim dt = Table(sql, values)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>Empties the register.</summary>
    Public Sub Reset()
        Table("delete from tblVacUse; delete from tblSupply; delete from tblVaccine; delete from tblVacAlarm; delete from tblSupplier; delete from tblDocument")
    End Sub

    ''' <summary>A supply, which the stock trigger adds to its lot.</summary>
    Public Sub AddSupply(type As String, name As String, lot As String, count As Integer, effective As Date,
                         Optional company As String = "보령백신", Optional price As Decimal = 1000, Optional supplyDate As Date = Nothing)
        If supplyDate = Nothing Then supplyDate = Date.Today
        Table("insert into v_SupplyItem(supplyDate, supplierCompany, supplierContact, supplyType, supplyName, vacLot, supplyPrice, supplyWarehousing, supplyEffective, supplyEtc) values (@p0, @p1, '담당', @p2, @p3, @p4, @p5, @p6, @p7, '')",
              supplyDate, company, type, name, lot, price, count, effective)
    End Sub

    Public Function Stock(name As String, lot As String) As Integer
        Return CInt(Scalar("select vacStock from tblVaccine where vacName = @p0 and vacLot = @p1", name, lot))
    End Function
End Module
