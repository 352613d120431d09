Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the program's forms as a user would: each test runs on a thread of its own, so it gets its
' own default instances of the forms, on a new data.mdb, with the dashboard open as the program
' starts it. Under the test host, the program's folder (Application.StartupPath) is the host's:
' data.sql is copied there.
Module Ui
    Public ReadOnly Folder As String = Application.StartupPath

    Public ReadOnly Property Forms As Global.QuavaVo.My.MyProject.MyForms
        Get
            Return Global.QuavaVo.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Try
                    File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql"), Path.Combine(Folder, "data.sql"), True)
                    File.Delete(Path.Combine(Folder, "data.mdb"))
                    Forms.DashBoard.Show()
                    test()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Raise(control As Control, handler As String, args As EventArgs)
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {args})
    End Sub

    ' The key pressed and released in the control.
    Public Sub Press(control As Control, key As Keys)
        Raise(control, "OnKeyDown", New KeyEventArgs(key))
        Raise(control, "OnKeyUp", New KeyEventArgs(key))
    End Sub

    ' Typed into the box a letter at a time, each key released.
    Public Sub Type(box As Control, text As String)
        For Each letter As Char In text
            box.Text &= letter
            Raise(box, "OnKeyUp", New KeyEventArgs(Keys.A))
        Next
    End Sub

    ' Runs the action, answering each message box it opens with the reply; gives back their texts.
    Public Function Answer(reply As DialogResult, action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    messages.Add(box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box))).First())
                    Dim buttons = box.Controls.OfType(Of Button)
                    If buttons.Any(Function(b) b.Text = reply.ToString()) Then buttons = buttons.Where(Function(b) b.Text = reply.ToString())
                    buttons.First().PerformClick()
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return messages
    End Function

    Public Function Field(form As Form, name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    Public Function Column(grid As DataGridView, name As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(name).Value)).ToArray()
    End Function

    Public Function Money(amount As Decimal) As String
        Return FormatCurrency(amount)
    End Function

    ' Add Party on the dashboard: the name, Enter, the contact, the date and the opening balance,
    ' Enter, Debit or Credit as proposed unless one is chosen, and Save And Edit answered Yes.
    Public Sub AddParty(name As String, opening As String, dated As Date, Optional drcr As String = Nothing, Optional contact As String = "", Optional remark As String = "")
        Forms.DashBoard.Button1.PerformClick()
        Dim form = Forms.Add_Party
        form.partyname.Text = name
        Press(form.partyname, Keys.Enter)
        form.contactno.Text = contact
        form.remark.Text = remark
        form.dated.Value = dated
        form.balance.Text = opening
        Press(form.balance, Keys.Enter)
        If drcr IsNot Nothing Then form.drcr.Text = drcr
        Answer(DialogResult.Yes, Sub() form.Button1.PerformClick())
    End Sub

    ' A voucher form as its dashboard button opens it.
    Public Function OpenVoucher(name As String) As Form
        Dim dash = Forms.DashBoard
        Dim buttons As New Dictionary(Of String, Button) From {{"Purchase", dash.Button2}, {"Sale", dash.Button3}, {"Payment", dash.Button4}, {"Receipt", dash.Button5}}
        buttons(name).PerformClick()
        Return Application.OpenForms(name)
    End Function

    ' The date, Enter on the number, part of the party's name typed and Enter, the amount and Enter,
    ' and Save And Edit answered Yes.
    Public Sub SaveVoucher(form As Form, party As String, amount As String, dated As Date)
        CType(Field(form, "dated"), DateTimePicker).Value = dated
        Press(Field(form, "vchno"), Keys.Enter)
        Type(Field(form, "partyname"), party)
        Press(Field(form, "partyname"), Keys.Enter)
        Field(form, "amount").Text = amount
        Press(Field(form, "amount"), Keys.Enter)
        Answer(DialogResult.Yes, Sub() CType(Field(form, "Button1"), Button).PerformClick())
    End Sub

    ' The dashboard's party row with that name made the current one, as a click on it does. Enter
    ' then also moves the grid on to the next row, so the tests press it on the last one.
    Public Sub SelectParty(name As String)
        Dim temp = Forms.DashBoard.temp
        temp.CurrentCell = temp.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Party Name").Value) = name).Cells(0)
    End Sub

    ' The dashboard's party row with that name clicked: its ledger is shown.
    Public Sub ClickParty(name As String)
        SelectParty(name)
        Raise(Forms.DashBoard.temp, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ' Shift+Enter on the party's dashboard row: the party form opens on its code, and the keys are
    ' released in the code box, where the focus has gone.
    Public Sub OpenParty(name As String)
        SelectParty(name)
        Raise(Forms.DashBoard.temp, "OnKeyDown", New KeyEventArgs(Keys.Enter Or Keys.Shift))
        Raise(Forms.Add_Party.cucode, "OnKeyUp", New KeyEventArgs(Keys.Enter Or Keys.Shift))
    End Sub

    ' A row of cells as a CSV file holds it.
    Public Function Row(ParamArray cells() As String) As String
        Return String.Join(",", cells.Select(Function(c) If(c.Contains(",") OrElse c.Contains(""""), """" & c.Replace("""", """""") & """", c)))
    End Function

    ' The rows of the workbook that the action exports, as the stand-in for Excel writes them.
    Public Function Book(action As Action) As String()
        For Each old In Directory.GetFiles(Folder, "Book*.csv")
            File.Delete(old)
        Next
        action()
        Return File.ReadAllLines(Directory.GetFiles(Folder, "Book*.csv").Single())
    End Function

    Public Function Query(sql As String) As Object
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Folder, "data.mdb"))
            connection.Open()
            Using command As New SqliteCommand(sql, connection)
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function
End Module
