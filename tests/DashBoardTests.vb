Imports System.IO

''' <summary>
''' Checks the dashboard's own features on a shared set of entries: the party list and its net
''' balance, search, a party's ledger with running balances, the day book over a date range, the
''' three Excel exports read back as CSV lines, the password change and closing. Entries builds the
''' data, and DayBook calls Entries itself, so a test uses one or the other. The last test starts
''' the built program as a separate process under mono and drives its window with xdotool.
''' </summary>
Public Class DashBoardTests
    Private Shared ReadOnly Jan15 As New Date(2026, 1, 15)
    Private Shared ReadOnly Dec1 As New Date(2026, 12, 1)
    Private Shared ReadOnly Feb1 As New Date(2027, 2, 1)

    ' Mohan Stores opens at 200 on credit; Ravi Traders at 1,000 on 1/15/2026, with a Sale of 500 on
    ' 2/1/2027 saved before a Receipt of 300 on 12/1/2026.
    Private Shared Sub Entries()
        AddParty("Mohan Stores", "200", Jan15, "Credit")
        AddParty("Ravi Traders", "1000", Jan15)
        SaveVoucher(OpenVoucher("Sale"), "Ravi", "500", Feb1)
        ' The Receipt is saved second, so it gets VchNo 2 although its date is earlier; the Sale
        ' gets VchNo 1, as the export tests show.
        SaveVoucher(OpenVoucher("Receipt"), "Ravi", "300", Dec1)
    End Sub

    ' The entries, and DayBook pressed on the dashboard for the dates From..To.
    Private Shared Function DayBook(from As Date, upTo As Date) As Global.QuavaVo.DashBoard
        Entries()
        Dim dash = Forms.DashBoard
        dash.dated.Value = from
        dash.dated1.Value = upTo
        ' Button6 runs the day book for the range from dated to dated1.
        dash.Button6.PerformClick()
        Return dash
    End Function

    <Fact>
    Public Sub PartyListShowsEveryPartyAndTheNetBalance()
        Run(Sub()
                AddParty("Ravi Traders", "1500", Jan15, contact:="98100")
                AddParty("Mohan Stores", "200", Jan15, "Credit")
                ' The list checked below is the one a reopened dashboard loads from the stored
                ' data.
                Forms.DashBoard.Close()
                Dim dash = Forms.DashBoard
                dash.Show()
                Assert.Equal({"1", "2"}, Column(dash.temp, "ID"))
                Assert.Equal({"Ravi Traders", "Mohan Stores"}, Column(dash.temp, "Party Name"))
                Assert.Equal({"98100", ""}, Column(dash.temp, "ContactNo"))
                Assert.Equal({Money(1500), Money(-200)}, Column(dash.temp, "Balance"))
                ' A credit opening counts as negative, so the net is 1500 - 200 = 1300.
                Assert.Equal(Money(1300), dash.balance1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchListsThePartiesWhoseCodeNameOrContactHoldTheText()
        Run(Sub()
                AddParty("Ravindra Sons", "0", Jan15)
                AddParty("Mohan Stores", "0", Jan15, contact:="98100")
                AddParty("Ravi Traders", "0", Jan15)
                Dim dash = Forms.DashBoard
                Type(dash.search2, "Ravi")
                Assert.Equal({"Ravi Traders", "Ravindra Sons"}, Column(dash.temp, "Party Name"))
                ' Clearing the box first keeps 981 from being appended to Ravi.
                dash.search2.Text = ""
                Type(dash.search2, "981")
                ' 981 matches only the contact 98100, so contacts are searched for text they
                ' contain.
                Assert.Equal({"Mohan Stores"}, Column(dash.temp, "Party Name"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAPartyShowsItsEntriesWithRunningBalancesInDateOrder()
        Run(Sub()
                Entries()
                Dim dash = Forms.DashBoard
                SelectParty("Ravi Traders")
                Press(dash.temp, Keys.Enter)
                ' Rows are in date order, Jan15, Dec1, Feb1, even though the Feb1 Sale was saved
                ' before the Dec1 Receipt.
                Assert.Equal({CStr(Jan15), CStr(Dec1), CStr(Feb1)}, Column(dash.temp1, "Date"))
                Assert.Equal({"Openning", "Receipt", "Sale"}, Column(dash.temp1, "VChType"))
                ' Running balance: 1000 opening, 1000 - 300 = 700 after the Receipt, 700 + 500 =
                ' 1200 after the Sale; Balance shows the last of these.
                Assert.Equal({Money(1000), Money(700), Money(1200)}, Column(dash.temp1, "Balance"))
                Assert.Equal(Money(1200), dash.Balance.Text)
                Answer(DialogResult.Yes, Sub() CType(Field(OpenVoucher("Purchase"), "Button2"), Button).PerformClick())
                ' Once the Purchase voucher's Button2 is confirmed with Yes, the ledger grid is
                ' emptied and the balance shown is reset to zero.
                Assert.Empty(Column(dash.temp1, "Balance"))
                Assert.Equal(Money(0), dash.Balance.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShiftEnterOpensThePartyForEditing()
        Run(Sub()
                AddParty("Ravi Traders", "0", Jan15)
                AddParty("Mohan Stores", "0", Jan15)
                OpenParty("Mohan Stores")
                Assert.True(Forms.Add_Party.Visible)
                ' Shift+Enter fills the form with the party's stored code and name; Mohan Stores
                ' was added second, so its code is 2.
                Assert.Equal("2", Forms.Add_Party.cucode.Text)
                Assert.Equal("Mohan Stores", Forms.Add_Party.partyname.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DayBookShowsTheEntriesFromTo()
        Run(Sub()
                Dim dash = DayBook(Dec1, Feb1)
                ' The Jan15 openings fall before the range and are left out; the Dec1 Receipt is a
                ' credit of 300 and the Feb1 Sale a debit of 500.
                Assert.Equal({CStr(Dec1), CStr(Feb1)}, Column(dash.temp1, "Date"))
                Assert.Equal({Money(0), Money(500)}, Column(dash.temp1, "Debit"))
                Assert.Equal({Money(300), Money(0)}, Column(dash.temp1, "Credit"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcelExportWritesEveryParty()
        Run(Sub()
                Entries()
                SelectParty("Ravi Traders")
                ' Every party is written whatever is selected, in cucode1 order, Mohan's 1 before
                ' Ravi's 2; Ravi's balance is 1000 + 500 - 300 = 1200, and the title line is
                ' padded to the four header columns.
                Assert.Equal({"Party Detail,,,", "ID,Name,Balance,Remark", Row("1", "Mohan Stores", Money(-200), ""), Row("2", "Ravi Traders", Money(1200), "")},
                             Book(Sub() Answer(DialogResult.Yes, Sub() Forms.DashBoard.Button13.PerformClick())))
            End Sub)
    End Sub

    <Fact>
    Public Sub LedgerExcelExportWritesTheSelectedPartysEntries()
        Run(Sub()
                Entries()
                SelectParty("Ravi Traders")
                Dim rows = Book(Sub() Answer(DialogResult.Yes, Sub() Forms.DashBoard.Button15.PerformClick()))
                ' The title is the selected party's name, padded to the eight columns of the
                ' header.
                Assert.Equal({"Ravi Traders,,,,,,,", "Date,Party Name,Debit,Credit,Balance,VchNo,VChType,Remark"}, rows.Take(2))
                ' rows(3) is the fourth line: the title, the header and the Jan15 opening come
                ' before it, and the Feb1 Sale follows, giving five lines.
                Assert.Equal(Row(CStr(Dec1), "Ravi Traders", Money(0), Money(300), Money(700), "2", "Receipt", ""), rows(3))
                Assert.Equal(5, rows.Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub DayBookExcelExportWritesTheDayBook()
        Run(Sub()
                Dim dash = DayBook(Feb1, Feb1)
                SelectParty("Ravi Traders")
                ' Only the Feb1 Sale falls in the one-day range, so the book holds the title, the
                ' header and one row.
                Assert.Equal({"Daybook,,,,,,", "Date,Party Name,Debit,Credit,VchNo,VChType,Remark", Row(CStr(Feb1), "Ravi Traders", Money(500), Money(0), "1", "Sale", "")},
                             Book(Sub() dash.Button14.PerformClick()))
            End Sub)
    End Sub

    ' A search that finds no party leaves no row selected: Enter does nothing, the party and day
    ' book exports write all they hold, and the ledger export, with no party, writes nothing.
    <Fact>
    Public Sub WithNoPartyRowSelectedEnterAndTheExportsStillWork()
        Run(Sub()
                Dim dash = DayBook(Feb1, Feb1)
                Type(dash.search2, "zzz")
                Assert.Empty(dash.temp.SelectedRows)
                Press(dash.temp, Keys.Enter)
                ' The search does not limit the party export: its 4 lines are the title, the
                ' header and both parties.
                Assert.Equal(4, Book(Sub() Answer(DialogResult.Yes, Sub() dash.Button13.PerformClick())).Length)
                ' The 3 lines are the title, the header and the Feb1 Sale.
                Assert.Equal(3, Book(Sub() dash.Button14.PerformClick()).Length)
                Answer(DialogResult.Yes, Sub() dash.Button15.PerformClick())
                Assert.Single(Directory.GetFiles(Folder, "Book*.csv"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangePasswordWritesTheNewPasswordForAdmin()
        Run(Sub()
                Forms.DashBoard.Button7.PerformClick()
                Dim form = Forms.Change_Password
                ' An empty new password is refused as Not Valid, and the stored admin password
                ' stays admin.
                Assert.Equal({"Not Valid"}, Answer(DialogResult.Yes, Sub() form.Button1.PerformClick()))
                Assert.Equal("admin", Query("select password1 from userpass where username='admin'"))
                form.password1.Text = "s3cret"
                Answer(DialogResult.Yes, Sub() form.Button1.PerformClick())
                Assert.Equal("s3cret", Query("select password1 from userpass where username='admin'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EscapeOnThePartyListClosesTheWindow()
        Run(Sub()
                Press(Forms.DashBoard.temp, Keys.Escape)
                ' Escape on the party grid closes the dashboard, so no open form is named
                ' DashBoard.
                Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "DashBoard"))
            End Sub)
    End Sub

    Private Shared Function DashBoardWindows() As String()
        ' xdotool lists the ids of windows whose title is exactly DashBoard, one per line; ^ and $
        ' anchor the name pattern at both ends.
        Dim search = Process.Start(New ProcessStartInfo("xdotool", "search --name ^DashBoard$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim found = search.StandardOutput.ReadToEnd().Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        search.WaitForExit()
        Return found
    End Function

    ' The program as its start command runs it: its window comes up, and Exit (Alt+X, pressed with
    ' xdotool) ends it.
    <Fact>
    Public Sub ProgramStartsOnTheDashboardAndExitEndsIt()
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        ' Deleting data.mdb makes the program start on a database built fresh from data.sql.
        File.Delete(Path.Combine(folder, "data.mdb"))
        ' Windows titled DashBoard that already exist are excluded below, so only the started
        ' program's window counts.
        Dim before = DashBoardWindows()
        Using program As Process = Process.Start(New ProcessStartInfo("mono", Path.Combine(folder, "QuavaVo.exe")) With {.UseShellExecute = False})
            Try
                Dim window As String = Nothing
                ' Polls up to 300 times at 100 ms, about 30 seconds, for the new window.
                For tries As Integer = 1 To 300
                    window = DashBoardWindows().Except(before).FirstOrDefault()
                    If window IsNot Nothing Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.NotNull(window)
                Threading.Thread.Sleep(1000)
                Process.Start("xdotool", "windowfocus " & window & " key alt+x").WaitForExit()
                Assert.True(program.WaitForExit(20000), "the program did not end")
            Finally
                ' A program still running after a failed assertion or a timeout is killed, so it
                ' does not outlive the test.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
