' Exports the ledger entries of the party selected in the temp grid into a new, visible Excel
' workbook. A button click confirms the export, takes the party key and title from the selected
' row, and opens the Access file data.mdb through Jet OLEDB. Excel is started through COM and
' filled cell by cell. Row 1 holds the party title, row 2 holds eight column headings, and each
' drcr record matching the key fills the next row. The reader and connection are closed, then the
' columns are auto-fitted. The workbook is left open and unsaved for the user.
Imports System.IO
Imports System.Media
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared


Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is read or created until the user confirms. After the Yes answer the order matters:
    ''' the key is taken from the grid before the query needs it, Excel is created before any cell
    ''' is written, and AutoFit runs only after the last data row so the widths cover every exported
    ''' value.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click

        ' Untyped, so it holds the MsgBoxResult returned by MsgBox and is compared against the
        ' vbNo and vbYes constants.
        Dim a

        a = MsgBox("Do You Want To Export In Excel File ? ", MsgBoxStyle.YesNo)


        ' Declining only returns focus to the grid. No connection is opened and no Excel instance
        ' is started.
        If a = vbNo Then

            temp.Focus()


            Exit Sub

        ElseIf a = vbYes Then

            Dim cucode1 As String

            ' With no row selected there is no party to export. Cell 0 of the selected row is the
            ' key bound to the query parameter below.
            If temp.SelectedRows.Count = 0 Then Exit Sub
            ' The Object value is converted to String on assignment and later bound as the query
            ' parameter. The title written to A1 comes from cell 1 of the same row.
            cucode1 = temp.SelectedRows(0).Cells(0).Value

            Dim strpath As String
            ' The database is expected beside the executable, so the export depends on the folder
            ' the application was started from.
            strpath = Application.StartupPath & "\data.mdb"


            'OleDb Conection
            Dim cnn As New OleDbConnection
            Dim cmd As New OleDbCommand
            ' The command shares the connection, so the connection must be opened before
            ' ExecuteReader runs below.
            cmd.Connection = cnn

            'Conection String
            cnn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & strpath & "';Jet OLEDB:Database Password="

            'Open Conection
            cnn.Open()


            Dim dReader As OleDbDataReader

            ' CreateObject late-binds to whatever Excel is installed, and the result is used
            ' through the interop types. Without Excel on the machine this call fails before any
            ' sheet exists.
            Dim app As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
            Dim wb As Microsoft.Office.Interop.Excel.Workbook
            Dim ws As Microsoft.Office.Interop.Excel.Worksheet

            wb = app.Workbooks.Add
            ' The application is made visible before any data is written, so the user watches the
            ' sheet being filled and keeps the workbook afterwards.
            app.Visible = True
            ws = wb.ActiveSheet


            ' The worksheet named "Sheet1" replaces the active-sheet reference taken just above,
            ' and all later writes go to that named sheet.
            ws = wb.Worksheets("Sheet1")

            ' Untyped, so every member used on it (Font, Borders, Value) is resolved at run time.
            ' String sizes such as "14" are converted by Excel.
            Dim rng


            ' The counter is incremented before each row is written, so the title lands in row 1,
            ' the headings in row 2 and the first record in row 3. With N records the last data
            ' row is N + 2.
            Dim row As Int64 = 0

            row = row + 1
            Dim cell As String = "A" & row
            rng = ws.Range(cell)


            ' Title styling: 14 point, bold, dark blue, with solid top and bottom borders, aligned
            ' top-left.
            rng.Font.Size = "14"
            rng.Font.Bold = True
            rng.Font.color = Color.DarkBlue
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


            ' The title is the second cell of the selected grid row, while the first cell is the
            ' key used for the query.
            rng.Value = temp.SelectedRows(0).Cells(1).Value

            ' Row 2 holds eight bold 12-point headings in A to H, each with solid top and bottom
            ' borders. Their order fixes the meaning of each data column written in the loop.
            row = row + 1
            cell = "A" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Date"
            cell = "B" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Party Name"

            cell = "C" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Debit"

            cell = "D" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Credit"

            cell = "E" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Balance"

            cell = "F" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "VchNo"

            cell = "G" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "VChType"


            cell = "H" & row
            rng = ws.Range(cell)
            rng.Font.Size = "12"
            rng.Font.Bold = True
            rng.Font.color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


            rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            rng.Value = "Remark"


            ' The "?" placeholder keeps the key out of the SQL text. Rows come back in ascending
            ' dated1 order, which becomes the row order in the sheet.
            cmd.CommandText = "select * from drcr where cucode=?  order by dated1  "
            ' OleDb binds parameters by position, not by name, so "@cucode" only labels the value
            ' that fills the single "?".
            cmd.Parameters.AddWithValue("@cucode", cucode1)

            'Execute Statment
            dReader = cmd.ExecuteReader()

            'While have records

            While dReader.Read
                'Display records

                row = row + 1
                ' Each record gets 10-point black text and a dashed bottom border. Cells are
                ' mapped by the ordinal of the select * result, so the exported columns depend on
                ' the column order of the drcr table. Reordering that table shifts every value
                ' under the wrong heading.
                cell = "A" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ' Ordinal 0 goes under the "Date" heading.
                rng.Value = dReader(0)
                cell = "B" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Ordinal 5 goes under "Party Name". Ordinals 1 and 4 are not written to any
                ' column.
                rng.Value = dReader(5)
                cell = "C" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' FormatCurrency returns text in the current culture's currency format, so Debit
                ' cells hold strings rather than numbers. Under en-US, 1500 becomes "$1,500.00".
                rng.Value = FormatCurrency(dReader(6))
                cell = "D" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Ordinal 7 fills Credit, formatted the same way as Debit.
                rng.Value = FormatCurrency(dReader(7))
                cell = "E" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Balance is read as stored in ordinal 8 and formatted. It is not computed from
                ' the debit and credit columns here.
                rng.Value = FormatCurrency(dReader(8))
                cell = "F" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Ordinal 2 goes under "VchNo" unformatted, so Excel decides how to display the
                ' value.
                rng.Value = dReader(2)
                cell = "G" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Ordinal 3 fills the "VChType" column.
                rng.Value = dReader(3)
                cell = "H" & row
                rng = ws.Range(cell)
                rng.Font.Size = "10"
                rng.Font.color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDash

                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
                rng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black


                rng.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                rng.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Ordinal 9 fills "Remark", the last of the eight columns. It is written once per
                ' record before the loop reads the next row.
                rng.Value = dReader(9)


            End While
            'close datareader
            dReader.Close()

            ' close Conection
            cnn.Close()

            ' brarovo is cleared only after the reader and connection are closed, and only on the
            ' Yes path.
            brarovo.Text = ""

            ' Fitting after the loop sizes each column to its widest value, including the currency
            ' strings. Fitting earlier would size the columns to the title and headings only.
            ws.Columns.AutoFit()

        End If

    End Sub
End Class
