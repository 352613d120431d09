' Keyboard-driven Windows Forms entry screen for vouchers in the drcr table of the Access (Jet)
' database data.mdb in the application's startup folder. Enter or Tab moves through date, voucher
' number, party, amount and remark to the Save button, Backspace in an empty field steps back one
' field, and Escape closes the form. Typing a party name fills the grid temp2 from ledgerdetail.
' Loading an existing voucher stores its number in brarovo.Text and its party code in brarovo.Tag,
' and Save and Delete read that pair. Each handler that touches the database opens its own
' connection and closes it before returning.
Imports System.Data.OleDb
Public Class Sale
    ''' <summary>
    ''' Column type for the three columns of the lookup table built in partyname_KeyUp.
    ''' </summary>
    Dim typrString As Type = Type.GetType("System.String")
    ''' <summary>
    ''' Starts the form in new-entry mode: brarovo is cleared, the date is set to today, and the
    ''' next voucher number is proposed as max(vchno1) + 1.
    ''' </summary>
    Private Sub Sale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        brarovo.Text = ""
        dated.Value = Date.Today
        ' The database path is fixed relative to the executable, so data.mdb must sit beside it.
        Dim pname1 As String = Application.StartupPath + "\data.mdb"

        Dim cn2 As New OleDbConnection
        Dim cmd2 As New OleDbCommand
        Dim rd2 As OleDbDataReader
        cmd2.Connection = cn2
        cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
        cn2.Open()
        Dim vchno1 As Long
        cmd2.CommandText = "select max(vchno1) from drcr"
        rd2 = cmd2.ExecuteReader
        rd2.Read()
        ' MAX over an empty table returns NULL, so an empty drcr gives vchno1 = 0 and a first
        ' number of 1.
        If IsDBNull(rd2.Item(0)) Then
            vchno1 = 0
        Else
            vchno1 = rd2.Item(0)
        End If
        rd2.Close()
        ' The Long is converted to text on assignment; a stored maximum of 41 shows "42".
        vchno.Text = vchno1 + 1
        cn2.Close()
        ' The party grid stays hidden until the user starts typing a party name.
        ptemp2.Visible = False

    End Sub

    Private Sub dated_ValueChanged(sender As Object, e As EventArgs) Handles dated.ValueChanged

    End Sub

    ''' <summary>
    ''' Enter moves on to the voucher number and Escape closes the form, the same two keys handled
    ''' by the other fields.
    ''' </summary>
    Private Sub dated_KeyDown(sender As Object, e As KeyEventArgs) Handles dated.KeyDown
        If e.KeyCode = Keys.Enter Then
            vchno.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marking Tab as an input key keeps the form from doing its own Tab focus cycling, so focus
    ''' moves only where this code sends it.
    ''' </summary>
    Private Sub dated_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dated.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            vchno.Focus()
        End If
    End Sub

    Private Sub vchno_TextChanged(sender As Object, e As EventArgs) Handles vchno.TextChanged

    End Sub

    ''' <summary>
    ''' Each entry field is shown maroon on white while focused and goes back to black on silver in
    ''' its LostFocus handler.
    ''' </summary>
    Private Sub vchno_GotFocus(sender As Object, e As EventArgs) Handles vchno.GotFocus
        vchno.BackColor = Color.Maroon
        vchno.ForeColor = Color.White
        ptemp2.Visible = False

    End Sub

    ''' <summary>
    ''' Enter with a numeric voucher number checks whether that number already exists in drcr. A new
    ''' number goes to the party field in new-entry mode; an existing one is offered for editing.
    ''' </summary>
    Private Sub vchno_KeyDown(sender As Object, e As KeyEventArgs) Handles vchno.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(vchno.Text) Then
                Dim pname1 As String = Application.StartupPath + "\data.mdb"

                Dim cn2 As New OleDbConnection
                Dim cmd2 As New OleDbCommand
                Dim rd2 As OleDbDataReader
                cmd2.Connection = cn2
                cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
                cn2.Open()
                cmd2.CommandText = "select vchno from drcr where vchno=?"
                cmd2.Parameters.AddWithValue("?", vchno.Text)
                ' With no matching row ExecuteScalar gives Nothing, and VB's string = treats
                ' Nothing as equal to "", so an unused number takes the new-entry branch.
                Dim vchno1 As String = cmd2.ExecuteScalar
                If vchno1 = "" Then
                    brarovo.Text = ""
                    partyname.Focus()
                Else
                    Dim answer As Object
                    answer = MsgBox("This Voucher No Already Do You Want To Edit ? ", MsgBoxStyle.YesNo)
                    ' Choosing No clears edit mode and leaves focus on the voucher number for
                    ' another entry.
                    If answer = MsgBoxResult.No Then
                        brarovo.Text = ""
                        vchno.Focus()
                    Else
                        ' The parameter added above is still in the collection, so this query is
                        ' bound to the same voucher number.
                        cmd2.CommandText = "select * from drcr where vchno=?"
                        rd2 = cmd2.ExecuteReader
                        rd2.Read()
                        ' Ordinals 0, 2, 4, 5, 6 and 9 line up with dated, vchno, cucode,
                        ' particular, debit and remark in the insert column list used by
                        ' Button1_Click.
                        dated.Value = rd2.Item(0)
                        ' Setting brarovo switches Save and Delete into edit mode for this
                        ' voucher, and its Tag keeps the party the voucher was saved under.
                        brarovo.Text = rd2.Item(2)
                        brarovo.Tag = rd2.Item(4)
                        cucode.Text = rd2.Item(4)
                        partyname.Text = rd2.Item(5)
                        ' The stored debit is shown in the current culture's currency format, as
                        ' amount_KeyDown does after entry.
                        amount.Text = FormatCurrency(rd2.Item(6))
                        remark.Text = rd2.Item(9)

                        rd2.Close()
                        partyname.Focus()
                    End If
                End If
                cn2.Close()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If
        ' Backspace in an empty voucher field returns to the date and puts the next free number
        ' back, so the field is never left empty.
        If vchno.Text = "" Then
            If e.KeyCode = Keys.Back Then
                dated.Focus()
                Dim pname1 As String = Application.StartupPath + "\data.mdb"

                Dim cn2 As New OleDbConnection
                Dim cmd2 As New OleDbCommand
                Dim rd2 As OleDbDataReader
                cmd2.Connection = cn2
                cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
                cn2.Open()
                Dim vchno1 As Long
                cmd2.CommandText = "select max(vchno1) from drcr"
                rd2 = cmd2.ExecuteReader
                rd2.Read()
                If IsDBNull(rd2.Item(0)) Then
                    vchno1 = 0
                Else
                    vchno1 = rd2.Item(0)
                End If
                rd2.Close()
                vchno.Text = vchno1 + 1
                cn2.Close()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub vchno_KeyUp(sender As Object, e As KeyEventArgs) Handles vchno.KeyUp
        ' This runs only when vellalin1's text is exactly "1". It then loads the voucher typed in
        ' vchno without asking.
        If vellalin1.Text = "1" Then
            Dim pname1 As String = Application.StartupPath + "\data.mdb"

            Dim cn2 As New OleDbConnection
            Dim cmd2 As New OleDbCommand
            Dim rd2 As OleDbDataReader
            cmd2.Connection = cn2
            cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
            cn2.Open()

            cmd2.CommandText = "select * from drcr where vchno=?"
            cmd2.Parameters.AddWithValue("?", vchno.Text)
            rd2 = cmd2.ExecuteReader
            ' When no row matches, the fields keep their values and brarovo is not set, but focus
            ' still moves to the party field.
            If rd2.Read() Then
                dated.Value = rd2.Item(0)
                brarovo.Text = rd2.Item(2)
                brarovo.Tag = rd2.Item(4)
                cucode.Text = rd2.Item(4)
                partyname.Text = rd2.Item(5)
                amount.Text = FormatCurrency(rd2.Item(6))
                remark.Text = rd2.Item(9)
            End If
            rd2.Close()
            partyname.Focus()
            cn2.Close()
        End If
    End Sub

    Private Sub vchno_LostFocus(sender As Object, e As EventArgs) Handles vchno.LostFocus
        vchno.BackColor = Color.Silver
        vchno.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Tab only checks that the text is numeric; unlike Enter, it does not look for an existing
    ''' voucher.
    ''' </summary>
    Private Sub vchno_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles vchno.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            If IsNumeric(vchno.Text) Then
                partyname.Focus()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If
    End Sub

    Private Sub partyname_TextChanged(sender As Object, e As EventArgs) Handles partyname.TextChanged

    End Sub

    Private Sub partyname_GotFocus(sender As Object, e As EventArgs) Handles partyname.GotFocus
        partyname.BackColor = Color.Maroon
        partyname.ForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Down opens the party grid and moves focus into it so a match can be picked with the arrow
    ''' keys.
    ''' </summary>
    Private Sub partyname_KeyDown(sender As Object, e As KeyEventArgs) Handles partyname.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.Down
                    e.Handled = True
                    ptemp2.Visible = True
                    temp2.Focus()
            End Select


        Catch ex As Exception

        End Try
        If e.KeyCode = Keys.Enter Then
            Try
                Dim totcount As Long
                ' The loop only counts rows, so totcount ends equal to temp2.RowCount.
                For i = 0 To temp2.RowCount - 1
                    totcount = totcount + 1
                Next
                ' A single match is taken straight from the grid; with several or none, focus
                ' moves to the grid. Any error, for example when no row is selected, is caught and
                ' focus stays put.
                If totcount = 1 Then
                    cucode.Text = temp2.SelectedRows(0).Cells(0).Value
                    partyname.Text = temp2.SelectedRows(0).Cells(1).Value
                    ptemp2.Visible = False
                    amount.Focus()
                Else
                    temp2.Focus()
                End If

            Catch ex As Exception

            End Try
        End If
        ' Backspace in an empty party field steps back to the voucher number.
        If partyname.Text = "" Then
            If e.KeyCode = Keys.Back Then
                vchno.Focus()

            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Every key release re-runs the party search and rebinds the grid. The typed text is wrapped
    ''' in % wildcards and matched against code, name and contact number, so "ram" finds any row
    ''' containing it in any of the three. OleDb binds ? by position, which is why the same value is
    ''' added three times.
    ''' </summary>
    Private Sub partyname_KeyUp(sender As Object, e As KeyEventArgs) Handles partyname.KeyUp
        ptemp2.Visible = True
        Dim pname1 As String = Application.StartupPath + "\data.mdb"

        Dim cn2 As New OleDbConnection
        Dim cmd2 As New OleDbCommand
        Dim rd2 As OleDbDataReader
        cmd2.Connection = cn2
        cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
        cn2.Open()
        Dim dt1 As New DataTable
        dt1.Columns.Add(New DataColumn("ID", typrString))
        dt1.Columns.Add(New DataColumn("Party Name", typrString))
        dt1.Columns.Add(New DataColumn("ContactNo", typrString))
        Dim nr As DataRow
        cmd2.CommandText = "select * from ledgerdetail where cucode like ? or lname like ? or contactno like ?  order by lname"
        cmd2.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmd2.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmd2.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        rd2 = cmd2.ExecuteReader()
        While (rd2.Read())
            nr = dt1.NewRow()
            ' Only the first three reader columns are copied, by ordinal, into the ID, Party Name
            ' and ContactNo columns.
            nr("ID") = rd2.Item(0)
            nr("Party Name") = rd2.Item(1)
            nr("ContactNo") = rd2.Item(2)
            dt1.Rows.Add(nr)

        End While
        rd2.Close()
        ' Replacing the DataSource drops the previous result list on each search.
        temp2.DataSource = dt1
        cn2.Close()

    End Sub

    Private Sub partyname_LostFocus(sender As Object, e As EventArgs) Handles partyname.LostFocus
        partyname.BackColor = Color.Silver
        partyname.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Tab is taken as input here but partyname_KeyDown has no Tab case, so Tab does not leave the
    ''' party field.
    ''' </summary>
    Private Sub partyname_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles partyname.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True

        End If
    End Sub

    Private Sub temp2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles temp2.CellContentClick

    End Sub

    ''' <summary>
    ''' Up on the first grid row returns to the party text box, Enter takes the selected party,
    ''' Backspace closes the grid and Escape closes the form.
    ''' </summary>
    Private Sub temp2_KeyDown(sender As Object, e As KeyEventArgs) Handles temp2.KeyDown
        Try
            ' With an empty grid CurrentRow is Nothing; the exception is caught, so Up just does
            ' nothing.
            If temp2.CurrentRow.Index = 0 Then
                Select Case e.KeyCode
                    Case Keys.Up
                        e.Handled = True
                        partyname.Focus()
                End Select
            End If

        Catch ex As Exception

        End Try
        If e.KeyCode = Keys.Enter Then
            Try
                ' Cells 0 and 1 are the ID and Party Name columns of the lookup table.
                cucode.Text = temp2.SelectedRows(0).Cells(0).Value
                partyname.Text = temp2.SelectedRows(0).Cells(1).Value
                ptemp2.Visible = False
                amount.Focus()
            Catch ex As Exception

            End Try
        End If
        If e.KeyCode = Keys.Back Then
            ptemp2.Visible = False
            partyname.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub amount_TextChanged(sender As Object, e As EventArgs) Handles amount.TextChanged

    End Sub

    Private Sub amount_GotFocus(sender As Object, e As EventArgs) Handles amount.GotFocus
        ptemp2.Visible = False
        amount.BackColor = Color.Maroon
        amount.ForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Enter accepts a numeric amount and rewrites it with FormatCurrency, for example 1500 becomes
    ''' the culture's currency symbol with 1,500.00. Anything else is rejected and focus stays in
    ''' the field.
    ''' </summary>
    Private Sub amount_KeyDown(sender As Object, e As KeyEventArgs) Handles amount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(amount.Text) Then
                Dim a As Decimal = amount.Text
                amount.Text = FormatCurrency(a)
                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
        ' Backspace in an empty amount field steps back to the party name.
        If amount.Text = "" Then
            If e.KeyCode = Keys.Back Then
                partyname.Focus()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub amount_KeyUp(sender As Object, e As KeyEventArgs) Handles amount.KeyUp

    End Sub

    Private Sub amount_LostFocus(sender As Object, e As EventArgs) Handles amount.LostFocus
        amount.BackColor = Color.Silver
        amount.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Tab does the same validation and formatting as Enter.
    ''' </summary>
    Private Sub amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles amount.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            If IsNumeric(amount.Text) Then
                Dim a As Decimal = amount.Text
                amount.Text = FormatCurrency(a)
                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
    End Sub

    Private Sub remark_TextChanged(sender As Object, e As EventArgs) Handles remark.TextChanged

    End Sub

    Private Sub remark_GotFocus(sender As Object, e As EventArgs) Handles remark.GotFocus
        remark.BackColor = Color.Maroon
        remark.ForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Enter in the remark field moves straight to the Save button; the remark is not validated.
    ''' </summary>
    Private Sub remark_KeyDown(sender As Object, e As KeyEventArgs) Handles remark.KeyDown
        If e.KeyCode = Keys.Enter Then

            Button1.Focus()
        End If
        If remark.Text = "" Then
            If e.KeyCode = Keys.Back Then
                amount.Focus()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub remark_KeyUp(sender As Object, e As KeyEventArgs) Handles remark.KeyUp

    End Sub

    Private Sub remark_LostFocus(sender As Object, e As EventArgs) Handles remark.LostFocus
        remark.BackColor = Color.Silver
        remark.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Tab leaves the remark for the Save button, as Enter does.
    ''' </summary>
    Private Sub remark_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles remark.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            Button1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saves the current entry. If brarovo holds a voucher number, the entry was loaded for
    ''' editing, so its old row is deleted and then inserted again. An empty brarovo means a new
    ''' entry.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim answer As Object
        answer = MsgBox("Do You Want To Save And Edit ? ", MsgBoxStyle.YesNo)
        If answer = MsgBoxResult.No Then

        Else
            Dim pname1 As String = Application.StartupPath + "\data.mdb"

            Dim cn2 As New OleDbConnection
            Dim cmd2 As New OleDbCommand
            Dim rd2 As OleDbDataReader
            cmd2.Connection = cn2
            cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
            cn2.Open()
            Dim vchno1 As Long
            ' In new-entry mode the voucher number is recalculated at save time and overwrites
            ' whatever was typed: with a maximum of 41 the row is saved as 42 even if 50 was
            ' entered.
            If brarovo.Text = "" Then
                cmd2.CommandText = "select max(vchno1) from drcr"
                rd2 = cmd2.ExecuteReader
                rd2.Read()
                If IsDBNull(rd2.Item(0)) Then
                    vchno1 = 0
                Else
                    vchno1 = rd2.Item(0)
                End If
                rd2.Close()
                vchno.Text = vchno1 + 1
            Else
                ' The row to replace is matched on the party code and the voucher number that
                ' were loaded, whichever party is picked now, and the loaded party is then
                ' recalculated without it.
                cmd2.CommandText = "delete from drcr where  cucode=? and vchno=?"
                cmd2.Parameters.AddWithValue("?", brarovo.Tag)
                cmd2.Parameters.AddWithValue("?", brarovo.Text)
                cmd2.ExecuteNonQuery()
                DashBoard.balcalculateclass(brarovo.Tag)
            End If
            ' The delete branch left two parameters behind; clearing them keeps the eleven
            ' positional ? values of the insert in the right order.
            cmd2.Parameters.Clear()
            cmd2.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark,vchno1)values(?,?,?,?,?,?,?,?,?,?,?)"
            ' The date is stored as text, and the same string goes into both dated and dated1.
            cmd2.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd2.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd2.Parameters.AddWithValue("?", vchno.Text)
            cmd2.Parameters.AddWithValue("?", vchtype.Text)
            cmd2.Parameters.AddWithValue("?", cucode.Text)
            cmd2.Parameters.AddWithValue("?", partyname.Text)
            ' The amount text, already currency-formatted, goes into debit, while credit and
            ' balance are written as "0".
            cmd2.Parameters.AddWithValue("?", amount.Text)
            cmd2.Parameters.AddWithValue("?", "0")
            cmd2.Parameters.AddWithValue("?", "0")
            cmd2.Parameters.AddWithValue("?", remark.Text)
            ' The voucher number is written to both vchno and vchno1; lookups match vchno and
            ' next-number queries read max(vchno1).
            cmd2.Parameters.AddWithValue("?", vchno.Text)
            cmd2.ExecuteNonQuery()
            cmd2.Parameters.Clear()
            ' After the insert the next number is recalculated so the form is ready for a new
            ' voucher.
            cmd2.CommandText = "select max(vchno1) from drcr"
            rd2 = cmd2.ExecuteReader
            rd2.Read()
            If IsDBNull(rd2.Item(0)) Then
                vchno1 = 0
            Else
                vchno1 = rd2.Item(0)
            End If
            rd2.Close()
            vchno.Text = vchno1 + 1
            partyname.Text = ""
            remark.Text = ""
            amount.Text = "0.00"
            dated.Focus()

            cn2.Close()
            ' These calls run before cucode is cleared below, so they receive the party just
            ' saved. In edit mode the party originally loaded was already recalculated after its
            ' row was deleted.
            DashBoard.balcalculateclass(cucode.Text)
            DashBoard.drcrgridclass(cucode.Text)

            cucode.Text = ""
            ' Clearing brarovo returns the form to new-entry mode. brarovo.Tag is left as it was,
            ' but it is only read while brarovo.Text is not empty.
            brarovo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Without a loaded voucher (brarovo empty), nothing is deleted and only the next number is
    ''' refreshed.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim answer As Object
        answer = MsgBox("Do You Want To Delete ? ", MsgBoxStyle.YesNo)
        If answer = MsgBoxResult.No Then

        Else
            Dim pname1 As String = Application.StartupPath + "\data.mdb"

            Dim cn2 As New OleDbConnection
            Dim cmd2 As New OleDbCommand
            Dim rd2 As OleDbDataReader
            cmd2.Connection = cn2
            cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & pname1 & "';Jet OLEDB:Database Password="
            cn2.Open()
            Dim vchno1 As Long
            ' With nothing loaded there is no row to remove, so only the number is refreshed here
            ' and again below.
            If brarovo.Text = "" Then
                cmd2.CommandText = "select max(vchno1) from drcr"
                rd2 = cmd2.ExecuteReader
                rd2.Read()
                If IsDBNull(rd2.Item(0)) Then
                    vchno1 = 0
                Else
                    vchno1 = rd2.Item(0)
                End If
                rd2.Close()
                vchno.Text = vchno1 + 1
            Else
                ' The loaded voucher is removed by the same code and number pair Save uses when
                ' replacing a row.
                cmd2.CommandText = "delete from drcr where  cucode=? and vchno=?"
                cmd2.Parameters.AddWithValue("?", brarovo.Tag)
                cmd2.Parameters.AddWithValue("?", brarovo.Text)
                cmd2.ExecuteNonQuery()
                ' Clearing the parameters after the delete leaves the following max query with an
                ' empty parameter collection.
                cmd2.Parameters.Clear()
                DashBoard.balcalculateclass(brarovo.Tag)
            End If

            cmd2.CommandText = "select max(vchno1) from drcr"
            rd2 = cmd2.ExecuteReader
            rd2.Read()
            If IsDBNull(rd2.Item(0)) Then
                vchno1 = 0
            Else
                vchno1 = rd2.Item(0)
            End If
            rd2.Close()
            vchno.Text = vchno1 + 1
            partyname.Text = ""
            remark.Text = ""
            amount.Text = "0.00"
            dated.Focus()

            cn2.Close()
            ' cucode still holds the loaded or picked party at this point, so its balance and grid
            ' are refreshed before the field is cleared.
            DashBoard.balcalculateclass(cucode.Text)
            DashBoard.drcrgridclass(cucode.Text)

            cucode.Text = ""
            brarovo.Text = ""
        End If
    End Sub
End Class
