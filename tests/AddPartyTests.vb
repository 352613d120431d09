''' <summary>
''' Drives the Add_Party form from the dashboard and checks what the party list and a party's ledger
''' show afterwards. It covers the opening entry a new party gets, edits and deletes, the next
''' proposed code, and the warnings for a stored name or a non-numeric balance. Each test runs its
''' steps inside Run and reads grid columns back by header name, comparing amounts through Money.
''' </summary>
Public Class AddPartyTests
    Private Shared ReadOnly Jan15 As New Date(2026, 1, 15)

    <Fact>
    Public Sub NewPartyWithADebitOpeningIsSavedWithItsOpeningEntry()
        Run(Sub()
                AddParty("Ravi Traders", "1500", Jan15, contact:="98100")
                Dim dash = Forms.DashBoard
                Assert.Equal({"Ravi Traders"}, Column(dash.temp, "Party Name"))
                Assert.Equal({Money(1500)}, Column(dash.temp, "Balance"))
                ' balance1 holds the total of all party balances; with one party it equals that
                ' party's 1500.
                Assert.Equal(Money(1500), dash.balance1.Text)
                SelectParty("Ravi Traders")
                Press(dash.temp, Keys.Enter)
                Assert.Equal({CStr(Jan15)}, Column(dash.temp1, "Date"))
                ' The opening entry is numbered 0, ahead of the vouchers that are saved later.
                Assert.Equal({"0"}, Column(dash.temp1, "VchNo"))
                Assert.Equal({"Openning"}, Column(dash.temp1, "VChType"))
                Assert.Equal({Money(1500)}, Column(dash.temp1, "Debit"))
                Assert.Equal({Money(0)}, Column(dash.temp1, "Credit"))
            End Sub)
    End Sub

    <Fact>
    Public Sub NewPartyWithACreditOpeningOwesItsBalance()
        Run(Sub()
                AddParty("Mohan Stores", "-200", Jan15)
                Dim dash = Forms.DashBoard
                ' A negative opening is kept as a credit of its size: -200 shows as balance -200
                ' on the list but as 200 in the ledger's Credit column, with 0 in Debit.
                Assert.Equal({Money(-200)}, Column(dash.temp, "Balance"))
                SelectParty("Mohan Stores")
                Press(dash.temp, Keys.Enter)
                Assert.Equal({Money(0)}, Column(dash.temp1, "Debit"))
                Assert.Equal({Money(200)}, Column(dash.temp1, "Credit"))
            End Sub)
    End Sub

    ' Each party's row on the dashboard but its balance, which a voucher leaves as it was, then the
    ' entries that its ledger shows, cell by cell.
    Private Shared Function Shown() As String()
        Dim cells As New List(Of String)
        For Each party In Forms.DashBoard.temp.Rows.Cast(Of DataGridViewRow).ToList()
            cells.AddRange(party.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.OwningColumn.Name <> "Balance").Select(Function(c) CStr(c.Value)))
            ' Clicking each party in turn loads its ledger into temp1 before that party's entries
            ' are read.
            ClickParty(CStr(party.Cells("Party Name").Value))
            For Each entry As DataGridViewRow In Forms.DashBoard.temp1.Rows
                cells.AddRange(entry.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
            Next
        Next
        Return cells.ToArray()
    End Function

    <Fact>
    Public Sub PartyOpenedFromTheDashboardKeepsItsCodeRemarkOpeningAndEntriesWhenSaved()
        Run(Sub()
                AddParty("Acme Traders", "1500", Jan15, contact:="555-0101", remark:="cloth")
                AddParty("Bolt Supplies", "-300", Jan15.AddDays(1), contact:="555-0202", remark:="steel")
                SaveVoucher(OpenVoucher("Sale"), "Acme", "500", Jan15.AddDays(2))
                SaveVoucher(OpenVoucher("Purchase"), "Bolt", "450", Jan15.AddDays(3))
                Dim before = Shown()
                For Each party In {"Acme Traders", "Bolt Supplies"}
                    OpenParty(party)
                    Dim form = Forms.Add_Party
                    ' Enter on the unchanged name finds it already stored, so the warning it
                    ' raises is answered with OK.
                    Answer(DialogResult.OK, Sub() Press(form.partyname, Keys.Enter))
                    ' Turns each contact's -0 into -9, so the final comparison shows that the
                    ' edited contact was saved while every other cell stayed as before.
                    form.contactno.Text = form.contactno.Text.Replace("-0", "-9")
                    For Each box As Control In {form.contactno, form.email, form.address, form.remark, form.dated, form.balance, form.drcr}
                        Press(box, Keys.Enter)
                    Next
                    Answer(DialogResult.Yes, Sub() form.Button1.PerformClick())
                Next
                Assert.Equal(before.Select(Function(c) c.Replace("555-0", "555-9")), Shown())
                ' Acme ends at 1500 + 500 = 2000 after its Sale, and Bolt at -300 - 450 = -750
                ' after its Purchase, so a Purchase lowers a party's balance.
                Assert.Equal({Money(2000), Money(-750)}, Column(Forms.DashBoard.temp, "Balance"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesThePartyAndAllItsEntries()
        Run(Sub()
                AddParty("Ravi Traders", "1500", Jan15)
                AddParty("Mohan Stores", "200", Jan15)
                SaveVoucher(OpenVoucher("Sale"), "Ravi", "500", Jan15)
                Forms.DashBoard.Button1.PerformClick()
                Type(Forms.Add_Party.cucode, "12")
                ' Code 12 matches neither party (codes 1 and 2), so the delete must match the
                ' whole code; both parties are still listed afterwards.
                Answer(DialogResult.Yes, Sub() Forms.Add_Party.Button2.PerformClick())
                Assert.Equal({"Ravi Traders", "Mohan Stores"}, Column(Forms.DashBoard.temp, "Party Name"))
                Forms.DashBoard.Button1.PerformClick()
                Dim form = Forms.Add_Party
                Type(form.cucode, "1")
                Answer(DialogResult.Yes, Sub() form.Button2.PerformClick())
                Assert.Equal({"Mohan Stores"}, Column(Forms.DashBoard.temp, "Party Name"))
                ' Only Mohan Stores's 200 is left in the total.
                Assert.Equal(Money(200), Forms.DashBoard.balance1.Text)
                ' The deleted party's opening and Sale entries are removed from drcr as well, not
                ' only its row on the list.
                Assert.Equal(0L, Query("select count(*) from drcr where cucode='1'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EnterAfterTheNameProposesTheNextCodeAsANumber()
        Run(Sub()
                Forms.DashBoard.Button1.PerformClick()
                Forms.Add_Party.partyname.Text = "Party 1"
                Press(Forms.Add_Party.partyname, Keys.Enter)
                Assert.Equal("1", Forms.Add_Party.cucode.Text)
                ' With no party stored, the first proposed code is 1; closing without saving
                ' leaves the table empty for the loop below.
                Forms.Add_Party.Close()
                For party As Integer = 1 To 10
                    AddParty("Party " & party, "0", Jan15)
                Next
                ' IDs come back in numeric order; sorted as text, 10 would follow 1.
                Assert.Equal(Enumerable.Range(1, 10).Select(Function(n) CStr(n)), Column(Forms.DashBoard.temp, "ID"))
                Forms.DashBoard.Button1.PerformClick()
                Forms.Add_Party.partyname.Text = "Party 11"
                Press(Forms.Add_Party.partyname, Keys.Enter)
                ' Codes are compared as numbers: as text the largest of 1 to 10 would be 9 and the
                ' proposal 10, so 11 shows a numeric maximum plus one.
                Assert.Equal("11", Forms.Add_Party.cucode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NameAlreadyStoredIsWarnedOf()
        Run(Sub()
                AddParty("Ravi Traders", "0", Jan15)
                Forms.DashBoard.Button1.PerformClick()
                Dim form = Forms.Add_Party
                form.partyname.Text = "Mohan Stores"
                ' Answer returns the texts of the messages shown while the action runs, so an
                ' empty result means a new name raises no warning.
                Assert.Empty(Answer(DialogResult.OK, Sub() Press(form.partyname, Keys.Enter)))
                form.partyname.Text = "Ravi Traders"
                Assert.Equal({"This Party Already Exits"}, Answer(DialogResult.OK, Sub() Press(form.partyname, Keys.Enter)))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpeningBalanceThatIsNoNumberIsNotValid()
        Run(Sub()
                Forms.DashBoard.Button1.PerformClick()
                Dim form = Forms.Add_Party
                form.balance.Text = "abc"
                Assert.Equal({"Not Valid"}, Answer(DialogResult.OK, Sub() Press(form.balance, Keys.Enter)))
                ' Non-numeric text raises Not Valid and is left in the box as typed.
                Assert.Equal("abc", form.balance.Text)
                form.balance.Text = "0"
                Press(form.balance, Keys.Enter)
                ' A valid amount is reformatted as currency on Enter, and zero is put on the
                ' Credit side.
                Assert.Equal(Money(0), form.balance.Text)
                Assert.Equal("Credit", form.drcr.Text)
            End Sub)
    End Sub
End Class
