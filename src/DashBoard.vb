' Drives a party-ledger dashboard backed by the Access file data.mdb in the application's startup
' folder. Each method that queries it opens its own connection through the Jet OLE DB provider.
' The upper grid temp lists parties from ledgerdetail: all of them on load, or those matching the
' search box after each key release. Selecting a party by click, key release or Enter first
' rewrites its running balances through balcalculateclass. It then loads the party's transactions
' from drcr into the lower grid temp1, so that grid shows balances just recomputed. Buttons and
' keys open the entry forms, move focus between search box and grid, or close the form.
Imports System.Data.OleDb
Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared on load and each time drcrgridclass fills the transaction grid.
    ''' </summary>
    Friend WithEvents brarovo As Label

    ''' <summary>
    ''' Fills the party grid and total first, then sets both date pickers to today.
    ''' </summary>
    Private Sub DashBoard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gridclass()
        dated.Value = Date.Today
        dated1.Value = Date.Today
        brarovo.Text = ""
    End Sub
    ''' <summary>
    ''' Reads every ledgerdetail row ordered by cucode1 into a DataTable bound to temp, then sums
    ''' the balance column into balance1. Reader columns 0 to 5 and 7 are copied by position, so
    ''' column 6 is never shown and any change in the table's column order shifts what appears under
    ''' each heading.
    ''' </summary>
    Public Sub gridclass()


        Dim vFilePath As String = Application.StartupPath & "\data.mdb"
        Dim vDbConn = New OleDbConnection
        Dim vCmd As New OleDbCommand
        vCmd.Connection = vDbConn
        vDbConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & vFilePath & "';Jet OLEDB:Database Password="
        vDbConn.Open()
        Dim vDbReader As OleDbDataReader
        Dim dt As New DataTable()
        dt.Columns.Add(New DataColumn("ID", typrString))
        dt.Columns.Add(New DataColumn("Party Name", typrString))
        dt.Columns.Add(New DataColumn("ContactNo", typrString))
        dt.Columns.Add(New DataColumn("Email", typrString))
        dt.Columns.Add(New DataColumn("Address", typrString))
        dt.Columns.Add(New DataColumn("Remark", typrString))
        dt.Columns.Add(New DataColumn("Balance", typrString))
        vCmd.CommandText = "select * from ledgerdetail   order by cucode1  "
        vDbReader = vCmd.ExecuteReader
        While vDbReader.Read()
            Dim newro As DataRow = dt.NewRow
            newro("ID") = vDbReader(0)
            newro("Party Name") = vDbReader(1)
            newro("ContactNo") = vDbReader(2)
            newro("Email") = vDbReader(3)
            newro("Address") = vDbReader(4)
            newro("Remark") = vDbReader(5)
            newro("Balance") = FormatCurrency(vDbReader(7))
            dt.Rows.Add(newro)
        End While
        vDbReader.Close()
        temp.DataSource = dt
        ' SUM yields DBNull when ledgerdetail has no rows, which the check below turns into a zero
        ' total.
        vCmd.CommandText = "select sum(balance) from ledgerdetail"
        Dim total As Decimal
        vDbReader = vCmd.ExecuteReader
        vDbReader.Read()
        If IsDBNull(vDbReader(0)) Then
            total = 0
        Else
            total = vDbReader(0)
        End If
        vDbReader.Close()
        balance1.Text = FormatCurrency(total)

        vDbConn.Close()


    End Sub
    ''' <summary>
    ''' Loads one party's drcr rows, ordered by dated1, into temp1, mapping reader positions 0, 5,
    ''' 6, 7, 8, 2, 3 and 9 to the headings in that order. Balances are shown as stored, which is
    ''' why every caller runs balcalculateclass for the same code just before this.
    ''' </summary>
    Public Sub drcrgridclass(ByVal cucode As String)


        Dim vFilePath As String = Application.StartupPath & "\data.mdb"
        Dim vDbConn = New OleDbConnection
        Dim vCmd As New OleDbCommand
        vCmd.Connection = vDbConn
        vDbConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & vFilePath & "';Jet OLEDB:Database Password="
        vDbConn.Open()
        Dim vDbReader As OleDbDataReader
        Dim dt As New DataTable()
        dt.Columns.Add(New DataColumn("Date", typrString))
        dt.Columns.Add(New DataColumn("Party Name", typrString))
        dt.Columns.Add(New DataColumn("Debit", typrString))

        dt.Columns.Add(New DataColumn("Credit", typrString))
        dt.Columns.Add(New DataColumn("Balance", typrString))
        dt.Columns.Add(New DataColumn("VchNo", typrString))
        dt.Columns.Add(New DataColumn("VChType", typrString))
        dt.Columns.Add(New DataColumn("Remark", typrString))
        vCmd.CommandText = "select * from drcr where cucode=?  order by dated1  "
        ' OLE DB binds each ? placeholder by position, not by parameter name, so AddWithValue
        ' calls must follow the placeholder order.
        vCmd.Parameters.AddWithValue("@cucode", cucode)
        vDbReader = vCmd.ExecuteReader
        Balance.Text = FormatCurrency(0)
        While vDbReader.Read()
            Dim newro As DataRow = dt.NewRow

            newro("Date") = vDbReader(0)
            newro("Party Name") = vDbReader(5)
            newro("Debit") = FormatCurrency(vDbReader(6))
            newro("Credit") = FormatCurrency(vDbReader(7))
            newro("Balance") = FormatCurrency(vDbReader(8))
            ' Overwritten on every row, so the label ends up showing the balance of the latest
            ' entry by date; with no entries it shows zero.
            Balance.Text = FormatCurrency(vDbReader(8))
            newro("VchNo") = vDbReader(2)
            newro("VChType") = vDbReader(3)
            newro("Remark") = vDbReader(9)

            dt.Rows.Add(newro)
        End While
        vDbReader.Close()

        vDbConn.Close()
        temp1.DataSource = dt
        brarovo.Text = ""

    End Sub
    ''' <summary>
    ''' Recomputes a party's running balance over its drcr rows in dated1 order, writes each step
    ''' back to that row, then stores the final figure on the party's ledgerdetail row. For example,
    ''' a debit of 500 followed by a credit of 200 stores balances of 500 and 300, and the ledger
    ''' balance becomes 300.
    ''' </summary>
    Public Sub balcalculateclass(ByVal cucode As String)
        Dim vFilePath As String = Application.StartupPath & "\data.mdb"
        Dim vDbConn = New OleDbConnection
        Dim vCmd As New OleDbCommand
        vCmd.Connection = vDbConn
        Dim vCmd2 As New OleDbCommand
        vCmd2.Connection = vDbConn
        vDbConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & vFilePath & "';Jet OLEDB:Database Password="
        vDbConn.Open()

        vCmd.CommandText = "select * from drcr where cucode=? order by dated1"
        vCmd.Parameters.AddWithValue("@cucode", cucode)
        Dim rdr22 As OleDbDataReader = vCmd.ExecuteReader
        ' tot3 starts at zero on each call; every row needs numeric debit and credit values for
        ' the conversion to Decimal to succeed.
        Dim tot3, idebit, icredit As Decimal
        While rdr22.Read
            idebit = rdr22(6)
            icredit = rdr22(7)


            tot3 = tot3 + idebit - icredit

            ' Rows are matched on party code, date and voucher number, so rows sharing all three
            ' all receive the balance computed for whichever of them is read last.
            vCmd2.CommandText = "update drcr set balance=? where cucode=? and dated=? and vchno=? "
            ' AddWithValue appends, so the list is cleared on each pass to keep exactly four
            ' values in placeholder order.
            vCmd2.Parameters.Clear()
            vCmd2.Parameters.AddWithValue("@balance", tot3)
            vCmd2.Parameters.AddWithValue("@cucode", cucode)
            vCmd2.Parameters.AddWithValue("@dated", rdr22(0))
            vCmd2.Parameters.AddWithValue("@vchno", rdr22(2))
            vCmd2.ExecuteNonQuery()
        End While
        rdr22.Close()
        ' vCmd is reused only after its reader is closed; with no drcr rows tot3 stays zero and
        ' the ledger balance is set to zero.
        vCmd.CommandText = "update ledgerdetail set balance=? where cucode=?"
        vCmd.Parameters.Clear()
        vCmd.Parameters.AddWithValue("@balance", tot3)
        vCmd.Parameters.AddWithValue("@cucode", cucode)
        vCmd.ExecuteNonQuery()
        vDbConn.Close()
    End Sub

    ''' <summary>
    ''' Opens the party form with the cursor in its name field.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Add_Party.Show()
        Add_Party.partyname.Focus()
    End Sub

    ''' <summary>
    ''' Each transaction button opens its form with the cursor in its date field.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Purchase.Show()
        Purchase.dated.Focus()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Payment.Show()
        Payment.dated.Focus()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Sale.Show()
        Sale.dated.Focus()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Receipt.Show()
        Receipt.dated.Focus()
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        End
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Change_Password.Show()

    End Sub
    Private Sub temp_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles temp.CellContentClick

    End Sub

    ''' <summary>
    ''' Enter with no selected row is ignored because the calls below read the first selected row.
    ''' Shift+Enter also passes the Enter test, so it refreshes the lower grid before opening the
    ''' party form; Keys.Return and Keys.Enter are the same value.
    ''' </summary>
    Private Sub temp_KeyDown(sender As Object, e As KeyEventArgs) Handles temp.KeyDown
        If e.KeyCode = Keys.Enter And temp.SelectedRows.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Enter Then

            balcalculateclass(temp.SelectedRows.Item(0).Cells(0).Value)

            drcrgridclass(temp.SelectedRows.Item(0).Cells(0).Value)
        End If
        Select Case e.Modifiers

            Case Keys.Shift

                Select Case e.KeyCode

                    Case Keys.Return

                        ' Opens the party form with the selected row's ID placed in its cucode
                        ' box.
                        Dim str2 As String
                        str2 = temp.SelectedRows.Item(0).Cells(0).Value
                        Add_Party.Show()
                        Add_Party.cucode.Text = str2
                        Add_Party.cucode.Focus()


                End Select
            Case Keys.Control

            Case Keys.Alt
            Case Keys.None

        End Select
        ' Backspace returns focus to the search box; Escape closes this form.
        If e.KeyCode = Keys.Back Then
            search2.Focus()
        End If
        If e.KeyCode = Keys.Escape Then

            Close()

        End If
    End Sub

    ''' <summary>
    ''' Fires after every key release in the grid, including arrow keys that move the selection, so
    ''' the lower grid follows the current row.
    ''' </summary>
    Private Sub temp_KeyUp(sender As Object, e As KeyEventArgs) Handles temp.KeyUp
        If temp.SelectedRows.Count = 0 Then Exit Sub

        balcalculateclass(temp.SelectedRows.Item(0).Cells(0).Value)

        drcrgridclass(temp.SelectedRows.Item(0).Cells(0).Value)

    End Sub
    ''' <summary>
    ''' A click that leaves no row selected does nothing; otherwise the selected party is
    ''' recalculated and shown.
    ''' </summary>
    Private Sub temp_MouseClick(sender As Object, e As MouseEventArgs) Handles temp.MouseClick
        If temp.SelectedRows.Count = 0 Then Exit Sub
        balcalculateclass(temp.SelectedRows.Item(0).Cells(0).Value)

        drcrgridclass(temp.SelectedRows.Item(0).Cells(0).Value)
    End Sub

    Private Sub search2_TextChanged(sender As Object, e As EventArgs) Handles search2.TextChanged

    End Sub

    ''' <summary>
    ''' Highlights the search box while it has focus; the LostFocus handler restores the colours.
    ''' </summary>
    Private Sub search2_GotFocus(sender As Object, e As EventArgs) Handles search2.GotFocus
        search2.BackColor = Color.Maroon
        search2.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Down arrow hands focus to the party grid; setting Handled keeps the text box from also
    ''' acting on the key.
    ''' </summary>
    Private Sub search2_KeyDown(sender As Object, e As KeyEventArgs) Handles search2.KeyDown

        Try
            Select Case e.KeyCode

                Case Keys.Down
                    e.Handled = True
                    temp.Focus()

            End Select

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Re-queries parties after every key release, matching the search text anywhere within code,
    ''' name or contact number, and rebinds temp with the same columns as gridclass but ordered by
    ''' lname. balance1 is left as it was, so it keeps the total over all parties.
    ''' </summary>
    Private Sub search2_KeyUp(sender As Object, e As KeyEventArgs) Handles search2.KeyUp
        Dim vFilePath As String = Application.StartupPath & "\data.mdb"
        Dim vDbConn = New OleDbConnection
        Dim vCmd As New OleDbCommand
        vCmd.Connection = vDbConn
        vDbConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & vFilePath & "';Jet OLEDB:Database Password="
        vDbConn.Open()
        Dim vDbReader As OleDbDataReader
        Dim dt As New DataTable()
        dt.Columns.Add(New DataColumn("ID", typrString))
        dt.Columns.Add(New DataColumn("Party Name", typrString))
        dt.Columns.Add(New DataColumn("ContactNo", typrString))
        dt.Columns.Add(New DataColumn("Email", typrString))
        dt.Columns.Add(New DataColumn("Address", typrString))
        dt.Columns.Add(New DataColumn("Remark", typrString))
        dt.Columns.Add(New DataColumn("Balance", typrString))
        vCmd.CommandText = "select * from ledgerdetail where cucode like ? or lname like ? or contactno like ?  order by lname"
        ' The same wrapped text fills all three placeholders, in the order they appear in the
        ' WHERE clause.
        vCmd.Parameters.AddWithValue("@cucode", "%" & search2.Text & "%")
        vCmd.Parameters.AddWithValue("@lname", "%" & search2.Text & "%")
        vCmd.Parameters.AddWithValue("@contactno", "%" & search2.Text & "%")
        vDbReader = vCmd.ExecuteReader
        While vDbReader.Read()
            Dim newro As DataRow = dt.NewRow
            newro("ID") = vDbReader(0)
            newro("Party Name") = vDbReader(1)
            newro("ContactNo") = vDbReader(2)
            newro("Email") = vDbReader(3)
            newro("Address") = vDbReader(4)
            newro("Remark") = vDbReader(5)
            newro("Balance") = FormatCurrency(vDbReader(7))
            dt.Rows.Add(newro)
        End While
        vDbReader.Close()

        vDbConn.Close()

        temp.DataSource = dt
    End Sub


    Private Sub search2_LostFocus(sender As Object, e As EventArgs) Handles search2.LostFocus
        search2.BackColor = Color.White
        search2.ForeColor = Color.Black
    End Sub

    Private Sub search2_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles search2.PreviewKeyDown

    End Sub

End Class
