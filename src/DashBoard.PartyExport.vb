' Exports every record of the Access table ledgerdetail into a new, visible Excel workbook when
' Button13 is clicked. After a Yes/No prompt, the handler starts Excel and writes a title in row 1
' and bold column headers in row 2. It then opens data.mdb from the application folder and streams
' the table through a data reader, ordered by cucode1, writing one sheet row per record. The
' single counter e_r carries the current row from the title through the last record. The workbook
' is left open and unsaved in Excel for the user.
Imports System.IO
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Data.OleDb.OleDbException
Imports System.Runtime.CompilerServices
Imports System.Media
Imports CrystalDecisions.Enterprise.InfoStore
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class DashBoard
    Inherits System.Windows.Forms.Form

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim obj As Object
        obj = MsgBox("Do You Want To Export In Excel File ? ", MsgBoxStyle.YesNo)
        ' Answering No returns focus to temp and leaves before Excel is started or the database is
        ' opened.
        If obj = MsgBoxResult.No Then
            temp.Focus()
            Exit Sub
        End If
        Dim app As Excel.Application = CreateObject("Excel.Application")
        Dim book As Excel.Workbook = app.Workbooks.Add
        ' Excel is made visible before any cells are written, so the user can watch the sheet fill
        ' row by row.
        app.Visible = True
        Dim sheet As Excel.Worksheet = book.ActiveSheet
        ' This replaces the active-sheet reference with the sheet named Sheet1, so the export
        ' depends on the new workbook having a sheet by that name.
        sheet = book.Worksheets("Sheet1")
        Dim excel_r As Object

        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        cm.Connection = cn
        Dim strAccessConn As String
        Dim strDb As String, strFolder As String
        strFolder = Application.StartupPath()
        ' The database is looked up beside the executable, so the export reads whatever data.mdb
        ' sits in the startup folder.
        strDb = strFolder & "\data.mdb"
        strAccessConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" & strDb & "';Jet OLEDB:Database Password="
        cn.ConnectionString = strAccessConn
        cn.Open()

        Dim dr As OleDb.OleDbDataReader

        ' e_r is the sheet row being written. It goes to 1 for the title, 2 for the headers and 3
        ' for the first record, so N records end on row N+2.
        Dim e_r As Long = 0

        Dim kk As String

        e_r = e_r + 1


        kk = "A" & e_r
        ' The address string, for example A1, selects the single cell that excel_r then formats
        ' and fills.
        excel_r = sheet(kk)
        excel_r.Font.Size = "14"
        excel_r.Font.Bold = True
        excel_r.Font.color = System.Drawing.Color.DarkBlue
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        ' Border colours are set after the line styles on the same edges, so the borders drawn
        ' above are black.
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
        excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        excel_r.Value = "Party Detail"


        e_r = e_r + 1



        kk = "A" & e_r
        excel_r = sheet(kk)
        excel_r.Font.Size = "12"
        excel_r.Font.Bold = True
        excel_r.Font.color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
        excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        excel_r.Value = "ID"


        ' Header cells B2 to D2 repeat the same bold 12-point formatting as A2 and differ only in
        ' address and caption.
        kk = "B" & e_r
        excel_r = sheet(kk)
        excel_r.Font.Size = "12"
        excel_r.Font.Bold = True
        excel_r.Font.color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
        excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        excel_r.Value = "Name"


        kk = "C" & e_r
        excel_r = sheet(kk)
        excel_r.Font.Size = "12"
        excel_r.Font.Bold = True
        excel_r.Font.color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
        excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        excel_r.Value = "Balance"

        kk = "D" & e_r
        excel_r = sheet(kk)
        excel_r.Font.Size = "12"
        excel_r.Font.Bold = True
        excel_r.Font.color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
        excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
        excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        excel_r.Value = "Remark"

        ' Because of select *, the loop below reads values by column position (0, 1, 7 and 5), so
        ' adding or reordering table columns changes what lands under each header.
        cm.CommandText = "select * from ledgerdetail    order by cucode1"
        dr = cm.ExecuteReader

        ' Data starts on the row after the headers, and each pass of the loop writes columns A to
        ' D of that row.
        e_r = e_r + 1

        Do While dr.Read

            kk = "A" & e_r
            excel_r = sheet(kk)
            excel_r.Font.Size = "10"
            excel_r.Font.color = System.Drawing.Color.Black
            ' Record rows get a dashed bottom edge and a 10-point non-bold font, which separates
            ' them from the solid-bordered header row.
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            excel_r.Value = dr(0)

            kk = "B" & e_r
            excel_r = sheet(kk)
            excel_r.Font.Size = "10"
            excel_r.Font.color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            excel_r.Value = dr(1)

            kk = "C" & e_r
            excel_r = sheet(kk)
            excel_r.Font.Size = "10"
            excel_r.Font.color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' FormatCurrency turns column 7 into a string in the current culture's currency
            ' format, so the cell receives formatted text rather than the raw number.
            excel_r.Value = FormatCurrency(dr(7))

            kk = "D" & e_r
            excel_r = sheet(kk)
            excel_r.Font.Size = "10"
            excel_r.Font.color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDash
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeTop).Color = System.Drawing.Color.Black
            excel_r.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            excel_r.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            excel_r.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Column 5 fills the Remark column, which is why the values are written out of table
            ' order.
            excel_r.Value = dr(5)

            ' The row counter is advanced only after all four cells are written, so each record
            ' occupies exactly one row.
            e_r = e_r + 1
        Loop
        ' The reader is closed before the connection it reads through. The Excel objects are not
        ' closed here, so the workbook stays open.
        dr.Close()
        cn.Close()
        ' AutoFit runs after every value is written, so each column widens to its longest entry,
        ' including the title in column A.
        sheet.Columns.AutoFit()

    End Sub
End Class
