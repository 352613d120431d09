' Adds, edits or deletes a party's ledger record and its opening balance in a Jet Access database
' kept next to the executable. Key handlers walk focus through name, contact, email, address,
' remark, date, amount and side on Enter or Tab, step back on Backspace in an empty field, and
' close the form on Escape. Typing in the code box looks the party up; on a match it fills the
' fields and stores the code in brarovo, which then decides whether Button1 inserts a new party
' under a fresh code or replaces the loaded one. Button1 writes a ledgerdetail row plus an opening
' drcr row, Button2 removes the loaded party from both tables, and both then call into DashBoard.
' There is no shared connection: each handler that touches the database opens and closes its own,
' so the form's controls are the only state carried between handlers.
Imports System.Data.OleDb

Public Class Add_Party

    ''' <summary>
    ''' Clearing brarovo and setting the date to today means a newly opened form always starts as a
    ''' new party with today as its opening date, whatever a previous form left behind.
    ''' </summary>
    Private Sub Add_Party_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An empty brarovo marks new-party mode until cucode_KeyUp loads an existing party.
        brarovo.Text = ""

        dated.Value = Date.Today


    End Sub


    Private Sub partyname_TextChanged(sender As Object, e As EventArgs) Handles partyname.TextChanged

    End Sub

    Private Sub partyname_GotFocus(sender As Object, e As EventArgs) Handles partyname.GotFocus

        ' The focused field turns maroon on white and the LostFocus handler restores silver on
        ' black, so only the field being typed in is highlighted; every editable field repeats
        ' this pair.
        partyname.BackColor = Color.Maroon
        partyname.ForeColor = Color.White
    End Sub

    Private Sub partyname_KeyDown(sender As Object, e As KeyEventArgs) Handles partyname.KeyDown
        ' Enter on the name proposes the next party code and checks whether the name is already in
        ' ledgerdetail before moving on to the contact number.
        If e.KeyCode = Keys.Enter Then
            ' The database path is built from the startup folder, so data.mdb must sit beside the
            ' executable; the same path and connection string are rebuilt in every handler that
            ' reads or writes.
            Dim str1 As String = Application.StartupPath & "\data.mdb"
            Dim con1 As New OleDbConnection
            Dim cmd1 As New OleDbCommand
            cmd1.Connection = con1
            con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & str1 & "';Jet OLEDB:Database Password="
            con1.Open()

            ' cucode1 is filled with the same value as cucode by the save, so its maximum gives
            ' the highest code issued so far.
            cmd1.CommandText = "select max(cucode1) from ledgerdetail"

            Dim dr As OleDbDataReader = cmd1.ExecuteReader
            dr.Read()
            Dim maxcode As Long
            ' An empty table gives DBNull, so the proposed code becomes 1; if the highest stored
            ' code is 41 the box shows 42.
            If IsDBNull(dr(0)) = True Then
                maxcode = 0
            Else
                maxcode = dr(0)
            End If
            dr.Close()
            cucode.Text = maxcode + 1
            ' The name must match exactly; OleDb binds the ? placeholder by position, so this one
            ' parameter fills it.
            cmd1.CommandText = "select lname from ledgerdetail where lname=?"
            cmd1.Parameters.AddWithValue("?", partyname.Text)

            Dim lname As String
            ' ExecuteScalar returns Nothing when no row matches, and VB's string = treats Nothing
            ' as equal to "", so a new name passes without a message.
            lname = cmd1.ExecuteScalar()
            If lname = "" Then
            Else
                MsgBox("This Party Already Exits")
                partyname.Focus()
            End If

            con1.Close()
            contactno.Focus()
        End If



        ' The name is the first field, so Backspace in an empty name has nowhere earlier to go and
        ' focus stays here.
        If partyname.Text = "" Then
            If e.KeyCode = Keys.Back Then
                partyname.Focus()
            End If
        End If

        ' Escape closes the form without saving anything typed so far.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If


    End Sub

    Private Sub partyname_KeyUp(sender As Object, e As KeyEventArgs) Handles partyname.KeyUp

    End Sub

    Private Sub partyname_LostFocus(sender As Object, e As EventArgs) Handles partyname.LostFocus

        partyname.BackColor = Color.Silver
        partyname.ForeColor = Color.Black
    End Sub

    Private Sub partyname_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles partyname.PreviewKeyDown
        ' Tab on the name does the same code proposal and duplicate check as Enter.
        If e.KeyCode = Keys.Tab Then

            ' Marking Tab as an input key stops the form's own Tab navigation, so the Focus call
            ' in this handler picks the next field instead of the tab order.
            e.IsInputKey = True
            Dim str1 As String = Application.StartupPath & "\data.mdb"
            Dim con1 As New OleDbConnection
            Dim cmd1 As New OleDbCommand
            cmd1.Connection = con1
            con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & str1 & "';Jet OLEDB:Database Password="
            con1.Open()

            cmd1.CommandText = "select max(cucode1) from ledgerdetail"

            Dim dr As OleDbDataReader = cmd1.ExecuteReader
            dr.Read()
            Dim maxcode As Long
            If IsDBNull(dr(0)) = True Then
                maxcode = 0
            Else
                maxcode = dr(0)
            End If
            dr.Close()
            cucode.Text = maxcode + 1
            cmd1.CommandText = "select lname from ledgerdetail where lname=?"
            cmd1.Parameters.AddWithValue("?", partyname.Text)

            Dim lname As String
            lname = cmd1.ExecuteScalar()
            If lname = "" Then
            Else
                MsgBox("This Party Already Exits")
                partyname.Focus()
            End If

            con1.Close()
            contactno.Focus()
        End If
    End Sub

    Private Sub contactno_TextChanged(sender As Object, e As EventArgs) Handles contactno.TextChanged

    End Sub

    Private Sub contactno_GotFocus(sender As Object, e As EventArgs) Handles contactno.GotFocus
        contactno.BackColor = Color.Maroon
        contactno.ForeColor = Color.White
    End Sub

    Private Sub contactno_KeyDown(sender As Object, e As KeyEventArgs) Handles contactno.KeyDown
        If e.KeyCode = Keys.Enter Then
            email.Focus()
        End If

        ' Backspace in an empty field moves back to the previous field; email, address, remark and
        ' drcr follow the same pattern with their own predecessor.
        If contactno.Text = "" Then
            If e.KeyCode = Keys.Back Then
                partyname.Focus()
            End If
        End If


        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub contactno_KeyUp(sender As Object, e As KeyEventArgs) Handles contactno.KeyUp

    End Sub

    Private Sub contactno_LostFocus(sender As Object, e As EventArgs) Handles contactno.LostFocus
        contactno.BackColor = Color.Silver
        contactno.ForeColor = Color.Black
    End Sub

    Private Sub contactno_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles contactno.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            ' Tab follows the same forward order as Enter, here from contact number to email.
            email.Focus()
        End If
    End Sub

    Private Sub email_TextChanged(sender As Object, e As EventArgs) Handles email.TextChanged

    End Sub

    Private Sub email_GotFocus(sender As Object, e As EventArgs) Handles email.GotFocus
        email.BackColor = Color.Maroon
        email.ForeColor = Color.White
    End Sub

    Private Sub email_KeyDown(sender As Object, e As KeyEventArgs) Handles email.KeyDown
        If e.KeyCode = Keys.Enter Then
            address.Focus()
        End If

        If email.Text = "" Then
            If e.KeyCode = Keys.Back Then
                contactno.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub email_LostFocus(sender As Object, e As EventArgs) Handles email.LostFocus

        email.BackColor = Color.Silver
        email.ForeColor = Color.Black
    End Sub

    Private Sub email_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles email.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            address.Focus()
        End If

    End Sub

    Private Sub address_TextChanged(sender As Object, e As EventArgs) Handles address.TextChanged

    End Sub

    Private Sub address_GotFocus(sender As Object, e As EventArgs) Handles address.GotFocus
        address.BackColor = Color.Maroon
        address.ForeColor = Color.White
    End Sub

    Private Sub address_KeyDown(sender As Object, e As KeyEventArgs) Handles address.KeyDown
        If e.KeyCode = Keys.Enter Then

            remark.Focus()
        End If

        If address.Text = "" Then
            If e.KeyCode = Keys.Back Then
                email.Focus()
            End If
        End If


        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub address_LostFocus(sender As Object, e As EventArgs) Handles address.LostFocus
        address.BackColor = Color.Silver
        address.ForeColor = Color.Black
    End Sub

    Private Sub address_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles address.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            remark.Focus()
        End If
    End Sub

    Private Sub remark_TextChanged(sender As Object, e As EventArgs) Handles remark.TextChanged

    End Sub

    Private Sub remark_GotFocus(sender As Object, e As EventArgs) Handles remark.GotFocus
        remark.BackColor = Color.Maroon
        remark.ForeColor = Color.White
    End Sub

    Private Sub remark_KeyDown(sender As Object, e As KeyEventArgs) Handles remark.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' From the remark, Enter moves to the opening date picker.
            dated.Focus()
        End If

        If remark.Text = "" Then
            If e.KeyCode = Keys.Back Then
                address.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub remark_LostFocus(sender As Object, e As EventArgs) Handles remark.LostFocus
        remark.BackColor = Color.Silver
        remark.ForeColor = Color.Black
    End Sub

    Private Sub remark_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles remark.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            dated.Focus()
        End If
    End Sub

    Private Sub dated_ValueChanged(sender As Object, e As EventArgs) Handles dated.ValueChanged

    End Sub

    ''' <summary>
    ''' The date picker has no Backspace step; it only moves forward to the amount or closes on
    ''' Escape.
    ''' </summary>
    Private Sub dated_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dated.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            balance.Focus()
        End If
    End Sub

    Private Sub dated_KeyDown(sender As Object, e As KeyEventArgs) Handles dated.KeyDown
        If e.KeyCode = Keys.Enter Then

            balance.Focus()

        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub balance_TextChanged(sender As Object, e As EventArgs) Handles balance.TextChanged

    End Sub

    Private Sub balance_GotFocus(sender As Object, e As EventArgs) Handles balance.GotFocus
        balance.BackColor = Color.Maroon
        balance.ForeColor = Color.White
    End Sub

    Private Sub balance_KeyDown(sender As Object, e As KeyEventArgs) Handles balance.KeyDown
        ' Enter on the amount validates it, rewrites it as currency and picks the side from its
        ' sign before moving to drcr.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(balance.Text) = True Then
                ' IsNumeric has already accepted the text, so the implicit conversion to Decimal
                ' is expected to succeed.
                Dim am As Decimal = balance.Text
                ' FormatCurrency replaces the typed number with a currency string in the current
                ' culture, and that string is what the save later writes to both tables.
                balance.Text = FormatCurrency(am)
                ' Typing 150 selects Debit, while -75 or 0 selects Credit, matching the rule
                ' cucode_KeyUp uses when it loads a party.
                If (am > 0) Then
                    drcr.Text = "Debit"
                Else
                    drcr.Text = "Credit"
                End If
                drcr.Focus()
            Else
                MsgBox("Not Valid")
                balance.Focus()
            End If

        End If


        ' Backspace in an empty amount fills 0.00 and moves forward to drcr rather than back to
        ' the date.
        If balance.Text = "" Then
            If e.KeyCode = Keys.Back Then
                balance.Text = "0.00"
                drcr.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub balance_LostFocus(sender As Object, e As EventArgs) Handles balance.LostFocus
        balance.BackColor = Color.Silver
        balance.ForeColor = Color.Black
    End Sub

    Private Sub balance_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles balance.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            ' Unlike Enter, Tab formats the amount but leaves drcr as it was, so the side must be
            ' checked by hand.
            If IsNumeric(balance.Text) = True Then
                Dim am As Decimal = balance.Text
                balance.Text = FormatCurrency(am)
                drcr.Focus()
            Else
                MsgBox("Not Valid")
                balance.Focus()
            End If


        End If


    End Sub

    Private Sub drcr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drcr.SelectedIndexChanged

    End Sub

    Private Sub drcr_GotFocus(sender As Object, e As EventArgs) Handles drcr.GotFocus
        drcr.BackColor = Color.Maroon
        drcr.ForeColor = Color.White
    End Sub

    Private Sub drcr_KeyDown(sender As Object, e As KeyEventArgs) Handles drcr.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Only the exact texts Debit and Credit let focus reach Button1; any other text shows
            ' a message and keeps focus on drcr.
            If drcr.Text = "Debit" Then
                Button1.Focus()
            ElseIf drcr.Text = "Credit" Then
                Button1.Focus()
            Else
                MsgBox("Not Valid DRCR")
                drcr.Focus()
            End If


        End If


        If drcr.Text = "" Then
            If e.KeyCode = Keys.Back Then
                balance.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub drcr_LostFocus(sender As Object, e As EventArgs) Handles drcr.LostFocus
        drcr.BackColor = Color.Silver
        drcr.ForeColor = Color.Black
    End Sub

    Private Sub drcr_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles drcr.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then

            e.IsInputKey = True

            If drcr.Text = "Debit" Then
                Button1.Focus()
            ElseIf drcr.Text = "Credit" Then
                Button1.Focus()
            Else
                MsgBox("Not Valid DRCR")
                drcr.Focus()
            End If


        End If


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Answering No returns before any connection is opened, so nothing is written.
        Dim vl As Object = MsgBox("Do You Want To Save And Edit ? " _
                                 , MsgBoxStyle.YesNo)
        If vl = MsgBoxResult.No Then

            Exit Sub
        End If
        Dim str1 As String = Application.StartupPath & "\data.mdb"

        Dim con1 As New OleDbConnection

        Dim cmd1 As New OleDbCommand


        cmd1.Connection = con1

        con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & str1 & "';Jet OLEDB:Database Password="
        con1.Open()
        ' The side decides which of the two insert sequences runs; any other text falls through to
        ' the message at the end.
        If drcr.Text = "Debit" Then
            ' An empty brarovo means a new party, so a fresh code is taken. A non-empty one holds
            ' the code loaded by cucode_KeyUp, and the save becomes an edit: the old rows are
            ' deleted and then inserted again under that code.
            If brarovo.Text = "" Then
                ' For a new party the code is taken again at save time, so it replaces whatever
                ' the code box shows, including a code proposed earlier by Enter on the name.
                cmd1.CommandText = "select max(cucode1) from ledgerdetail"

                Dim dr As OleDbDataReader = cmd1.ExecuteReader
                dr.Read()
                Dim maxcode As Long

                If IsDBNull(dr(0)) = True Then
                    maxcode = 0
                Else
                    maxcode = dr(0)
                End If
                dr.Close()
                cucode.Text = maxcode + 1
            Else

                ' Only the opening row of drcr (vchno '0') is removed here. Other drcr rows for
                ' this code stay and keep pointing at the same cucode, so the code must not change
                ' on edit, whatever Enter on the name proposed.
                cucode.Text = brarovo.Text
                cmd1.CommandText = "delete from ledgerdetail where cucode=?"
                ' The loaded code, not the box text, chooses the rows to remove, so the rewritten
                ' rows keep their old code.
                cmd1.Parameters.AddWithValue("?", brarovo.Text)
                cmd1.ExecuteNonQuery()
                ' The same command object is reused for every statement, so its parameters must be
                ' cleared or the old value would bind to the next statement's first placeholder.
                cmd1.Parameters.Clear()

                cmd1.CommandText = "delete from drcr where cucode=? and vchno='" & 0 & "'"
                cmd1.Parameters.AddWithValue("?", brarovo.Text)
                cmd1.ExecuteNonQuery()
                cmd1.Parameters.Clear()

            End If

            ' The eight placeholders are bound by position, so the AddWithValue calls must follow
            ' the column list; cucode.Text is added twice, for cucode and for cucode1, which the
            ' max queries read.
            cmd1.CommandText = "insert into ledgerdetail(cucode,lname,contactno,email,address,remark,cucode1,balance)values(?,?,?,?,?,?,?,?)"
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            cmd1.Parameters.AddWithValue("?", partyname.Text)
            cmd1.Parameters.AddWithValue("?", contactno.Text)
            cmd1.Parameters.AddWithValue("?", email.Text)
            cmd1.Parameters.AddWithValue("?", address.Text)
            cmd1.Parameters.AddWithValue("?", remark.Text)
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            ' The balance column receives the currency-formatted text from the amount box, not a
            ' bare number.
            cmd1.Parameters.AddWithValue("?", balance.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()
            ' The Debit and Credit statements differ only in which column gets the balance. Here
            ' it is debit, with credit as '0'. In the Credit branch the two are swapped
            ' and the amount goes in without its sign, so -200 typed as Credit is a credit of 200.
            cmd1.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark)values(?,?,'" & 0 & "','" & "Openning" & "',?,?,?,'" & 0 & "','" & 0 & "',?)"
            ' The opening date is stored as text through CStr, once in dated and once in dated1.
            cmd1.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd1.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            cmd1.Parameters.AddWithValue("?", partyname.Text)
            cmd1.Parameters.AddWithValue("?", balance.Text)
            cmd1.Parameters.AddWithValue("?", remark.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()

            ' The connection is closed before the DashBoard calls, which receive the code just
            ' written.
            con1.Close()
            DashBoard.balcalculateclass(cucode.Text)
            DashBoard.gridclass()
            ' The form closes only after both inserts have run.
            Close()

        ElseIf drcr.Text = "Credit" Then

            ' Code choice for the Credit side works exactly as in the Debit branch: a fresh code
            ' for a new party, or the loaded code with its old rows deleted first.
            If brarovo.Text = "" Then
                cmd1.CommandText = "select max(cucode1) from ledgerdetail"

                Dim dr As OleDbDataReader = cmd1.ExecuteReader
                dr.Read()
                Dim maxcode As Long

                If IsDBNull(dr(0)) = True Then
                    maxcode = 0
                Else
                    maxcode = dr(0)
                End If
                dr.Close()
                cucode.Text = maxcode + 1
            Else
                cucode.Text = brarovo.Text
                cmd1.CommandText = "delete from ledgerdetail where cucode=?"
                cmd1.Parameters.AddWithValue("?", brarovo.Text)
                cmd1.ExecuteNonQuery()
                cmd1.Parameters.Clear()

                cmd1.CommandText = "delete from drcr where cucode=? and vchno='" & 0 & "'"
                cmd1.Parameters.AddWithValue("?", brarovo.Text)
                cmd1.ExecuteNonQuery()
                cmd1.Parameters.Clear()

            End If

            cmd1.CommandText = "insert into ledgerdetail(cucode,lname,contactno,email,address,remark,cucode1,balance)values(?,?,?,?,?,?,?,?)"
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            cmd1.Parameters.AddWithValue("?", partyname.Text)
            cmd1.Parameters.AddWithValue("?", contactno.Text)
            cmd1.Parameters.AddWithValue("?", email.Text)
            cmd1.Parameters.AddWithValue("?", address.Text)
            cmd1.Parameters.AddWithValue("?", remark.Text)
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            cmd1.Parameters.AddWithValue("?", balance.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()

            ' For Credit the amount goes into the credit column with debit set to '0'; the drcr
            ' balance column is written as '0' in both branches.
            cmd1.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark)values(?,?,'" & 0 & "','" & "Openning" & "',?,?,'" & 0 & "',?,'" & 0 & "',?)"
            cmd1.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd1.Parameters.AddWithValue("?", CStr(dated.Value))
            cmd1.Parameters.AddWithValue("?", cucode.Text)
            cmd1.Parameters.AddWithValue("?", partyname.Text)
            ' balance.Text already holds currency text, so CDec reads it back into a number,
            ' Math.Abs drops the sign, and FormatCurrency turns it into currency text again.
            cmd1.Parameters.AddWithValue("?", FormatCurrency(Math.Abs(CDec(balance.Text))))
            cmd1.Parameters.AddWithValue("?", remark.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()

            con1.Close()
            DashBoard.balcalculateclass(cucode.Text)
            DashBoard.gridclass()
            Close()
        Else
            ' With neither side selected nothing is written; the connection opened above is closed
            ' and focus returns to drcr.
            MsgBox("Not Valid DRCR")
            drcr.Focus()
            con1.Close()
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim vl As Object = MsgBox("Do You Want To delete ? " _
                                              , MsgBoxStyle.YesNo)
        ' Answering No leaves both tables untouched and the form open.
        If vl = MsgBoxResult.No Then

            Exit Sub
        End If
        Dim str1 As String = Application.StartupPath & "\data.mdb"

        Dim con1 As New OleDbConnection

        Dim cmd1 As New OleDbCommand


        cmd1.Connection = con1

        con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & str1 & "';Jet OLEDB:Database Password="
        con1.Open()

        ' Rows are removed only when a party has been loaded; otherwise nothing is deleted, yet
        ' the dashboard grid is still refreshed and the form closes.
        If Not brarovo.Text = "" Then
            cmd1.CommandText = "delete from ledgerdetail where  cucode=?"
            cmd1.Parameters.AddWithValue("?", brarovo.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()


            ' Unlike an edit, this removes every drcr row for the code, not just the opening
            ' entry.
            cmd1.CommandText = "delete from drcr where cucode=?  "
            cmd1.Parameters.AddWithValue("?", brarovo.Text)
            cmd1.ExecuteNonQuery()
            cmd1.Parameters.Clear()


        End If

        con1.Close()
        DashBoard.gridclass()
        Me.Close()
    End Sub

    Private Sub cucode_TextChanged(sender As Object, e As EventArgs) Handles cucode.TextChanged

    End Sub

    Private Sub cucode_KeyDown(sender As Object, e As KeyEventArgs) Handles cucode.KeyDown

    End Sub

    ''' <summary>
    ''' The lookup runs on key release, after the key has changed the box's text.
    ''' </summary>
    Private Sub cucode_KeyUp(sender As Object, e As KeyEventArgs) Handles cucode.KeyUp
        Dim str1 As String = Application.StartupPath & "\data.mdb"

        Dim con1 As New OleDbConnection

        Dim cmd1 As New OleDbCommand


        cmd1.Connection = con1

        con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & str1 & "';Jet OLEDB:Database Password="
        con1.Open()


        ' This runs on every key release in the code box, so each keystroke queries the table. A
        ' match switches the form into edit mode by setting brarovo, and a code that matches no
        ' party switches it back to new-party mode.
        cmd1.CommandText = "select * from ledgerdetail where cucode =?"
        ' The code box text is passed as typed, so while typing 12 the table is first queried for
        ' 1 and then for 12.
        cmd1.Parameters.AddWithValue("?", cucode.Text)


        Dim dr As OleDbDataReader


        dr = cmd1.ExecuteReader

        ' The result is kept in found because the reader is closed before the second query and the
        ' flag is tested again after it.
        Dim found As Boolean = dr.Read()
        If found Then
            ' These indexes follow the table's column order from select *.
            brarovo.Text = dr(0)
            partyname.Text = dr(1)
            contactno.Text = dr(2)
            email.Text = dr(3)
            address.Text = dr(4)
            remark.Text = dr(5)
        Else
            ' A miss clears only brarovo; the other fields keep whatever they last showed.
            brarovo.Text = ""
        End If

        ' The reader must be closed before the command is reused, because an open reader keeps the
        ' connection busy.
        dr.Close()
        If found Then
            ' The opening fields come from the party's opening entry (vchno 0), not from
            ' ledgerdetail's balance, which is the running total.
            cmd1.CommandText = "select dated,debit,credit from drcr where cucode=? and vchno=?"
            ' The first query's parameter is still attached to the command, so it is cleared
            ' before the two new ones are added.
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", brarovo.Text)
            ' vchno is passed as the text "0" to match the '0' written by the save's opening
            ' insert.
            cmd1.Parameters.AddWithValue("?", "0")
            dr = cmd1.ExecuteReader
            If dr.Read() Then
                dated.Value = dr(0)
                ' A stored debit of 0 and credit of 300 give -300, shown as Credit; a debit of 500
                ' and credit of 0 give 500, shown as Debit.
                Dim am As Decimal = CDec(dr(1)) - CDec(dr(2))
                balance.Text = FormatCurrency(am)
                ' A debit shows as Debit, and zero or a credit, shown negative, as Credit.
                ' balance_KeyDown uses the same rule, so Enter on the amount keeps the side.
                If am <= 0 Then
                    drcr.Text = "Credit"
                Else
                    drcr.Text = "Debit"
                End If
            End If
            dr.Close()
        End If


        con1.Close()
        If found Then
            ' Focus goes to the name only after a match, so editing a loaded party starts from the
            ' first field.
            partyname.Focus()
        End If

    End Sub
End Class
