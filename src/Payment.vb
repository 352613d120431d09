' Enters debit vouchers into the drcr table of the data.mdb Access database next to the
' executable, and reopens, resaves or deletes one by its number. Enter or Tab moves focus forward
' from the date to the number, party, amount, remark and save button, and Backspace in an empty
' box moves it back one step. Each key release in the party box reruns a search of ledgerdetail
' and fills the temp2 grid with the results. brarovo holds the form's mode: empty means a new
' voucher; otherwise it holds the loaded voucher's number, with its party code in Tag, and Button1
' and Button2 use these to replace or remove that voucher. Each handler that uses the database
' opens its own connection and closes it before it returns.
Imports System.Data.OleDb

Public Class Payment
    ''' <summary>
    ''' Column type shared by the three text columns of the party lookup table built in
    ''' partyname_KeyUp.
    ''' </summary>
    Dim typrString As Type = Type.GetType("System.String")
    Private Sub Payment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An empty brarovo puts the form in new-voucher mode, so Save inserts a new row and Delete
        ' only refreshes the number.
        brarovo.Text = ""
        dated.Value = Date.Today
        Dim mypath As String = Application.StartupPath + "\data.mdb"
        Dim mycon As New OleDbConnection
        Dim myh As New OleDbCommand
        myh.Connection = mycon
        mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
        mycon.Open()
        ' The proposed number is max(vchno1) plus one. An empty table returns NULL, read as 0, so
        ' the first voucher is 1; a maximum of 41 proposes 42.
        myh.CommandText = "select max(vchno1) from drcr"
        Dim mydr As OleDbDataReader = myh.ExecuteReader
        mydr.Read()
        Dim vch As Int64
        If (IsDBNull(mydr(0))) Then
            vch = 0
        Else
            vch = mydr(0)
        End If
        mydr.Close()

        vchno.Text = vch + 1
        mycon.Close()
        ' The party list stays hidden until the party box is used.
        ptemp2.Visible = False
    End Sub
    'Date Start


    Private Sub dated_ValueChanged(sender As Object, e As EventArgs) Handles dated.ValueChanged

    End Sub

    ''' <summary>
    ''' Enter moves on to the number and Escape closes the form, as in the other input boxes.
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
    ''' Marking Tab as an input key bypasses the form's default tab order, so focus goes wherever
    ''' this handler sends it.
    ''' </summary>
    Private Sub dated_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dated.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            vchno.Focus()
        End If
    End Sub

    'Date End 
    'Vch No Start
    Private Sub vchno_TextChanged(sender As Object, e As EventArgs) Handles vchno.TextChanged

    End Sub

    ''' <summary>
    ''' Each input box turns maroon with white text while it has focus and goes back to silver with
    ''' black text when it loses focus.
    ''' </summary>
    Private Sub vchno_GotFocus(sender As Object, e As EventArgs) Handles vchno.GotFocus
        vchno.BackColor = Color.Maroon
        vchno.ForeColor = Color.White
        ptemp2.Visible = False
    End Sub

    Private Sub vchno_KeyDown(sender As Object, e As KeyEventArgs) Handles vchno.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only a numeric number is looked up; any other text is rejected and focus stays in
            ' the box.
            If IsNumeric(vchno.Text) Then
                Dim mypath As String = Application.StartupPath + "\data.mdb"
                Dim mycon As New OleDbConnection
                Dim myh As New OleDbCommand
                myh.Connection = mycon
                mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
                mycon.Open()
                myh.CommandText = "select vchno from drcr where vchno=?"
                myh.Parameters.AddWithValue("@vchno", vchno.Text)
                Dim vch As String
                ' ExecuteScalar returns Nothing when no row matches, and Nothing equals an empty
                ' string in Visual Basic, so an unused number takes the new-voucher branch.
                vch = myh.ExecuteScalar()
                If vch = "" Then
                    brarovo.Text = ""
                    partyname.Focus()
                Else
                    Dim dd = MsgBox("This Voucher No Already Do You Want To Edit ? ", MsgBoxStyle.YesNo)
                    If dd = vbNo Then
                        brarovo.Text = ""
                        vchno.Focus()
                    Else
                        ' Only the query text changes; the @vchno parameter added above stays on
                        ' the command, so this read filters by the same number.
                        myh.CommandText = "select * from drcr where vchno=?"
                        Dim mydr As OleDbDataReader = myh.ExecuteReader
                        mydr.Read()
                        ' Columns are read by position. If the table follows the column order of
                        ' the insert in Button1_Click, 0 is dated, 2 vchno, 4 cucode, 5
                        ' particular, 6 debit and 9 remark.
                        dated.Value = mydr(0)
                        ' A non-empty brarovo makes Save and Delete act on this stored voucher
                        ' instead of a new one, and its Tag keeps the party it was saved under.
                        brarovo.Text = mydr(2)
                        brarovo.Tag = mydr(4)
                        cucode.Text = mydr(4)
                        partyname.Text = mydr(5)
                        ' The debit is shown in the current culture's currency format, the same
                        ' format amount_KeyDown gives to typed values.
                        amount.Text = FormatCurrency(mydr(6))
                        remark.Text = mydr(9)

                        mydr.Close()
                        partyname.Focus()
                    End If

                End If
                mycon.Close()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If


        ' Backspace in an empty number box steps back to the date and refills the box with the
        ' next free number, so the box is not left empty. The Enter branch above runs first within
        ' the same key press.
        If vchno.Text = "" Then
            If e.KeyCode = Keys.Back Then
                dated.Focus()
                Dim mypath As String = Application.StartupPath + "\data.mdb"
                Dim mycon As New OleDbConnection
                Dim myh As New OleDbCommand
                myh.Connection = mycon
                mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
                mycon.Open()
                myh.CommandText = "select max(vchno1) from drcr"
                Dim mydr As OleDbDataReader = myh.ExecuteReader
                mydr.Read()
                Dim vch As Int64
                If (IsDBNull(mydr(0))) Then
                    vch = 0
                Else
                    vch = mydr(0)
                End If
                mydr.Close()

                vchno.Text = vch + 1
                mycon.Close()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub vchno_KeyUp(sender As Object, e As KeyEventArgs) Handles vchno.KeyUp
        ' Reloads only when vellalin1 shows "1", and looks the voucher up by vchno1 rather than
        ' vchno.
        If vellalin1.Text = "1" Then
            Dim mypath As String = Application.StartupPath + "\data.mdb"
            Dim mycon As New OleDbConnection
            Dim myh As New OleDbCommand
            myh.Connection = mycon
            mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
            mycon.Open()




            ' Only the first matching row is loaded. With no match the fields keep their values,
            ' but focus still moves to the party box.
            myh.CommandText = "select * from drcr where vchno1=?"
            myh.Parameters.AddWithValue("@vchno1", vchno.Text)
            Dim mydr As OleDbDataReader = myh.ExecuteReader
            If mydr.Read() Then
                dated.Value = mydr(0)
                brarovo.Text = mydr(2)
                brarovo.Tag = mydr(4)
                cucode.Text = mydr(4)
                partyname.Text = mydr(5)
                amount.Text = FormatCurrency(mydr(6))

                remark.Text = mydr(9)
            End If

            mydr.Close()
            partyname.Focus()

            mycon.Close()
        End If

    End Sub

    Private Sub vchno_LostFocus(sender As Object, e As EventArgs) Handles vchno.LostFocus
        vchno.BackColor = Color.Silver
        vchno.ForeColor = Color.Black
    End Sub

    Private Sub vchno_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles vchno.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            If IsNumeric(vchno.Text) Then
                partyname.Focus()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If

        End If
    End Sub

    'Vch No End
    'Party Name Start
    Private Sub partyname_TextChanged(sender As Object, e As EventArgs) Handles partyname.TextChanged

    End Sub

    Private Sub partyname_GotFocus(sender As Object, e As EventArgs) Handles partyname.GotFocus
        partyname.BackColor = Color.Maroon
        partyname.ForeColor = Color.White
    End Sub

    Private Sub partyname_KeyDown(sender As Object, e As KeyEventArgs) Handles partyname.KeyDown

        Try

            ' Down arrow opens the party list and gives it focus; the key is marked handled so the
            ' text box does not also process it.
            Select Case e.KeyCode
                Case Keys.Down
                    e.Handled = True
                    ptemp2.Visible = True
                    temp2.Focus()

            End Select
        Catch ex As Exception

        End Try
        Dim totcount As Int64
        If e.KeyCode = Keys.Enter Then
            Try
                ' The loop leaves totcount equal to temp2.RowCount. With exactly one matching
                ' party it is taken directly; otherwise focus moves to the grid so the user can
                ' choose one.
                For i As Integer = 0 To temp2.RowCount - 1
                    totcount += 1
                Next
                If totcount = 1 Then
                    ' Column 0 holds the party code and column 1 the name, as laid out in
                    ' partyname_KeyUp. Any exception here, such as no selected row, is swallowed
                    ' and the fields stay unchanged.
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
        ' Backspace in an empty party box steps back to the voucher number.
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
    ''' Every key release reruns the search, so the grid always matches the current text. For
    ''' example, typing ra lists each ledger row whose code, name or contact number contains ra,
    ''' ordered by name.
    ''' </summary>
    Private Sub partyname_KeyUp(sender As Object, e As KeyEventArgs) Handles partyname.KeyUp
        ptemp2.Visible = True

        Dim mypath As String = Application.StartupPath + "\data.mdb"
        Dim mycon As New OleDbConnection
        Dim myh As New OleDbCommand
        myh.Connection = mycon
        mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
        mycon.Open()
        'Data Table
        Dim mydr As OleDbDataReader
        Dim dt1 As New DataTable
        dt1.Columns.Add(New DataColumn("ID", typrString))

        dt1.Columns.Add(New DataColumn("Party Name", typrString))
        dt1.Columns.Add(New DataColumn("ContactNo", typrString))

        'temp view
        myh.CommandText = "select * from ledgerdetail where cucode like ? or lname like ? or contactno like ?  order by lname"
        ' OleDb binds the ? placeholders by position, so these three parameters must be added in
        ' this order. With an empty box the pattern becomes %%, which matches every row.
        myh.Parameters.AddWithValue("@cucode", "%" & partyname.Text & "%")
        myh.Parameters.AddWithValue("@lname", "%" & partyname.Text & "%")
        myh.Parameters.AddWithValue("@contactno", "%" & partyname.Text & "%")
        mydr = myh.ExecuteReader
        Dim dr As DataRow
        'Starting Grid Values
        Do While mydr.Read
            dr = dt1.NewRow
            ' The first three ledgerdetail columns are copied by position into ID, Party Name and
            ' ContactNo.
            dr("ID") = mydr(0)

            dr("Party Name") = mydr(1)
            dr("ContactNo") = mydr(2)

            dt1.Rows.Add(dr)
        Loop
        'Ending Values
        mydr.Close()
        temp2.DataSource = dt1
        mycon.Close()
    End Sub

    Private Sub partyname_LostFocus(sender As Object, e As EventArgs) Handles partyname.LostFocus
        partyname.BackColor = Color.Silver
        partyname.ForeColor = Color.Black
    End Sub


    ''' <summary>
    ''' Tab is kept as an input key, but neither this handler nor partyname_KeyDown moves focus on
    ''' it, so Tab does not leave the party box.
    ''' </summary>
    Private Sub partyname_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles partyname.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True

        End If
    End Sub

    Private Sub temp2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles temp2.CellContentClick

    End Sub

    Private Sub temp2_KeyDown(sender As Object, e As KeyEventArgs) Handles temp2.KeyDown
        Try

            ' Up on the first row returns focus to the party box. If there is no current row the
            ' exception is ignored.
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
                ' Enter copies the selected party's code and name, hides the list and moves on to
                ' the amount.
                cucode.Text = temp2.SelectedRows(0).Cells(0).Value
                partyname.Text = temp2.SelectedRows(0).Cells(1).Value


                ptemp2.Visible = False
                amount.Focus()
            Catch ex As Exception

            End Try


        End If
        ' Backspace hides the list and returns to the party box for more typing.
        If e.KeyCode = Keys.Back Then
            ptemp2.Visible = False
            partyname.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim rr = MsgBox("Do You Want To Delete ? ", MsgBoxStyle.YesNo)
        If rr = vbNo Then
            Exit Sub
        End If
        Dim mypath As String = Application.StartupPath + "\data.mdb"
        Dim mycon As New OleDbConnection
        Dim myh As New OleDbCommand
        myh.Connection = mycon
        mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
        mycon.Open()
        ' With no voucher loaded, nothing is deleted and the number is only refreshed. Otherwise
        ' only rows matching both the party code and the number loaded are removed.
        If brarovo.Text = "" Then
            myh.CommandText = "select max(vchno1) from drcr"
            Dim mydr As OleDbDataReader = myh.ExecuteReader
            mydr.Read()
            Dim vch As Int64
            If (IsDBNull(mydr(0))) Then
                vch = 0
            Else
                vch = mydr(0)
            End If
            mydr.Close()

            vchno.Text = vch + 1
        Else
            myh.CommandText = "delete from drcr where  cucode=? and vchno=?"
            ' Tag and Text hold the party and number the voucher was loaded with, so the stored
            ' rows are deleted even if the party was changed on screen.
            myh.Parameters.AddWithValue("@cucode", brarovo.Tag)
            myh.Parameters.AddWithValue("@vchno", brarovo.Text)
            myh.ExecuteNonQuery()
            ' The same command is reused, and OleDb binds ? by position, so leftover parameters
            ' would bind wrongly in the next statement.
            myh.Parameters.Clear()
            ' The party the voucher was stored under goes to DashBoard.balcalculateclass after its
            ' rows are removed.
            DashBoard.balcalculateclass(brarovo.Tag)

        End If

        ' Whichever branch ran, the next number is recomputed and the fields are reset for a fresh
        ' voucher.
        myh.CommandText = "select max(vchno1) from drcr"
        Dim mydr1 As OleDbDataReader = myh.ExecuteReader
        mydr1.Read()
        Dim novch As Int64
        If (IsDBNull(mydr1(0))) Then
            novch = 0
        Else
            novch = mydr1(0)
        End If
        mydr1.Close()

        vchno.Text = novch + 1
        partyname.Text = ""
        remark.Text = ""
        amount.Text = "0.00"


        dated.Focus()
        mycon.Close()
        ' These calls read cucode.Text before it is cleared two lines below, so they must stay
        ' above the reset.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
        ' Clearing brarovo puts the form back in new-voucher mode.
        brarovo.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Saving is delete-then-insert: a loaded voucher's old rows are removed by party and
        ' number, and the screen values are inserted as a new row, so an edit is never an in-place
        ' update.
        Dim nn = MsgBox("Do You Want To Save And Edit ? ", MsgBoxStyle.YesNo)
        If nn = vbNo Then
            Exit Sub
        End If
        Dim mypath As String = Application.StartupPath + "\data.mdb"
        Dim mycon As New OleDbConnection
        Dim myh As New OleDbCommand
        myh.Connection = mycon
        mycon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & mypath & "';Jet OLEDB:Database Password="
        mycon.Open()
        If brarovo.Text = "" Then
            myh.CommandText = "select max(vchno1) from drcr"
            Dim mydr As OleDbDataReader = myh.ExecuteReader
            mydr.Read()
            Dim vch As Int64
            If (IsDBNull(mydr(0))) Then
                vch = 0
            Else
                vch = mydr(0)
            End If
            mydr.Close()

            ' For a new voucher the typed number is replaced by the next free one before the
            ' insert. With a maximum of 41 the row is saved as 42, whatever was typed.
            vchno.Text = vch + 1
        Else
            myh.CommandText = "delete from drcr where  cucode=? and vchno=?"
            myh.Parameters.AddWithValue("@cucode", brarovo.Tag)
            myh.Parameters.AddWithValue("@vchno", brarovo.Text)
            myh.ExecuteNonQuery()
            myh.Parameters.Clear()
            DashBoard.balcalculateclass(brarovo.Tag)

        End If

        myh.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark,vchno1)values(?,?,?,?,?,?,?,?,?,?,?)"
        ' The date is stored as text in both dated and dated1, the amount as its displayed
        ' currency text in debit, credit and balance as 0, and the number in both vchno and
        ' vchno1.
        myh.Parameters.AddWithValue("@dated", CStr(dated.Value))
        myh.Parameters.AddWithValue("@dated1", CStr(dated.Value))
        myh.Parameters.AddWithValue("@vchno", vchno.Text)
        myh.Parameters.AddWithValue("@vchtype", vchtype.Text)
        myh.Parameters.AddWithValue("@cucode", cucode.Text)
        myh.Parameters.AddWithValue("@particular", partyname.Text)
        myh.Parameters.AddWithValue("@debit", amount.Text)
        myh.Parameters.AddWithValue("@credit", "0")
        myh.Parameters.AddWithValue("@balance", "0")
        myh.Parameters.AddWithValue("@remark", remark.Text)
        myh.Parameters.AddWithValue("@vchno1", vchno.Text)

        myh.ExecuteNonQuery()
        myh.Parameters.Clear()
        ' The next number is recomputed after the insert, so saving voucher 42 proposes 43.
        myh.CommandText = "select max(vchno1) from drcr"
        Dim mydr1 As OleDbDataReader = myh.ExecuteReader
        mydr1.Read()
        Dim novch As Int64
        If (IsDBNull(mydr1(0))) Then
            novch = 0
        Else
            novch = mydr1(0)
        End If
        mydr1.Close()

        vchno.Text = novch + 1
        partyname.Text = ""
        remark.Text = ""
        amount.Text = "0.00"


        dated.Focus()
        mycon.Close()
        ' cucode.Text still holds the party just saved, so these calls get the new party, while
        ' the call above got the old party from Tag.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
        brarovo.Text = ""
    End Sub

    Private Sub cucode_Click(sender As Object, e As EventArgs) Handles cucode.Click

    End Sub


    Private Sub amount_TextChanged(sender As Object, e As EventArgs) Handles amount.TextChanged

    End Sub

    Private Sub amount_GotFocus(sender As Object, e As EventArgs) Handles amount.GotFocus
        ptemp2.Visible = False
        amount.BackColor = Color.Maroon
        amount.ForeColor = Color.White

    End Sub

    Private Sub amount_KeyDown(sender As Object, e As KeyEventArgs) Handles amount.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Numeric text is converted to Decimal and shown in currency format before focus moves
            ' to the remark; other text is rejected and focus stays here.
            If IsNumeric(amount.Text) Then
                Dim ffcurr As Decimal = amount.Text
                amount.Text = FormatCurrency(ffcurr)

                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
        ' Backspace in an empty amount box steps back to the party box.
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

    Private Sub amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles amount.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            ' Tab applies the same check and formatting as Enter in amount_KeyDown.
            If IsNumeric(amount.Text) Then
                Dim ffcurr As Decimal = amount.Text
                amount.Text = FormatCurrency(ffcurr)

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

    Private Sub remark_KeyDown(sender As Object, e As KeyEventArgs) Handles remark.KeyDown
        ' Enter in the remark moves focus to Button1, ready to save.
        If e.KeyCode = Keys.Enter Then
            Button1.Focus()
        End If
        ' Backspace in an empty remark box steps back to the amount.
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

    Private Sub remark_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles remark.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True

            ' Tab also moves focus to Button1.
            Button1.Focus()
        End If
    End Sub
End Class
