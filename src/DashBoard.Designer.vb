<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The unqualified name resolves because it is a core library type; Type.GetType returns
    ''' Nothing for a name it cannot find.
    ''' </summary>
    Dim typrString As Type = Type.GetType("System.String")

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose even if disposing the component list throws.
        Try
            ' InitializeComponent never assigns components, so it stays Nothing and only the base
            ' dispose releases the controls.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DashBoard))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.balance1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.jatin = New System.Windows.Forms.Label()
        Me.dated1 = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dated = New System.Windows.Forms.DateTimePicker()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.search2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Balance = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.temp1 = New System.Windows.Forms.DataGridView()
        Me.temp = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.brarovo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.temp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.temp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(995, 650)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Controls.Add(Me.Button14)
        Me.Panel3.Controls.Add(Me.Button13)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.balance1)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.jatin)
        Me.Panel3.Controls.Add(Me.dated1)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.dated)
        Me.Panel3.Controls.Add(Me.Button6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.search2)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Balance)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.temp1)
        Me.Panel3.Controls.Add(Me.temp)
        Me.Panel3.Controls.Add(Me.brarovo)
        Me.Panel3.Location = New System.Drawing.Point(3, 57)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(985, 590)
        Me.Panel3.TabIndex = 1
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(3, 547)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(175, 31)
        Me.Button15.TabIndex = 262
        Me.Button15.Text = "Ledger Excel Export"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(889, 435)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(87, 58)
        Me.Button14.TabIndex = 261
        Me.Button14.Text = "DayBook Excel Export"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(3, 264)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(140, 23)
        Me.Button13.TabIndex = 260
        Me.Button13.Text = "Excel Export"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(812, 539)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(164, 48)
        Me.Panel6.TabIndex = 259
        '
        'balance1
        '
        Me.balance1.AutoSize = True
        Me.balance1.Location = New System.Drawing.Point(472, 264)
        Me.balance1.Name = "balance1"
        Me.balance1.Size = New System.Drawing.Size(56, 16)
        Me.balance1.TabIndex = 255
        Me.balance1.Text = "Label6"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(305, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 16)
        Me.Label5.TabIndex = 254
        Me.Label5.Text = "Net Balance"
        '
        'jatin
        '
        Me.jatin.AutoSize = True
        Me.jatin.Location = New System.Drawing.Point(837, 547)
        Me.jatin.Name = "jatin"
        Me.jatin.Size = New System.Drawing.Size(41, 16)
        Me.jatin.TabIndex = 253
        Me.jatin.Text = "user"
        '
        'dated1
        '
        Me.dated1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dated1.Location = New System.Drawing.Point(867, 346)
        Me.dated1.Name = "dated1"
        Me.dated1.Size = New System.Drawing.Size(109, 23)
        Me.dated1.TabIndex = 252
        Me.dated1.Value = New Date(2018, 4, 7, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(798, 351)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 16)
        Me.Label4.TabIndex = 251
        Me.Label4.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(792, 302)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 250
        Me.Label3.Text = "From"
        '
        'dated
        '
        Me.dated.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dated.Location = New System.Drawing.Point(867, 297)
        Me.dated.Name = "dated"
        Me.dated.Size = New System.Drawing.Size(109, 23)
        Me.dated.TabIndex = 249
        Me.dated.Value = New Date(2018, 4, 7, 0, 0, 0, 0)
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(889, 396)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(87, 23)
        Me.Button6.TabIndex = 219
        Me.Button6.Text = "DayBook"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel4.Location = New System.Drawing.Point(712, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(264, 250)
        Me.Panel4.TabIndex = 218
        '
        'search2
        '
        Me.search2.Location = New System.Drawing.Point(74, 9)
        Me.search2.Name = "search2"
        Me.search2.Size = New System.Drawing.Size(552, 23)
        Me.search2.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 16)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Search"
        '
        'Balance
        '
        Me.Balance.AutoSize = True
        Me.Balance.Location = New System.Drawing.Point(462, 554)
        Me.Balance.Name = "Balance"
        Me.Balance.Size = New System.Drawing.Size(66, 16)
        Me.Balance.TabIndex = 51
        Me.Balance.Text = "Balance"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(324, 554)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Balance"
        '
        'temp1
        '
        Me.temp1.AllowDrop = True
        Me.temp1.AllowUserToAddRows = False
        Me.temp1.AllowUserToDeleteRows = False
        Me.temp1.AllowUserToResizeColumns = False
        Me.temp1.AllowUserToResizeRows = False
        Me.temp1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.temp1.BackgroundColor = System.Drawing.Color.Silver
        Me.temp1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.temp1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.temp1.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.HotTrack
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp1.DefaultCellStyle = DataGridViewCellStyle8
        Me.temp1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.temp1.EnableHeadersVisualStyles = False
        Me.temp1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.temp1.Location = New System.Drawing.Point(3, 290)
        Me.temp1.Name = "temp1"
        Me.temp1.ReadOnly = True
        Me.temp1.RowHeadersVisible = False
        Me.temp1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.temp1.Size = New System.Drawing.Size(783, 251)
        Me.temp1.StandardTab = True
        Me.temp1.TabIndex = 49
        Me.temp1.VirtualMode = True
        '
        'temp
        '
        Me.temp.AllowDrop = True
        Me.temp.AllowUserToAddRows = False
        Me.temp.AllowUserToDeleteRows = False
        Me.temp.AllowUserToResizeColumns = False
        Me.temp.AllowUserToResizeRows = False
        Me.temp.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.temp.BackgroundColor = System.Drawing.Color.Silver
        Me.temp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.temp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.temp.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.Format = "C2"
        DataGridViewCellStyle10.NullValue = Nothing
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.HotTrack
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp.DefaultCellStyle = DataGridViewCellStyle10
        Me.temp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.temp.EnableHeadersVisualStyles = False
        Me.temp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.temp.Location = New System.Drawing.Point(3, 40)
        Me.temp.Name = "temp"
        Me.temp.ReadOnly = True
        Me.temp.RowHeadersVisible = False
        Me.temp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.temp.Size = New System.Drawing.Size(700, 215)
        Me.temp.StandardTab = True
        Me.temp.TabIndex = 48
        Me.temp.VirtualMode = True
        '
        'brarovo
        '
        Me.brarovo.AutoSize = True
        Me.brarovo.Location = New System.Drawing.Point(640, 554)
        Me.brarovo.Name = "brarovo"
        Me.brarovo.Size = New System.Drawing.Size(41, 16)
        Me.brarovo.TabIndex = 263
        Me.brarovo.Text = "brarovo"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(989, 51)
        Me.Panel2.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(440, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(173, 67)
        Me.Panel5.TabIndex = 8
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(711, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 44)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "E&xit"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(897, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(87, 44)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "Change Password"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(353, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(81, 44)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Receipt"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(183, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(83, 44)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Payment"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(272, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 44)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Sale"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(93, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 44)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Purchase"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 44)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Add Party"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DashBoard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1019, 674)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DashBoard"
        Me.Text = "DashBoard"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.temp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.temp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' WithEvents binds Handles clauses to whatever control the field holds; assigning another
    ''' control moves those handlers.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents temp As DataGridView
    Friend WithEvents Button7 As Button
    Friend WithEvents temp1 As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Balance As Label
    Friend WithEvents search2 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Button9 As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button6 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dated As DateTimePicker
    Friend WithEvents dated1 As DateTimePicker
    Friend WithEvents jatin As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents balance1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Button13 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
End Class
