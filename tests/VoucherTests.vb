' Purchase, Sale, Payment and Receipt, each opened from its dashboard button: Sale and Payment write
' the amount as debit, Purchase and Receipt as credit.
Public Class VoucherTests
    ''' <summary>
    ''' Opening date for every party; all vouchers are dated on or after Dec1, so they come after
    ''' the opening row in the ledger.
    ''' </summary>
    Private Shared ReadOnly Jan15 As New Date(2026, 1, 15)
    Private Shared ReadOnly Dec1 As New Date(2026, 12, 1)
    ''' <summary>
    ''' The Boolean goes to Entries as its debit flag, and the balance asserts use it to expect 2500
    ''' (1000 + 1500) or -500 (1000 - 1500).
    ''' </summary>
    Public Shared ReadOnly Property Vouchers As New TheoryData(Of String, Boolean) From {{"Purchase", False}, {"Sale", True}, {"Payment", True}, {"Receipt", False}}

    ' The party's entries on the dashboard as amounts: the debit and credit of each, then the balances.
    Private Shared Function Ledger() As String()
        Dim dash = Forms.DashBoard
        ' Columns are flattened one after another, not row by row, so Entries has to produce the
        ' expected values in this same column order.
        Return Column(dash.temp1, "Debit").Concat(Column(dash.temp1, "Credit")).Concat(Column(dash.temp1, "Balance")).ToArray()
    End Function

    ''' <summary>
    ''' Builds the expected Ledger for a party opened with 1000. For example, Entries(False, 1500)
    ''' gives debits {1000, 0}, credits {0, 1500} and balances {1000, -500}, each formatted by
    ''' Money.
    ''' </summary>
    Private Shared Function Entries(debit As Boolean, ParamArray amounts() As Decimal) As String()
        Dim sign As Integer = If(debit, 1, -1)
        ' The opening row adds 1000 to the debit column, and each voucher moves the running
        ' balance by its signed amount.
        Dim balances As New List(Of Decimal) From {1000}
        For Each amount In amounts
            balances.Add(balances.Last() + sign * amount)
        Next
        ' One zero for each voucher, filling the column that the voucher type does not write.
        Dim none = amounts.Select(Function(a) Money(0))
        Dim written = amounts.Select(Function(a) Money(a))
        Return {Money(1000)}.Concat(If(debit, written, none)).Concat({Money(0)}).Concat(If(debit, none, written)).Concat(balances.Select(Function(b) Money(b))).ToArray()
    End Function

    Private Shared Sub Load(form As Form, number As String)
        Field(form, "vchno").Text = number
        ' Exactly one message box is expected, the prompt for a number already in use. Yes loads
        ' that voucher into the form.
        Assert.Equal({"This Voucher No Already Do You Want To Edit ? "}, Answer(DialogResult.Yes, Sub() Press(Field(form, "vchno"), Keys.Enter)))
    End Sub

    <Theory, MemberData(NameOf(Vouchers))>
    Public Sub NewVoucherIsSavedForThePartyFoundAndShownInItsLedger(name As String, debit As Boolean)
        Run(Sub()
                ' Mohan Stores is added first, so typing "Ravi" must find the matching party
                ' rather than take the first one.
                AddParty("Mohan Stores", "0", Jan15)
                AddParty("Ravi Traders", "1000", Jan15)
                SaveVoucher(OpenVoucher(name), "Ravi", "1500", Dec1)
                Assert.Equal(Entries(debit, 1500), Ledger())
                Assert.Equal({"Openning", name}, Column(Forms.DashBoard.temp1, "VChType"))
                ' The opening row is numbered 0, and the first voucher takes 1.
                Assert.Equal({"0", "1"}, Column(Forms.DashBoard.temp1, "VchNo"))
                Assert.Equal(Money(If(debit, 2500, -500)), Forms.DashBoard.Balance.Text)
            End Sub)
    End Sub

    <Theory, MemberData(NameOf(Vouchers))>
    Public Sub UsedNumberLoadsTheVoucherAndSaveReplacesIt(name As String, debit As Boolean)
        Run(Sub()
                AddParty("Ravi Traders", "1000", Jan15)
                Dim form = OpenVoucher(name)
                SaveVoucher(form, "Ravi", "1500", Dec1)
                Load(form, "1")
                Assert.Equal("Ravi Traders", Field(form, "partyname").Text)
                Assert.Equal(Money(1500), Field(form, "amount").Text)
                Assert.Equal(Dec1, CType(Field(form, "dated"), DateTimePicker).Value)
                ' Only the amount changes on the loaded voucher. After saving, the ledger still
                ' has one voucher, now 2000, rather than a second row.
                Field(form, "amount").Text = "2000"
                Press(Field(form, "amount"), Keys.Enter)
                Answer(DialogResult.Yes, Sub() CType(Field(form, "Button1"), Button).PerformClick())
                Assert.Equal(Entries(debit, 2000), Ledger())
                ' Once the edited voucher is saved, the form takes the next number, so this save
                ' adds a second voucher.
                SaveVoucher(form, "Ravi", "700", Dec1.AddDays(1))
                Assert.Equal(Entries(debit, 2000, 700), Ledger())
            End Sub)
    End Sub

    <Theory, MemberData(NameOf(Vouchers))>
    Public Sub DeleteRemovesTheLoadedVoucher(name As String, debit As Boolean)
        Run(Sub()
                AddParty("Ravi Traders", "1000", Jan15)
                Dim form = OpenVoucher(name)
                SaveVoucher(form, "Ravi", "1500", Dec1)
                SaveVoucher(form, "Ravi", "700", Dec1.AddDays(1))
                ' Voucher 2 is loaded before Button2 (Delete) is clicked, so only the 700 entry
                ' goes.
                Load(form, "2")
                Answer(DialogResult.Yes, Sub() CType(Field(form, "Button2"), Button).PerformClick())
                Assert.Equal(Entries(debit, 1500), Ledger())
                Assert.Equal(Money(If(debit, 2500, -500)), Forms.DashBoard.Balance.Text)
                ' New vouchers after a delete are expected to follow on in the ledger after the
                ' remaining 1500.
                SaveVoucher(form, "Ravi", "300", Dec1.AddDays(2))
                SaveVoucher(form, "Ravi", "400", Dec1.AddDays(3))
                Assert.Equal(Entries(debit, 1500, 300, 400), Ledger())
            End Sub)
    End Sub

    ' A voucher loaded, another party picked, then Save And Edit or Delete.
    Private Shared Sub MoveTo(form As Form, number As String, party As String, button As String)
        Load(form, number)
        ' Type appends to the box's text, so the old party name has to be cleared first.
        Field(form, "partyname").Text = ""
        Type(Field(form, "partyname"), party)
        Press(Field(form, "partyname"), Keys.Enter)
        Answer(DialogResult.Yes, Sub() CType(Field(form, button), Button).PerformClick())
    End Sub

    <Theory, MemberData(NameOf(Vouchers))>
    Public Sub VoucherLoadedAndGivenAnotherPartyIsMovedOrDeletedFromTheFirst(name As String, debit As Boolean)
        Run(Sub()
                AddParty("Ravi Traders", "1000", Jan15)
                AddParty("Mohan Stores", "0", Jan15)
                Dim form = OpenVoucher(name)
                SaveVoucher(form, "Ravi", "1500", Dec1)
                SaveVoucher(form, "Ravi", "700", Dec1.AddDays(1))
                ' Voucher 1 is saved under Mohan and voucher 2 is deleted after being given
                ' Mohan's name.
                MoveTo(form, "1", "Mohan", "Button1")
                MoveTo(form, "2", "Mohan", "Button2")
                ' The stored balance for code '1' must be back at Ravi's opening 1000 once both
                ' vouchers have left Ravi.
                Assert.Equal(Money(1000), FormatCurrency(Query("select balance from ledgerdetail where cucode='1'")))
                ClickParty("Ravi Traders")
                Assert.Equal({"0"}, Column(Forms.DashBoard.temp1, "VchNo"))
                ClickParty("Mohan Stores")
                ' Mohan's ledger holds only the moved voucher 1; the deleted voucher 2 is on
                ' neither ledger.
                Assert.Equal({"0", "1"}, Column(Forms.DashBoard.temp1, "VchNo"))
            End Sub)
    End Sub

    <Theory, MemberData(NameOf(Vouchers))>
    Public Sub NumberNotLoadedAfterAnEditSavesANewVoucher(name As String, debit As Boolean)
        Run(Sub()
                AddParty("Ravi Traders", "1000", Jan15)
                Dim form = OpenVoucher(name)
                SaveVoucher(form, "Ravi", "1500", Dec1)
                Load(form, "1")
                ' The loaded voucher is given a different number before being saved.
                Field(form, "vchno").Text = "9"
                Press(Field(form, "vchno"), Keys.Enter)
                Answer(DialogResult.Yes, Sub() CType(Field(form, "Button1"), Button).PerformClick())
                Load(form, "1")
                Field(form, "vchno").Text = "2"
                ' Number 2 is in use by now, so the prompt appears. No keeps it from loading, and
                ' the Save that follows adds another voucher.
                Answer(DialogResult.No, Sub() Press(Field(form, "vchno"), Keys.Enter))
                Answer(DialogResult.Yes, Sub() CType(Field(form, "Button1"), Button).PerformClick())
                ' Three 1500 vouchers are expected, numbered 1 to 3 after the opening row, with no
                ' replacement among them.
                Assert.Equal({"0", "1", "2", "3"}, Column(Forms.DashBoard.temp1, "VchNo"))
                Assert.Equal(Entries(debit, 1500, 1500, 1500), Ledger())
            End Sub)
    End Sub

    <Theory>
    <InlineData("Purchase")>
    <InlineData("Sale")>
    <InlineData("Payment")>
    <InlineData("Receipt")>
    Public Sub NumberIsTheNextFreeOneAndNumberAndAmountMustBeNumbers(name As String)
        Run(Sub()
                AddParty("Ravi Traders", "0", Jan15)
                Dim form = OpenVoucher(name)
                ' A fresh form proposes the first free number. Each save moves it on by one.
                Assert.Equal("1", Field(form, "vchno").Text)
                SaveVoucher(form, "Ravi", "1500", Dec1)
                Assert.Equal("2", Field(form, "vchno").Text)
                Field(form, "vchno").Text = "two"
                ' A number that is not numeric raises a single "Not Valid" box, answered OK.
                Assert.Equal({"Not Valid"}, Answer(DialogResult.OK, Sub() Press(Field(form, "vchno"), Keys.Enter)))
                Field(form, "amount").Text = "abc"
                Assert.Equal({"Not Valid"}, Answer(DialogResult.OK, Sub() Press(Field(form, "amount"), Keys.Enter)))
                ' The rejected amount is left in the box as typed.
                Assert.Equal("abc", Field(form, "amount").Text)
            End Sub)
    End Sub
End Class
