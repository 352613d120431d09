' A data-entry form that records purchase vouchers against a party in the Access file data.mdb in
' the application's startup folder. Every handler that touches the database opens its own Jet
' connection, runs its queries and closes it again. Input is keyboard-driven. Enter or Tab moves
' from the date to the voucher number, party, party grid, amount, remark and Save button.
' Backspace in an empty field steps back, and Escape closes the form. A non-empty jatin switches
' Save and Delete from new-voucher mode to replacing or removing the voucher loaded from drcr.
' After either action, DashBoard is called with the party code.
Imports System.Data.OleDb

Public Class Purchase
    Dim typrString As Type
    ''' <summary>
    ''' typrString is set before InitializeComponent and gives the column type of the party search
    ''' table.
    ''' </summary>
    Public Sub New()
        typrString = Type.GetType("System.String")
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Private Sub Purchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing jatin starts the form in new-voucher mode.
        jatin.Text = ""
        dated.Value = Date.Today
        Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

        Dim locd As New OleDb.OleDbConnection
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = locd
        ' This connection string is repeated in every handler below, so moving or protecting the
        ' database means changing each copy.
        locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
        locd.Open()
        ' Numbering reads vchno1, not vchno. Save writes the same text to both, so for rows saved
        ' here they agree.
        cmmd.CommandText = "select max(vchno1) from drcr"
        Dim drd As OleDbDataReader = cmmd.ExecuteReader
        drd.Read()
        Dim vch As Int64
        ' MAX over an empty drcr returns DBNull, so the count starts from 0 and the first voucher
        ' proposed is 1.
        If IsDBNull(drd.Item(0)) = True Then
            vch = 0
        Else
            vch = drd.Item(0)
        End If
        drd.Close()
        ' For example, if the highest vchno1 is 41, the field shows 42. The Int64 sum is converted
        ' to text implicitly.
        vchno.Text = vch + 1
        locd.Close()
        ' The party grid stays hidden until the party field is typed in or Down is pressed.
        ptemp2.Visible = False
    End Sub


    Private Sub dated_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dated.ValueChanged

    End Sub

    Private Sub dated_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dated.KeyDown
        ' Enter moves on to the voucher number, and Escape closes the form without saving.
        If e.KeyCode = Keys.Enter Then
            vchno.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub dated_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dated.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            ' Marking Tab as an input key keeps the default tab order from moving focus, so focus
            ' goes to vchno explicitly.
            e.IsInputKey = True
            vchno.Focus()
        End If
    End Sub

    Private Sub vchno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vchno.TextChanged

    End Sub

    Private Sub vchno_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vchno.GotFocus
        vchno.BackColor = Color.Maroon
        vchno.ForeColor = Color.White
        ' Coming back to the voucher number hides any open party grid.
        ptemp2.Visible = False
    End Sub

    Private Sub vchno_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles vchno.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only numeric text is looked up. Anything else shows a message and keeps focus here.
            If IsNumeric(vchno.Text) Then
                Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

                Dim locd As New OleDb.OleDbConnection
                Dim cmmd As New OleDb.OleDbCommand
                cmmd.Connection = locd
                locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
                locd.Open()
                cmmd.CommandText = "select vchno from drcr where vchno=?"
                cmmd.Parameters.AddWithValue("?", vchno.Text)
                ' ExecuteScalar returns Nothing when no drcr row has this number. In VB, Nothing
                ' compared with "" is equal, so the test below treats a missing voucher as new.
                Dim vch As String = cmmd.ExecuteScalar()
                If vch = "" Then
                    jatin.Text = ""
                    partyname.Focus()
                Else
                    Dim kishoresir As Object
                    kishoresir = MsgBox("This Voucher No Already Do You Want To Edit ? ", MsgBoxStyle.YesNo)
                    ' Declining the edit clears jatin, so the form stays in new-voucher mode and
                    ' the number can be retyped.
                    If kishoresir = vbNo Then
                        jatin.Text = ""
                        vchno.Focus()
                    Else
                        ' The command is reused with its voucher parameter still bound, because
                        ' Parameters was not cleared.
                        cmmd.CommandText = "select * from drcr where vchno=?"
                        Dim drd As OleDbDataReader
                        drd = cmmd.ExecuteReader
                        drd.Read()
                        ' Only the first matching row is read. Fields are taken by position (0, 2,
                        ' 4, 5, 7, 9), so adding or reordering drcr columns would load the wrong
                        ' values.
                        dated.Value = drd.Item(0)
                        ' A non-empty jatin marks the form as editing this voucher number, and its
                        ' Tag keeps the party it was saved under. Save and Delete use both to find
                        ' the row to remove, whichever party is picked afterwards.
                        jatin.Text = drd.Item(2)
                        jatin.Tag = drd.Item(4)
                        cucode.Text = drd.Item(4)
                        partyname.Text = drd.Item(5)
                        ' Column 7 is where Save writes the amount, and it is shown here in
                        ' currency format.
                        amount.Text = FormatCurrency(drd.Item(7))
                        remark.Text = drd.Item(9)
                        drd.Close()
                        partyname.Focus()
                    End If
                End If
                locd.Close()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If
        ' Backspace in an empty voucher field returns to the date and refills the next free
        ' number, computed the same way as on load.
        If vchno.Text = "" Then
            If e.KeyCode = Keys.Back Then
                dated.Focus()
                Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

                Dim locd As New OleDb.OleDbConnection
                Dim cmmd As New OleDb.OleDbCommand
                cmmd.Connection = locd
                locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
                locd.Open()
                cmmd.CommandText = "select max(vchno1) from drcr"
                Dim drd As OleDbDataReader = cmmd.ExecuteReader
                drd.Read()
                Dim vch As Int64
                If IsDBNull(drd.Item(0)) = True Then
                    vch = 0
                Else
                    vch = drd.Item(0)
                End If
                drd.Close()
                vchno.Text = vch + 1
                locd.Close()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub vchno_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles vchno.KeyUp
        ' This runs only when sakshi1 holds "1". Each key release then loads the voucher matching
        ' the current text, with no confirmation prompt.
        If sakshi1.Text = "1" Then
            Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

            Dim locd As New OleDb.OleDbConnection
            Dim cmmd As New OleDb.OleDbCommand
            cmmd.Connection = locd
            locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
            locd.Open()
            cmmd.CommandText = "select * from drcr where vchno=?"
            cmmd.Parameters.AddWithValue("?", vchno.Text)
            Dim drd As OleDbDataReader
            drd = cmmd.ExecuteReader
            ' When no row matches, the fields keep their current values, but focus still moves to
            ' the party field.
            If drd.Read() Then
                dated.Value = drd.Item(0)
                jatin.Text = drd.Item(2)
                jatin.Tag = drd.Item(4)
                cucode.Text = drd.Item(4)
                partyname.Text = drd.Item(5)
                amount.Text = FormatCurrency(drd.Item(7))
                remark.Text = drd.Item(9)
            End If
            drd.Close()
            partyname.Focus()
            locd.Close()
        End If
    End Sub

    Private Sub vchno_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vchno.LostFocus
        vchno.BackColor = Color.Silver
        vchno.ForeColor = Color.Black
    End Sub

    Private Sub vchno_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles vchno.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            ' Tab checks only that the text is numeric. Unlike Enter, it does not look for an
            ' existing voucher.
            If IsNumeric(vchno.Text) Then
                partyname.Focus()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If
    End Sub

    Private Sub partyname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles partyname.TextChanged

    End Sub

    Private Sub partyname_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles partyname.GotFocus
        partyname.BackColor = Color.Maroon
        partyname.ForeColor = Color.White

    End Sub

    Private Sub partyname_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles partyname.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Down
                    ' Setting Handled stops the text box from acting on Down, so the key only
                    ' opens the grid and moves focus to it.
                    e.Handled = True
                    ptemp2.Visible = True
                    temp2.Focus()
            End Select
        Catch ex As Exception

        End Try


        Dim totcount As Int64
        If e.KeyCode = Keys.Enter Then
            Try
                ' After this loop, totcount equals temp2.RowCount.
                For ini = 0 To temp2.RowCount - 1
                    totcount = totcount + 1
                Next
                ' A single match is taken at once. With zero or several rows, focus goes to the
                ' grid so the user can choose.
                If totcount = 1 Then
                    ' Cell 0 is the ID and cell 1 the party name, as built by the search in KeyUp.
                    ' If no row is selected, the exception is caught and nothing changes.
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


        ' Backspace in an empty party field returns to the voucher number.
        If partyname.Text = "" Then
            If e.KeyCode = Keys.Back Then
                vchno.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub partyname_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles partyname.KeyUp
        ' Every key release, including Enter and arrow keys, shows the grid and rebuilds the
        ' search from scratch.
        ptemp2.Visible = True

        Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location
        Dim locd As New OleDb.OleDbConnection
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = locd
        locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
        locd.Open()
        Dim drd As OleDbDataReader

        Dim dt As DataTable = New DataTable

        dt.Columns.Add(New DataColumn("ID", typrString))
        dt.Columns.Add(New DataColumn("Party Name", typrString))
        dt.Columns.Add(New DataColumn("ContactNo", typrString))

        ' OleDb parameters are positional, so the same pattern is bound three times, once for each
        ' placeholder. Typing "ra" searches for "%ra%" in the code, name and contact number.
        cmmd.CommandText = "select * from ledgerdetail where cucode like ? or lname like ? or contactno like ?  order by lname"
        cmmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")



        Dim dr As DataRow

        drd = cmmd.ExecuteReader
        While drd.Read()
            dr = dt.NewRow()
            ' The first three ledgerdetail columns are copied by position into ID, Party Name and
            ' ContactNo. Changing that table's column order changes what the grid shows and what
            ' is picked as cucode.
            dr("ID") = drd.Item(0)
            dr("Party Name") = drd.Item(1)
            dr("ContactNo") = drd.Item(2)
            dt.Rows.Add(dr)
        End While
        drd.Close()
        temp2.DataSource = dt
        locd.Close()
    End Sub


    Private Sub partyname_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles partyname.LostFocus
        partyname.BackColor = Color.Silver
        partyname.ForeColor = Color.Black
    End Sub

    Private Sub partyname_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles partyname.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            ' Tab is only marked as an input key, and KeyDown has no Tab branch, so Tab does not
            ' leave the party field. Moving on is done with Enter or the grid.
            e.IsInputKey = True
        End If
    End Sub

   

    Private Sub remark_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles remark.TextChanged

    End Sub

    Private Sub remark_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles remark.GotFocus
        remark.BackColor = Color.Maroon
        remark.ForeColor = Color.White
    End Sub

    Private Sub remark_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles remark.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the remark moves to the Save button.
            Button1.Focus()
        End If
        If remark.Text = "" Then
            ' Backspace in an empty remark steps back to the amount.
            If e.KeyCode = Keys.Back Then
                amount.Focus()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub remark_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles remark.KeyUp
    End Sub

    Private Sub remark_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles remark.LostFocus
        remark.BackColor = Color.Silver
        remark.ForeColor = Color.Black
    End Sub

    Private Sub remark_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles remark.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            Button1.Focus()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim kishoresir As Object
        kishoresir = MsgBox("Do You Want To Save And Edit ? ", MsgBoxStyle.YesNo)
        ' Answering No leaves the form and database untouched.
        If kishoresir = vbNo Then
            Exit Sub
        End If
        Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

        Dim locd As New OleDb.OleDbConnection
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = locd
        locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
        locd.Open()
        ' In new-voucher mode, the number is recomputed just before the insert and overwrites
        ' whatever was typed. For example, typing 7 when the highest vchno1 is 41 saves the
        ' voucher as 42.
        If jatin.Text = "" Then
            cmmd.CommandText = "select max(vchno1) from drcr"
            Dim drd As OleDbDataReader
            drd = cmmd.ExecuteReader
            drd.Read()
            Dim vch As Int64
            If IsDBNull(drd.Item(0)) = True Then
                vch = 0
            Else
                vch = drd.Item(0)
            End If
            drd.Close()
            vchno.Text = vch + 1
        Else
            ' Editing replaces rather than updates: the old row, matched by the party code and the
            ' voucher number it was loaded with (jatin's Tag and text), is deleted, its party's
            ' balances are recalculated without it, and the insert below writes the new values.
            cmmd.CommandText = "delete from drcr where  cucode=? and vchno=?"
            cmmd.Parameters.AddWithValue("?", jatin.Tag)
            cmmd.Parameters.AddWithValue("?", jatin.Text)
            cmmd.ExecuteNonQuery()
            cmmd.Parameters.Clear()
            ' The balance of the party the voucher was loaded under is refreshed here. This
            ' matters if a different party is saved below.
            DashBoard.balcalculateclass(jatin.Tag)
        End If
        cmmd.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark,vchno1)values(?,?,?,?,?,?,?,?,?,?,?)"
        ' The date is sent as text in the current culture's format and is written to both dated
        ' and dated1.
        cmmd.Parameters.AddWithValue("?", CStr(dated.Value))
        cmmd.Parameters.AddWithValue("?", CStr(dated.Value))
        cmmd.Parameters.AddWithValue("?", vchno.Text)
        cmmd.Parameters.AddWithValue("?", vchtype.Text)
        cmmd.Parameters.AddWithValue("?", cucode.Text)
        cmmd.Parameters.AddWithValue("?", partyname.Text)
        ' Debit and balance are written as "0", and the amount goes into credit as the
        ' currency-formatted text from the amount field.
        cmmd.Parameters.AddWithValue("?", "0")
        cmmd.Parameters.AddWithValue("?", amount.Text)
        cmmd.Parameters.AddWithValue("?", "0")
        cmmd.Parameters.AddWithValue("?", remark.Text)
        ' vchno1 gets the same text as vchno, so later MAX queries count this voucher.
        cmmd.Parameters.AddWithValue("?", vchno.Text)
        cmmd.ExecuteNonQuery()
        cmmd.Parameters.Clear()
        ' The next free number is read again after the insert, so the form is ready for the
        ' following voucher.
        cmmd.CommandText = "select max(vchno1) from drcr"
        Dim drd2 As OleDbDataReader
        drd2 = cmmd.ExecuteReader
        drd2.Read()
        Dim novch As Int64
        If IsDBNull(drd2.Item(0)) = True Then
            novch = 0
        Else
            novch = drd2.Item(0)
        End If
        drd2.Close()
        vchno.Text = novch + 1
        partyname.Text = ""
        remark.Text = ""
        amount.Text = "0.00"
        ' Clearing jatin returns the form to new-voucher mode.
        jatin.Text = ""
        dated.Focus()
        locd.Close()
        ' cucode still holds the saved party here, so both DashBoard calls must come before it is
        ' cleared.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim kishoresir As Object
        kishoresir = MsgBox("Do You Want To Delete ? ", MsgBoxStyle.YesNo)
        If kishoresir = vbNo Then
            Exit Sub
        End If
        Dim locinv As String = Application.StartupPath & "\data.mdb" 'Client Location

        Dim locd As New OleDb.OleDbConnection
        Dim cmmd As New OleDb.OleDbCommand
        cmmd.Connection = locd
        locd.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & locinv & "';Jet OLEDB:Database Password="
        locd.Open()
        ' With nothing loaded, Delete removes no row and only refreshes the proposed voucher
        ' number.
        If jatin.Text = "" Then
            cmmd.CommandText = "select max(vchno1) from drcr"
            Dim drd As OleDbDataReader
            drd = cmmd.ExecuteReader
            drd.Read()
            Dim vch As Int64
            If IsDBNull(drd.Item(0)) = True Then
                vch = 0
            Else
                vch = drd.Item(0)
            End If
            drd.Close()
            vchno.Text = vch + 1
        Else
            ' The row is matched by the party and voucher number captured when it was loaded, not
            ' by the fields currently on screen.
            cmmd.CommandText = "delete from drcr where  cucode=? and vchno=?"
            cmmd.Parameters.AddWithValue("?", jatin.Tag)
            cmmd.Parameters.AddWithValue("?", jatin.Text)
            cmmd.ExecuteNonQuery()
            cmmd.Parameters.Clear()
            DashBoard.balcalculateclass(jatin.Tag)
        End If
        cmmd.CommandText = "select max(vchno1) from drcr"
        Dim drd2 As OleDbDataReader
        drd2 = cmmd.ExecuteReader
        drd2.Read()
        Dim novch As Int64
        If IsDBNull(drd2.Item(0)) = True Then
            novch = 0
        Else
            novch = drd2.Item(0)
        End If
        drd2.Close()
        ' The next free number is read after any deletion, so deleting the highest voucher lets
        ' its number be proposed again.
        vchno.Text = novch + 1
        partyname.Text = ""
        remark.Text = ""
        amount.Text = "0.00"
        jatin.Text = ""
        dated.Focus()
        locd.Close()
        ' These calls use the party now in cucode, which may differ from jatin.Tag if the party
        ' was changed after loading.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
    End Sub

    Private Sub temp2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles temp2.CellContentClick

    End Sub

    Private Sub temp2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles temp2.KeyDown

        Try

            ' Up on the first grid row returns to the party field. If there is no current row, the
            ' exception is caught and ignored.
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
                ' Enter copies the selected row's ID and party name into the form, hides the grid
                ' and moves on to the amount.
                cucode.Text = temp2.SelectedRows(0).Cells(0).Value
                partyname.Text = temp2.SelectedRows(0).Cells(1).Value
                ptemp2.Visible = False
                amount.Focus()
            Catch ex As Exception

            End Try


        End If

        ' Backspace leaves the grid without choosing a party.
        If e.KeyCode = Keys.Back Then
            ptemp2.Visible = False
            partyname.Focus()
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub amount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles amount.TextChanged

    End Sub

    Private Sub amount_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles amount.GotFocus
        ' Reaching the amount hides the party grid, whichever way focus arrived.
        ptemp2.Visible = False
        amount.BackColor = Color.Maroon
        amount.ForeColor = Color.White
    End Sub

    Private Sub amount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles amount.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Valid input is converted to Decimal and shown in the current culture's currency
            ' format, so 1250 becomes 1,250.00 with the local currency symbol. That formatted text
            ' is what Save writes.
            If IsNumeric(amount.Text) Then
                Dim am As Decimal = amount.Text
                amount.Text = FormatCurrency(am)
                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
        ' Backspace in an empty amount steps back to the party field.
        If amount.Text = "" Then
            If e.KeyCode = Keys.Back Then
                partyname.Focus()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub amount_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles amount.KeyUp
    End Sub

    Private Sub amount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles amount.LostFocus
        amount.BackColor = Color.Silver
        amount.ForeColor = Color.Black
    End Sub
    Private Sub amount_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles amount.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
            ' Tab applies the same check and formatting as Enter before moving to the remark.
            If IsNumeric(amount.Text) Then
                Dim am As Decimal = amount.Text
                amount.Text = FormatCurrency(am)
                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
    End Sub
End Class
