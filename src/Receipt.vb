' Runs a receipt entry form over the drcr table in data.mdb, which sits in the application's
' startup folder. It proposes the next voucher number, lets the user pick a party from
' ledgerdetail through a search grid, and saves or deletes one drcr row per voucher. Keyboard
' handlers move focus through dated, vchno, partyname, amount, remark and Button1 in that order;
' Backspace in an empty field steps back and Escape closes the form. Form state lives in the
' controls themselves, with an empty brarovo meaning a new voucher. Every handler opens and closes
' its own Jet connection, and after a save or delete the form resets and DashBoard recalculates
' and redisplays the affected party.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing

Public Class Receipt
    ''' <summary>
    ''' The String type given to each DataColumn in partyname_KeyUp, so all three columns of the
    ''' search grid are typed as text.
    ''' </summary>
    Dim typrString As Type = System.Type.GetType("System.String")
    ''' <summary>
    ''' Starts the form in new-voucher mode: brarovo is cleared, the date is set to today, and vchno
    ''' is proposed as max(vchno1) + 1. Saves and deletes use the same numbering rule.
    ''' </summary>
    Private Sub Receipt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        brarovo.Text = ""
        dated.Value = Date.Today
        Dim path As String
        path = Application.StartupPath + "\data.mdb"
        Dim cn As OleDbConnection = New OleDbConnection
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        ' The path is wrapped in single quotes inside Data Source, so a startup folder containing
        ' spaces still resolves. Every handler builds this same string.
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

        cn.Open()
        cmd.CommandText = "select max(vchno1) from drcr"
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        reader.Read()
        Dim autono As Long

        ' MAX over an empty drcr returns one row holding NULL rather than no row, so Read always
        ' lands on a row and NULL is mapped to 0. Example: vchno1 values 3 and 7 give 8, and an
        ' empty table gives 1.
        If IsDBNull(reader.Item(0)) Then
            autono = 0
        Else
            autono = reader.Item(0)
        End If

        reader.Close()
        vchno.Text = autono + 1
        cn.Close()
        ' ptemp2 holds the party search grid. It stays hidden until the party field is typed in or
        ' Down is pressed.
        ptemp2.Visible = False
    End Sub

    Private Sub dated_ValueChanged(sender As Object, e As EventArgs) Handles dated.ValueChanged

    End Sub

    Private Sub dated_KeyDown(sender As Object, e As KeyEventArgs) Handles dated.KeyDown
        If e.KeyCode = Keys.Enter Then
            vchno.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marking Tab as an input key stops the default focus navigation, so the handler picks the
    ''' next control itself. The other PreviewKeyDown handlers use the same pattern.
    ''' </summary>
    Private Sub dated_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles dated.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            vchno.Focus()
        End If
    End Sub

    Private Sub vchno_TextChanged(sender As Object, e As EventArgs) Handles vchno.TextChanged

    End Sub

    Private Sub vchno_GotFocus(sender As Object, e As EventArgs) Handles vchno.GotFocus
        vchno.BackColor = Color.Maroon
        vchno.ForeColor = Color.White
        ptemp2.Visible = False
    End Sub

    ''' <summary>
    ''' Enter with a numeric number looks it up: an unused number continues as a new voucher, and a
    ''' used one offers to load that voucher for editing. Backspace in an empty field returns to the
    ''' date and refills the proposed number.
    ''' </summary>
    Private Sub vchno_KeyDown(sender As Object, e As KeyEventArgs) Handles vchno.KeyDown

        If e.KeyCode = Keys.Enter Then
            If IsNumeric(vchno.Text) = True Then
                Dim path As String
                path = Application.StartupPath + "\data.mdb"
                Dim cn As OleDbConnection = New OleDbConnection
                Dim cmd As OleDbCommand = New OleDbCommand
                cmd.Connection = cn
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

                cn.Open()
                Dim reader As OleDbDataReader
                cmd.CommandText = "select vchno from drcr where vchno=?"
                cmd.Parameters.AddWithValue("?", vchno.Text)
                ' ExecuteScalar yields Nothing when no row matches, and VB treats a Nothing string
                ' as equal to "". So a missing voucher and an empty stored number both take the
                ' new-voucher branch.
                Dim checkno As String = cmd.ExecuteScalar
                If checkno = "" Then
                    brarovo.Text = ""
                    partyname.Focus()
                Else
                    Dim a As Object = MsgBox("This Voucher No Already Do You Want To Edit ? ", MsgBoxStyle.YesNo)

                    If a = vbNo Then
                        brarovo.Text = ""
                        vchno.Focus()
                    Else
                        ' The reader reuses the parameter already bound for the existence check,
                        ' so it filters on the same number without a second binding.
                        cmd.CommandText = "select * from drcr where vchno=?"
                        reader = cmd.ExecuteReader
                        reader.Read()
                        ' Fields are read by position: 0 is the date, 2 the voucher number, 4 the
                        ' party code, 5 the party name, 7 the amount and 9 the remark.
                        dated.Value = reader.Item(0)
                        ' Setting brarovo puts the form into edit mode for Save and Delete, and
                        ' its Tag keeps the party the voucher was saved under.
                        brarovo.Text = reader.Item(2)
                        brarovo.Tag = reader.Item(4)
                        cucode.Text = reader.Item(4)
                        partyname.Text = reader.Item(5)
                        ' The amount is shown currency-formatted, the same form amount_KeyDown
                        ' produces on Enter.
                        amount.Text = FormatCurrency(reader.Item(7))
                        remark.Text = reader.Item(9)
                        reader.Close()
                        partyname.Focus()
                    End If

                End If
                cn.Close()
            Else
                MsgBox("Not Valid")
                vchno.Focus()
            End If
        End If

        ' This check runs after the Enter branch and acts only on Backspace while the field is
        ' already empty.
        If vchno.Text = "" Then
            If e.KeyCode = Keys.Back Then
                dated.Focus()

                Dim path As String
                path = Application.StartupPath + "\data.mdb"
                Dim cn As OleDbConnection = New OleDbConnection
                Dim cmd As OleDbCommand = New OleDbCommand
                cmd.Connection = cn
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

                cn.Open()
                cmd.CommandText = "select max(vchno1) from drcr"
                Dim reader As OleDbDataReader = cmd.ExecuteReader

                reader.Read()
                Dim autono As Long

                If IsDBNull(reader.Item(0)) Then
                    autono = 0
                Else
                    autono = reader.Item(0)
                End If

                reader.Close()
                vchno.Text = autono + 1
                cn.Close()

            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub vchno_KeyUp(sender As Object, e As KeyEventArgs) Handles vchno.KeyUp
        ' This runs only while vellalin1 shows "1". It then reloads the voucher on every key
        ' release in vchno.
        If vellalin1.Text = "1" Then
            Dim path As String
            path = Application.StartupPath + "\data.mdb"
            Dim cn As OleDbConnection = New OleDbConnection
            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.Connection = cn
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

            cn.Open()
            cmd.CommandText = "select * from drcr where vchno=?"
            cmd.Parameters.AddWithValue("?", vchno.Text)
            Dim reader As OleDbDataReader = cmd.ExecuteReader
            If reader.Read() Then
                dated.Value = reader.Item(0)
                brarovo.Text = reader.Item(2)
                brarovo.Tag = reader.Item(4)
                cucode.Text = reader.Item(4)
                partyname.Text = reader.Item(5)
                amount.Text = FormatCurrency(reader.Item(7))
                remark.Text = reader.Item(9)
            End If
            reader.Close()
            partyname.Focus()

            cn.Close()

        End If

    End Sub

    Private Sub vchno_LostFocus(sender As Object, e As EventArgs) Handles vchno.LostFocus
        vchno.BackColor = Color.Silver
        vchno.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Tab applies the same numeric check as Enter but only moves on to the party field. It does
    ''' not look up an existing voucher.
    ''' </summary>
    Private Sub vchno_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles vchno.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            If IsNumeric(vchno.Text) = True Then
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
    ''' Down hands the keyboard to the result grid. Enter picks a party directly only when the
    ''' search left exactly one row; otherwise focus goes to the grid so the user can choose. Errors
    ''' such as a missing selection are swallowed, and nothing is filled in.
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
            Dim row As Long
            Try
                Dim count1 As Integer
                count1 = temp2.RowCount - 1
                ' The loop just counts up to RowCount. With RowCount 1 it runs once and row
                ' becomes 1; with RowCount 0 the bound is -1, so the body never runs and row stays
                ' 0.
                For i = 0 To count1
                    row = row + 1

                Next

                If row = 1 Then
                    ' Column 0 is the party code and column 1 the name, matching the ID and Party
                    ' Name columns built in partyname_KeyUp.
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
    ''' The search runs again on every key release, so the grid always reflects the current text.
    ''' </summary>
    Private Sub partyname_KeyUp(sender As Object, e As KeyEventArgs) Handles partyname.KeyUp
        ptemp2.Visible = True

        Dim path As String
        path = Application.StartupPath + "\data.mdb"
        Dim cn As OleDbConnection = New OleDbConnection
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

        cn.Open()
        Dim reader As OleDbDataReader
        Dim temp As DataTable = New DataTable
        temp.Columns.Add(New DataColumn("ID", typrString))
        temp.Columns.Add(New DataColumn("Party Name", typrString))
        temp.Columns.Add(New DataColumn("ContactNo", typrString))
        ' The same text is bound to all three placeholders because Jet OLE DB parameters are
        ' positional. Wrapping the text in % matches it anywhere in the code, name or contact
        ' number. An empty field therefore lists every row where any of those three is non-null.
        cmd.CommandText = "select * from ledgerdetail where cucode like ? or lname like ? or contactno like ?  order by lname"
        cmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        cmd.Parameters.AddWithValue("?", "%" & partyname.Text & "%")
        reader = cmd.ExecuteReader
        Dim temprow As DataRow

        While reader.Read
            temprow = temp.NewRow()
            ' Only the first three positions of each ledgerdetail row are copied: code, name and
            ' contact number.
            temprow("ID") = reader.Item(0)

            temprow("Party Name") = reader.Item(1)
            temprow("ContactNo") = reader.Item(2)
            temp.Rows.Add(temprow)

        End While
        reader.Close()

        ' Replacing DataSource rebuilds the grid from the new table on each search instead of
        ' adding rows to it.
        temp2.DataSource = temp

        cn.Close()
    End Sub

    Private Sub partyname_LostFocus(sender As Object, e As EventArgs) Handles partyname.LostFocus
        partyname.BackColor = Color.Silver
        partyname.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Tab is kept as an input key, but no focus change follows, so Tab leaves focus in the party
    ''' field. The user leaves it through Enter, Down or the grid.
    ''' </summary>
    Private Sub partyname_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles partyname.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True

        End If
    End Sub

    Private Sub temp2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles temp2.CellContentClick

    End Sub

    ''' <summary>
    ''' Up on the first grid row returns to the search text. Enter copies the selected party's code
    ''' and name and moves to the amount. Backspace hides the grid and returns to the search text.
    ''' </summary>
    Private Sub temp2_KeyDown(sender As Object, e As KeyEventArgs) Handles temp2.KeyDown
        Try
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

    ''' <summary>
    ''' Hiding the grid here covers every route into the amount field, including a mouse click.
    ''' </summary>
    Private Sub amount_GotFocus(sender As Object, e As EventArgs) Handles amount.GotFocus
        ptemp2.Visible = False
        amount.BackColor = Color.Maroon
        amount.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Enter accepts only text that IsNumeric approves. The text is converted to Decimal and
    ''' rewritten with FormatCurrency in the current culture, so 1500 becomes a currency string with
    ''' the culture's symbol and decimals.
    ''' </summary>
    Private Sub amount_KeyDown(sender As Object, e As KeyEventArgs) Handles amount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(amount.Text) = True Then
                Dim currency As Decimal
                currency = amount.Text
                amount.Text = FormatCurrency(currency)
                remark.Focus()
            Else
                MsgBox("Not Valid")
                amount.Focus()
            End If
        End If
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
    ''' Tab repeats the validation in amount_KeyDown, so both keys leave the field holding the same
    ''' formatted value.
    ''' </summary>
    Private Sub amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles amount.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            If IsNumeric(amount.Text) = True Then
                Dim currency As Decimal
                currency = amount.Text
                amount.Text = FormatCurrency(currency)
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
    ''' Enter and Tab in the remark both move focus to Button1, whose click handler saves the
    ''' voucher.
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

    Private Sub remark_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles remark.PreviewKeyDown
        If (e.KeyCode = Keys.Tab) Then
            e.IsInputKey = True
            Button1.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then writes the voucher and resets the form for the next entry.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim a As Object = MsgBox("Do You Want To Save And Edit ? ", MsgBoxStyle.YesNo)

        If a = vbNo Then
            Exit Sub
        End If

        Dim path As String
        path = Application.StartupPath + "\data.mdb"
        Dim cn As OleDbConnection = New OleDbConnection
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

        cn.Open()

        ' An empty brarovo means a new voucher. The number is then recomputed as max(vchno1) + 1,
        ' replacing whatever is in vchno, so two saves cannot reuse a number read earlier.
        If brarovo.Text = "" Then
            cmd.CommandText = "select max(vchno1) from drcr"
            Dim reader As OleDbDataReader = cmd.ExecuteReader

            reader.Read()
            Dim autono As Long

            If IsDBNull(reader.Item(0)) Then
                autono = 0
            Else
                autono = reader.Item(0)
            End If

            reader.Close()
            vchno.Text = autono + 1
        Else
            ' Edit mode: the stored row is removed by the original voucher number kept in
            ' brarovo, matched together with the party code it was loaded with (brarovo's Tag),
            ' and that party is recalculated without it. The insert below then writes the edited
            ' values.
            cmd.CommandText = "delete from drcr where  cucode=? and vchno=?"
            cmd.Parameters.AddWithValue("?", brarovo.Tag)
            cmd.Parameters.AddWithValue("?", brarovo.Text)
            cmd.ExecuteNonQuery()
            DashBoard.balcalculateclass(brarovo.Tag)
        End If

        ' Clearing is needed because the edit branch bound two parameters. Jet binds by position,
        ' so leftover parameters would shift every insert value.
        cmd.Parameters.Clear()
        ' The date text goes into both dated and dated1, and the voucher number into both vchno
        ' and vchno1. Debit and balance are written as "0", and the amount text goes into credit.
        ' vchno1 is the column the numbering query reads, so the next proposed number depends on
        ' it being filled here.
        cmd.CommandText = "insert into drcr(dated,dated1,vchno,vchtype,cucode,particular,debit,credit,balance,remark,vchno1)values(?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("?", CStr(dated.Value))
        cmd.Parameters.AddWithValue("?", CStr(dated.Value))
        cmd.Parameters.AddWithValue("?", vchno.Text)
        cmd.Parameters.AddWithValue("?", vchtype.Text)
        cmd.Parameters.AddWithValue("?", cucode.Text)
        cmd.Parameters.AddWithValue("?", partyname.Text)
        cmd.Parameters.AddWithValue("?", "0")
        cmd.Parameters.AddWithValue("?", amount.Text)
        cmd.Parameters.AddWithValue("?", "0")
        cmd.Parameters.AddWithValue("?", remark.Text)
        cmd.Parameters.AddWithValue("?", vchno.Text)
        cmd.ExecuteNonQuery()

        cmd.Parameters.Clear()
        ' Recomputed after the insert, so vchno shows the number after the one just saved. For
        ' example, saving 8 proposes 9.
        cmd.CommandText = "select max(vchno1) from drcr"
        Dim reader1 As OleDbDataReader = cmd.ExecuteReader

        reader1.Read()
        Dim autono1 As Long

        If IsDBNull(reader1.Item(0)) Then
            autono1 = 0
        Else
            autono1 = reader1.Item(0)
        End If

        reader1.Close()
        vchno.Text = autono1 + 1
        partyname.Text = ""
        remark.Text = ""
        amount.Text = "0.00"
        dated.Focus()
        cn.Close()
        ' These calls run before cucode is cleared because they need the party code just saved.
        ' After an edit that changed the party, both the old party and this one are recalculated.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
        ' Clearing brarovo returns the form to new-voucher mode, so the next save inserts without
        ' deleting anything first.
        brarovo.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the voucher currently loaded for editing. In new-voucher mode nothing is deleted;
    ''' the proposed number is refreshed and the form gets the same reset as after a save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim a As Object = MsgBox("Do You Want To Delete ? ", MsgBoxStyle.YesNo)

        If a = vbNo Then
            Exit Sub
        End If

        Dim path As String
        path = Application.StartupPath + "\data.mdb"
        Dim cn As OleDbConnection = New OleDbConnection
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & "'" & path & "'" & ";Jet OLEDB:Database Password="

        cn.Open()
        If brarovo.Text = "" Then
            cmd.CommandText = "select max(vchno1) from drcr"
            Dim reader As OleDbDataReader = cmd.ExecuteReader

            reader.Read()
            Dim autono As Long

            If IsDBNull(reader.Item(0)) Then
                autono = 0
            Else
                autono = reader.Item(0)
            End If

            reader.Close()
            vchno.Text = autono + 1
        Else
            ' This removes the loaded voucher by the original number in brarovo and the party
            ' code it was loaded with, and recalculates that party.
            cmd.CommandText = "delete from drcr where  cucode=? and vchno=?"
            cmd.Parameters.AddWithValue("?", brarovo.Tag)
            cmd.Parameters.AddWithValue("?", brarovo.Text)
            cmd.ExecuteNonQuery()
            DashBoard.balcalculateclass(brarovo.Tag)
        End If

        cmd.Parameters.Clear()
        cmd.CommandText = "select max(vchno1) from drcr"
        Dim reader1 As OleDbDataReader = cmd.ExecuteReader

        reader1.Read()
        Dim autono1 As Long

        If IsDBNull(reader1.Item(0)) Then
            autono1 = 0
        Else
            autono1 = reader1.Item(0)
        End If

        reader1.Close()
        vchno.Text = autono1 + 1
        partyname.Text = ""

        remark.Text = ""
        amount.Text = "0.00"

        dated.Focus()

        cn.Close()
        ' The party still in cucode is recalculated and redisplayed before cucode and brarovo are
        ' cleared.
        DashBoard.balcalculateclass(cucode.Text)
        DashBoard.drcrgridclass(cucode.Text)
        cucode.Text = ""
        brarovo.Text = ""
    End Sub
End Class
