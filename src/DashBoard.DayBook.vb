' Builds a day-book view for a chosen date range. A button click empties the drcrtemp work table,
' then copies the drcr rows whose first-column date lies between the dated and dated1 values. It
' then reads that table back into a string-only grid bound to temp1. Both commands share one
' connection, which stays open until the grid is filled.
Imports System.Data.OleDb


Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

  Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
    Dim connectionstring, datasource As String
    Dim myconnection As New OleDbConnection()
    Dim mycommand As New OleDbCommand(), mycommand1 As New OleDbCommand()
    Dim fromdate, todate As Date
    datasource = Application.StartupPath + "\data.mdb"
    mycommand.Connection = myconnection
    mycommand1.Connection = myconnection
    connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & datasource & "';Jet OLEDB:Database Password="
    myconnection.ConnectionString = connectionstring
    myconnection.Open()
    ' Clearing first means repeated clicks show only the current range, not rows left from earlier
    ' ones.
    mycommand1.CommandText = "delete from drcrtemp"
    mycommand1.ExecuteNonQuery()

    Dim ab As OleDbDataReader
    fromdate = dated.Value
    todate = dated1.Value
    mycommand.CommandText = "select * from drcr   order by dated1"
    ab = mycommand.ExecuteReader()
    Dim entrydate As Date
    While ab.Read()
      entrydate = CDate(ab(0))
      ' Both bounds are inclusive, so a row whose date equals either bound is copied.
      If fromdate <= entrydate And todate >= entrydate Then
        mycommand1.CommandText = "insert into drcrtemp(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark,status)values(?,?,?,?,?,?,?,?,?,?,?)"
        mycommand1.Parameters.Clear()
        ' OleDb binds ? placeholders by position, so drcr columns 0 to 9 must line up with the ten
        ' listed target columns; the parameter names are only labels.
        For col As Integer = 0 To 9
          mycommand1.Parameters.AddWithValue("@p" & col, ab(col))
        Next
        mycommand1.Parameters.AddWithValue("@status", "A")
        mycommand1.ExecuteNonQuery()

      End If

    End While
    ab.Close()
    mycommand1.Parameters.Clear()

    Dim td As New DataTable()
    td.Columns.Add(New DataColumn("Date", typrString))
    td.Columns.Add(New DataColumn("Party Name", typrString))
    td.Columns.Add(New DataColumn("Debit", typrString))
    td.Columns.Add(New DataColumn("Credit", typrString))
    td.Columns.Add(New DataColumn("VchNo", typrString))
    td.Columns.Add(New DataColumn("VChType", typrString))
    td.Columns.Add(New DataColumn("Remark", typrString))

    mycommand1.CommandText = "select * from drcrtemp    order by dated1  "

    ab = mycommand1.ExecuteReader
    Dim dr As DataRow
    While ab.Read
      dr = td.NewRow
      dr("Date") = ab(0)
      dr("Party Name") = ab(5)
      ' FormatCurrency renders amounts in the current culture's currency format, so the grid holds
      ' text, not numbers.
      dr("Debit") = FormatCurrency(ab(6))
      dr("Credit") = FormatCurrency(ab(7))
      dr("VchNo") = ab(2)
      dr("VChType") = ab(3)
      dr("Remark") = ab(9)

      td.Rows.Add(dr)
    End While
    ab.Close()

    temp1.DataSource = td

    myconnection.Close()
    brarovo.Text = "A"
  End Sub

End Class
