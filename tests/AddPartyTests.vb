Public Class AddPartyTests
    Private Shared ReadOnly Jan15 As New Date(2026, 1, 15)

    <Fact>
    Public Sub NewPartyWithADebitOpeningIsSavedWithItsOpeningEntry()
        Run(Sub()
                AddParty("Ravi Traders", "1500", Jan15, contact:="98100")
                Dim dash = Forms.DashBoard
                Assert.Equal({"Ravi Traders"}, Column(dash.temp, "Party Name"))
                Assert.Equal({Money(1500)}, Column(dash.temp, "Balance"))
                Assert.Equal(Money(1500), dash.balance1.Text)
                SelectParty("Ravi Traders")
                Press(dash.temp, Keys.Enter)
                Assert.Equal({CStr(Jan15)}, Column(dash.temp1, "Date"))
                Assert.Equal({"0"}, Column(dash.temp1, "VchNo"))
                Assert.Equal({"Openning"}, Column(dash.temp1, "VChType"))
                Assert.Equal({Money(1500)}, Column(dash.temp1, "Debit"))
                Assert.Equal({Money(0)}, Column(dash.temp1, "Credit"))
            End Sub)
    End Sub

    <Fact>
    Public Sub NewPartyWithACreditOpeningOwesItsBalance()
        Run(Sub()
                AddParty("Mohan Stores", "200", Jan15, "Credit")
                Dim dash = Forms.DashBoard
                Assert.Equal({Money(-200)}, Column(dash.temp, "Balance"))
                SelectParty("Mohan Stores")
                Press(dash.temp, Keys.Enter)
                Assert.Equal({Money(0)}, Column(dash.temp1, "Debit"))
                Assert.Equal({Money(200)}, Column(dash.temp1, "Credit"))
            End Sub)
    End Sub

    <Fact>
    Public Sub CodeTypedLoadsThePartyAndSaveReplacesItUnderTheSameCode()
        Run(Sub()
                AddParty("Mohan Stores", "0", Jan15)
                AddParty("Ravi Traders", "1500", Jan15)
                SaveVoucher(OpenVoucher("Sale"), "Ravi", "500", Jan15.AddDays(1))
                Forms.DashBoard.Button1.PerformClick()
                Dim form = Forms.Add_Party
                Type(form.cucode, "2")
                Assert.Equal("Ravi Traders", form.partyname.Text)
                Assert.Equal(Money(2000), form.balance.Text)
                Assert.Equal("Debit", form.drcr.Text)
                form.partyname.Text = "Ravi Traders Ltd"
                form.contactno.Text = "98100"
                Answer(DialogResult.Yes, Sub() form.Button1.PerformClick())
                Dim dash = Forms.DashBoard
                Assert.Equal({"1", "2"}, Column(dash.temp, "ID"))
                Assert.Equal({"Mohan Stores", "Ravi Traders Ltd"}, Column(dash.temp, "Party Name"))
                Assert.Equal({"", "98100"}, Column(dash.temp, "ContactNo"))
                SelectParty("Ravi Traders Ltd")
                Press(dash.temp, Keys.Enter)
                Assert.Equal({"Sale", "Openning"}, Column(dash.temp1, "VChType"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesThePartyAndAllItsEntries()
        Run(Sub()
                AddParty("Ravi Traders", "1500", Jan15)
                AddParty("Mohan Stores", "200", Jan15)
                SaveVoucher(OpenVoucher("Sale"), "Ravi", "500", Jan15)
                Forms.DashBoard.Button1.PerformClick()
                Dim form = Forms.Add_Party
                Type(form.cucode, "1")
                Answer(DialogResult.Yes, Sub() form.Button2.PerformClick())
                Assert.Equal({"Mohan Stores"}, Column(Forms.DashBoard.temp, "Party Name"))
                Assert.Equal(Money(200), Forms.DashBoard.balance1.Text)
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
                Forms.Add_Party.Close()
                For party As Integer = 1 To 10
                    AddParty("Party " & party, "0", Jan15)
                Next
                Assert.Equal(Enumerable.Range(1, 10).Select(Function(n) CStr(n)), Column(Forms.DashBoard.temp, "ID"))
                Forms.DashBoard.Button1.PerformClick()
                Forms.Add_Party.partyname.Text = "Party 11"
                Press(Forms.Add_Party.partyname, Keys.Enter)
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
                Assert.Equal("abc", form.balance.Text)
                form.balance.Text = "0"
                Press(form.balance, Keys.Enter)
                Assert.Equal(Money(0), form.balance.Text)
                Assert.Equal("Credit", form.drcr.Text)
            End Sub)
    End Sub
End Class
