<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Receipt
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.vellalin1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ptemp2 = New System.Windows.Forms.Panel()
        Me.temp2 = New System.Windows.Forms.DataGridView()
        Me.remark = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cucode = New System.Windows.Forms.Label()
        Me.partyname = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vchno = New System.Windows.Forms.TextBox()
        Me.vchtype = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.amount = New System.Windows.Forms.TextBox()
        Me.dated = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.brarovo = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.ptemp2.SuspendLayout()
        CType(Me.temp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.vellalin1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.ptemp2)
        Me.Panel1.Controls.Add(Me.remark)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cucode)
        Me.Panel1.Controls.Add(Me.partyname)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.vchno)
        Me.Panel1.Controls.Add(Me.vchtype)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.amount)
        Me.Panel1.Controls.Add(Me.dated)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.brarovo)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(11, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(596, 404)
        Me.Panel1.TabIndex = 3
        '
        'vellalin1
        '
        Me.vellalin1.AutoSize = True
        Me.vellalin1.Location = New System.Drawing.Point(410, 388)
        Me.vellalin1.Name = "vellalin1"
        Me.vellalin1.Size = New System.Drawing.Size(63, 16)
        Me.vellalin1.TabIndex = 268
        Me.vellalin1.Text = "vellalin1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(337, 293)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 33)
        Me.Button2.TabIndex = 267
        Me.Button2.Text = "Delete"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ptemp2
        '
        Me.ptemp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ptemp2.Controls.Add(Me.temp2)
        Me.ptemp2.Location = New System.Drawing.Point(112, 81)
        Me.ptemp2.Name = "ptemp2"
        Me.ptemp2.Size = New System.Drawing.Size(481, 191)
        Me.ptemp2.TabIndex = 264
        '
        'temp2
        '
        Me.temp2.AllowDrop = True
        Me.temp2.AllowUserToAddRows = False
        Me.temp2.AllowUserToDeleteRows = False
        Me.temp2.AllowUserToResizeColumns = False
        Me.temp2.AllowUserToResizeRows = False
        Me.temp2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.temp2.BackgroundColor = System.Drawing.Color.Silver
        Me.temp2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.temp2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.temp2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.temp2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.temp2.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.HotTrack
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.temp2.DefaultCellStyle = DataGridViewCellStyle2
        Me.temp2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.temp2.EnableHeadersVisualStyles = False
        Me.temp2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.temp2.Location = New System.Drawing.Point(3, 2)
        Me.temp2.Name = "temp2"
        Me.temp2.ReadOnly = True
        Me.temp2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.temp2.RowHeadersVisible = False
        Me.temp2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.temp2.Size = New System.Drawing.Size(469, 182)
        Me.temp2.StandardTab = True
        Me.temp2.TabIndex = 3
        Me.temp2.VirtualMode = True
        '
        'remark
        '
        Me.remark.Location = New System.Drawing.Point(79, 238)
        Me.remark.Name = "remark"
        Me.remark.Size = New System.Drawing.Size(292, 23)
        Me.remark.TabIndex = 266
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 16)
        Me.Label5.TabIndex = 265
        Me.Label5.Text = "Remark"
        '
        'cucode
        '
        Me.cucode.AutoSize = True
        Me.cucode.Location = New System.Drawing.Point(373, 42)
        Me.cucode.Name = "cucode"
        Me.cucode.Size = New System.Drawing.Size(60, 16)
        Me.cucode.TabIndex = 256
        Me.cucode.Text = "cucode"
        '
        'partyname
        '
        Me.partyname.Location = New System.Drawing.Point(112, 61)
        Me.partyname.Name = "partyname"
        Me.partyname.Size = New System.Drawing.Size(406, 23)
        Me.partyname.TabIndex = 255
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 16)
        Me.Label4.TabIndex = 254
        Me.Label4.Text = "Party Name"
        '
        'vchno
        '
        Me.vchno.Location = New System.Drawing.Point(263, 13)
        Me.vchno.Name = "vchno"
        Me.vchno.Size = New System.Drawing.Size(100, 23)
        Me.vchno.TabIndex = 253
        '
        'vchtype
        '
        Me.vchtype.AutoSize = True
        Me.vchtype.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vchtype.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vchtype.ForeColor = System.Drawing.Color.White
        Me.vchtype.Location = New System.Drawing.Point(409, 10)
        Me.vchtype.Name = "vchtype"
        Me.vchtype.Size = New System.Drawing.Size(91, 23)
        Me.vchtype.TabIndex = 252
        Me.vchtype.Text = "Receipt"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(194, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 16)
        Me.Label2.TabIndex = 251
        Me.Label2.Text = "VchNo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 250
        Me.Label1.Text = "Date"
        '
        'amount
        '
        Me.amount.Location = New System.Drawing.Point(263, 172)
        Me.amount.Name = "amount"
        Me.amount.Size = New System.Drawing.Size(108, 23)
        Me.amount.TabIndex = 249
        Me.amount.Text = "0.00"
        Me.amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dated
        '
        Me.dated.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dated.Location = New System.Drawing.Point(70, 13)
        Me.dated.Name = "dated"
        Me.dated.Size = New System.Drawing.Size(109, 23)
        Me.dated.TabIndex = 248
        Me.dated.Value = New Date(2018, 4, 7, 0, 0, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Amount"
        '
        'brarovo
        '
        Me.brarovo.AutoSize = True
        Me.brarovo.Location = New System.Drawing.Point(525, 388)
        Me.brarovo.Name = "brarovo"
        Me.brarovo.Size = New System.Drawing.Size(41, 16)
        Me.brarovo.TabIndex = 16
        Me.brarovo.Text = "brarovo"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(134, 293)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(197, 33)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Save And Edit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Receipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 424)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Receipt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receipt"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ptemp2.ResumeLayout(False)
        CType(Me.temp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents vellalin1 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents ptemp2 As Panel
    Friend WithEvents temp2 As DataGridView
    Friend WithEvents remark As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cucode As Label
    Friend WithEvents partyname As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents vchno As TextBox
    Friend WithEvents vchtype As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents amount As TextBox
    Friend WithEvents dated As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents brarovo As Label
    Friend WithEvents Button1 As Button
End Class
