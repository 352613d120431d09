' Stand-in for Excel and its object model (Microsoft.Office.Interop.Excel), which can't be had here.
' It keeps the members that the three exports call: each value written to a cell is kept, and each
' workbook is written out beside the program as Book1.csv, Book2.csv, ... in the order the program
' adds workbooks. Formatting calls are taken and not kept.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlBordersIndex
        xlEdgeTop = 8
        xlEdgeBottom = 9
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
    End Enum

    Public Enum XlVAlign
        xlVAlignTop = -4160
    End Enum

    Public Enum XlHAlign
        xlHAlignLeft = -4131
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        ''' <summary>
        ''' Only stored in this stub; in Excel, setting Visible shows or hides the application
        ''' window.
        ''' </summary>
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Private Shared booksAdded As Integer

        Public Function Add() As Workbook
            booksAdded += 1
            Return New Workbook(Path.Combine(Global.System.Windows.Forms.Application.StartupPath, "Book" & booksAdded & ".csv"))
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly sheet As Worksheet

        Friend Sub New(file As String)
            sheet = New Worksheet(file)
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return sheet
            End Get
        End Property

        ' A new workbook holds the one sheet, Sheet1.
        Public ReadOnly Property Worksheets(name As Object) As Worksheet
            Get
                ' Any name gives the one sheet in this stub, whereas Excel raises an error for a
                ' sheet name the workbook does not hold.
                Return sheet
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly file As String
        Private ReadOnly cells As New Dictionary(Of String, Object)

        Friend Sub New(file As String)
            Me.file = file
        End Sub

        Default Public ReadOnly Property Item(cell As String) As Range
            Get
                Return Range(cell)
            End Get
        End Property

        Public ReadOnly Property Range(cell As String) As Range
            Get
                Return New Range(Me, cell)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, Nothing)
            End Get
        End Property

        Friend Sub SetCell(cell As String, value As Object)
            cells(cell) = value
            Dim rows As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))
            Dim lastColumn As Integer = 0
            For Each kv In cells
                Dim letters As String = kv.Key.TrimEnd("0123456789".ToCharArray())
                Dim column As Integer = 0
                For Each c As Char In letters
                    column = column * 26 + AscW(c) - AscW("A"c) + 1
                Next
                Dim row As Integer = CInt(kv.Key.Substring(letters.Length))
                If Not rows.ContainsKey(row) Then rows(row) = New SortedDictionary(Of Integer, String)
                rows(row)(column) = Convert.ToString(kv.Value)
                lastColumn = Math.Max(lastColumn, column)
            Next
            Using w As New StreamWriter(file)
                For row As Integer = 1 To rows.Keys.Max()
                    Dim fields As New List(Of String)
                    For column As Integer = 1 To lastColumn
                        Dim text As String = ""
                        If rows.ContainsKey(row) AndAlso rows(row).ContainsKey(column) Then text = rows(row)(column)
                        If text.Contains(",") OrElse text.Contains("""") Then text = """" & text.Replace("""", """""") & """"
                        fields.Add(text)
                    Next
                    w.WriteLine(String.Join(",", fields))
                Next
            End Using
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly cell As String

        Friend Sub New(sheet As Worksheet, cell As String)
            Me.sheet = sheet
            Me.cell = cell
        End Sub

        Public ReadOnly Property Font As New Format
        Public Property VerticalAlignment As Object
        Public Property HorizontalAlignment As Object

        Public Function Borders(index As Object) As Format
            Return New Format
        End Function

        ''' <summary>
        ''' Write-only in this stub, while Excel's Range.Value can also be read back.
        ''' </summary>
        Public WriteOnly Property Value As Object
            Set(value As Object)
                sheet.SetCell(cell, value)
            End Set
        End Property

        ''' <summary>
        ''' Empty in this stub, so column widths never change; Excel's AutoFit sizes columns to
        ''' their contents.
        ''' </summary>
        Public Sub AutoFit()
        End Sub
    End Class

    ' A font or a border: what it is set to is taken and not kept.
    Public Class Format
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Color As Object
        Public Property LineStyle As Object
    End Class

End Namespace
