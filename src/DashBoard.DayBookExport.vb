' Exports a day book to a new, visible Excel workbook. A button click opens the local Access
' database beside the executable, writes a styled title row and a seven-column header row, then
' copies every record of the drcrtemp table, sorted by dated1, into one row each. The row counter
' cnti is the only shared state; it advances before each row is written, so the title, header and
' data rows never overlap. Excel is driven through COM interop with late-bound Range calls, and
' the connection stays open until the reader is drained.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for Button14. It runs on the UI thread with no asynchronous work, so the form does
    ''' not respond while rows are copied into Excel.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click

        ' The database is expected in the application's startup folder, so the export reads
        ' whichever data.mdb sits next to the running executable.
        Dim strpath As String = Application.StartupPath & "\data.mdb"

        Dim cn5 As OleDbConnection = New OleDbConnection
        Dim cmdmain9 As OleDbCommand = New OleDbCommand
        cmdmain9.Connection = cn5
        ' The Jet 4.0 OLE DB provider opens .mdb files, and the path is wrapped in single quotes
        ' inside the connection string.
        cn5.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & strpath & "';Jet OLEDB:Database Password="
        cn5.Open()

        ' This reader is bound to cmdmain9 and is filled only after the title and header rows have
        ' been written.
        Dim dr5 As OleDbDataReader
        'Opens the excel
        Dim ObjExcel As Excel.Application = CreateObject("Excel.Application")
        Dim MyWorkbook As Excel.Workbook
        Dim MySheet As Excel.Worksheet

        'creates a new workbook
        MyWorkbook = ObjExcel.Workbooks.Add
        'Shows the excel
        ObjExcel.Visible = True

        MySheet = MyWorkbook.ActiveSheet
        ' Looking the sheet up by the name Sheet1 replaces the ActiveSheet reference from the line
        ' above. If the new workbook has no sheet of that name, this line raises a COM error
        ' before anything is written.
        MySheet = MyWorkbook.Worksheets("Sheet1")
        ' cval is typed Object, so every Font, Borders, alignment and Value access below is
        ' late-bound and resolved at run time.
        Dim cval As Object 'Cell Value

        ' This is the current sheet row, and it is incremented before each row is written. After
        ' the title it is 1 and after the header it is 2, so the n-th record lands on row 2 + n
        ' and the first record on row 3.
        Dim cnti As Long = 0

        cnti = cnti + 1

        ' Row 1 holds only the title in column A, set in bold 14 point dark blue with solid top
        ' and bottom borders.
        Dim cell As String = "A" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "14"
        cval.Font.Bold = True
        cval.Font.color = Color.DarkBlue
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        cval.Value = ("Daybook")
        ' Row 2 is the header row. Columns A to G each get the same bold 12 point black style with
        ' solid top and bottom borders before their caption is set.
        cnti = cnti + 1
        cell = "A" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("Date")
        cell = "B" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("Party Name")
        cell = "C" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("Debit")
        cell = "D" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("Credit")
        cell = "E" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("VchNo")
        cell = "F" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("VChType")
        cell = "G" & cnti
        cval = MySheet.Range(cell)
        cval.Font.Size = "12"
        cval.Font.Bold = True
        cval.Font.color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
        cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
        cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        cval.Value = ("Remark")
        ' Because of select *, the fields below are read by position (0, 5, 6, 7, 2, 3 and 9). The
        ' table's column order therefore decides what lands under each header, and adding or
        ' reordering columns in drcrtemp shifts the output. Records arrive in ascending dated1
        ' order.
        cmdmain9.CommandText = "select * from drcrtemp    order by dated1  "
        dr5 = cmdmain9.ExecuteReader


        ' Each record becomes one sheet row of 10 point black text with a dashed bottom border. If
        ' the table is empty, the sheet keeps only the title and header rows.
        Do While dr5.Read
            cnti = cnti + 1

            cell = "A" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Column A takes field 0 under the Date header, and column B takes field 5 under Party
            ' Name.
            cval.Value = (dr5(0))
            cell = "B" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            cval.Value = (dr5(5))
            cell = "C" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' FormatCurrency turns the Debit and Credit fields into currency-formatted strings,
            ' using the current culture, before they are written to columns C and D.
            cval.Value = (FormatCurrency(dr5(6)))
            cell = "D" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            cval.Value = (FormatCurrency(dr5(7)))
            cell = "E" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Columns E, F and G, under VchNo, VChType and Remark, take fields 2, 3 and 9.
            cval.Value = (dr5(2))
            cell = "F" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            cval.Value = (dr5(3))
            cell = "G" & cnti
            cval = MySheet.Range(cell)
            cval.Font.Size = "10"
            cval.Font.color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            cval.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = Color.Black
            cval.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = Color.Black
            cval.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            cval.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            cval.Value = (dr5(9))
        Loop
        ' The reader is closed before the connection. Both must stay open for the whole loop
        ' because the reader streams rows from the open connection.
        dr5.Close()
        cn5.Close()

        ' AutoFit runs last so that column widths reflect both the headers and every written
        ' record. Excel is left open and visible with the unsaved workbook for the user.
        MySheet.Columns.AutoFit()

    End Sub
End Class
