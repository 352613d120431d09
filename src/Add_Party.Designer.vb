<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Party
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.drcr = New System.Windows.Forms.ComboBox()
        Me.balance = New System.Windows.Forms.TextBox()
        Me.dated = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.brarovo = New System.Windows.Forms.Label()
        Me.remark = New System.Windows.Forms.TextBox()
        Me.address = New System.Windows.Forms.TextBox()
        Me.email = New System.Windows.Forms.TextBox()
        Me.contactno = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.partyname = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cucode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.drcr)
        Me.Panel1.Controls.Add(Me.balance)
        Me.Panel1.Controls.Add(Me.dated)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.brarovo)
        Me.Panel1.Controls.Add(Me.remark)
        Me.Panel1.Controls.Add(Me.address)
        Me.Panel1.Controls.Add(Me.email)
        Me.Panel1.Controls.Add(Me.contactno)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.partyname)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cucode)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(489, 404)
        Me.Panel1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(361, 355)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 33)
        Me.Button2.TabIndex = 251
        Me.Button2.Text = "Delete"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'drcr
        '
        Me.drcr.FormattingEnabled = True
        Me.drcr.Items.AddRange(New Object() {"Debit", "Credit"})
        Me.drcr.Location = New System.Drawing.Point(377, 304)
        Me.drcr.Name = "drcr"
        Me.drcr.Size = New System.Drawing.Size(73, 24)
        Me.drcr.TabIndex = 250
        Me.drcr.Text = "Credit"
        '
        'balance
        '
        Me.balance.Location = New System.Drawing.Point(263, 305)
        Me.balance.Name = "balance"
        Me.balance.Size = New System.Drawing.Size(108, 23)
        Me.balance.TabIndex = 249
        Me.balance.Text = "0.00"
        Me.balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dated
        '
        Me.dated.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dated.Location = New System.Drawing.Point(148, 305)
        Me.dated.Name = "dated"
        Me.dated.Size = New System.Drawing.Size(109, 23)
        Me.dated.TabIndex = 248
        Me.dated.Value = New Date(2018, 4, 7, 0, 0, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 308)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Openning Balance"
        '
        'brarovo
        '
        Me.brarovo.AutoSize = True
        Me.brarovo.Location = New System.Drawing.Point(430, 388)
        Me.brarovo.Name = "brarovo"
        Me.brarovo.Size = New System.Drawing.Size(41, 16)
        Me.brarovo.TabIndex = 16
        Me.brarovo.Text = "brarovo"
        '
        'remark
        '
        Me.remark.Location = New System.Drawing.Point(121, 262)
        Me.remark.Name = "remark"
        Me.remark.Size = New System.Drawing.Size(329, 23)
        Me.remark.TabIndex = 15
        '
        'address
        '
        Me.address.Location = New System.Drawing.Point(121, 211)
        Me.address.Name = "address"
        Me.address.Size = New System.Drawing.Size(329, 23)
        Me.address.TabIndex = 14
        '
        'email
        '
        Me.email.Location = New System.Drawing.Point(121, 167)
        Me.email.Name = "email"
        Me.email.Size = New System.Drawing.Size(329, 23)
        Me.email.TabIndex = 13
        '
        'contactno
        '
        Me.contactno.Location = New System.Drawing.Point(121, 115)
        Me.contactno.Name = "contactno"
        Me.contactno.Size = New System.Drawing.Size(329, 23)
        Me.contactno.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 269)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Remark"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 214)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Email"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Contact No"
        '
        'partyname
        '
        Me.partyname.Location = New System.Drawing.Point(121, 70)
        Me.partyname.Name = "partyname"
        Me.partyname.Size = New System.Drawing.Size(329, 23)
        Me.partyname.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Party Name"
        '
        'cucode
        '
        Me.cucode.Location = New System.Drawing.Point(77, 18)
        Me.cucode.Name = "cucode"
        Me.cucode.Size = New System.Drawing.Size(100, 23)
        Me.cucode.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Code"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(148, 355)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(197, 33)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Save And Edit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Add_Party
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 428)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Add_Party"
        Me.Text = "Add_Party"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents brarovo As System.Windows.Forms.Label
    Friend WithEvents remark As System.Windows.Forms.TextBox
    Friend WithEvents address As System.Windows.Forms.TextBox
    Friend WithEvents email As System.Windows.Forms.TextBox
    Friend WithEvents contactno As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents partyname As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cucode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents balance As System.Windows.Forms.TextBox
    Friend WithEvents dated As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents drcr As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
