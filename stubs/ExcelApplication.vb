' Stand-in for Microsoft Excel, the program that Excel_Out (mdlMSExcel.vb) starts with
' CreateObject("Excel.Application") and drives by late binding. There is no COM here: Mono's
' CreateObject finds this class by its ProgId in the program's own assembly. It has only the
' members Excel_Out calls. A workbook is one sheet of cells; the template it is made from and the
' file it saves are plain text, one line a row, cells separated by tabs (UTF-8).
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class ExcelApplication
    Public Property DisplayAlerts As Boolean = True
    Public ReadOnly Property Workbooks As New ExcelWorkbooks

    Public Sub Quit()
    End Sub
End Class

Public Class ExcelWorkbooks
    Public Function Add(ByVal template As String) As ExcelWorkbook
        Return New ExcelWorkbook(template)
    End Function
End Class

Public Class ExcelWorkbook
    Private ReadOnly mSheets() As ExcelWorksheet = {New ExcelWorksheet}

    Public Sub New(ByVal template As String)
        Dim lines() As String = IO.File.ReadAllLines(template, Text.Encoding.UTF8)
        For r As Integer = 1 To lines.Length
            Dim v() As String = lines(r - 1).Split(ControlChars.Tab)
            For c As Integer = 1 To v.Length
                If v(c - 1) <> "" Then mSheets(0).Cells(r, c).Value = v(c - 1)
            Next
        Next
    End Sub

    ' Sheets count from 1, as in Excel.
    Public ReadOnly Property Worksheets(ByVal index As Integer) As ExcelWorksheet
        Get
            Return mSheets(index - 1)
        End Get
    End Property

    Public Sub SaveAs(ByVal fileName As String)
        With mSheets(0)
            Dim sb As New Text.StringBuilder
            For r As Integer = 1 To .RowCount
                Dim v(.ColumnCount - 1) As String
                For c As Integer = 1 To .ColumnCount
                    v(c - 1) = Convert.ToString(.Cells(r, c).Value)
                Next
                sb.Append(String.Join(ControlChars.Tab, v)).Append(ControlChars.CrLf)
            Next
            IO.File.WriteAllText(fileName, sb.ToString, New Text.UTF8Encoding(False))
        End With
    End Sub

    Public Sub Close(Optional ByVal saveChanges As Boolean = False)
    End Sub
End Class

Public Class ExcelWorksheet
    Private ReadOnly mCells As New Dictionary(Of Drawing.Point, ExcelRange)
    Friend RowCount As Integer
    Friend ColumnCount As Integer

    Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As ExcelRange
        Get
            Dim p As New Drawing.Point(column, row)
            If Not mCells.ContainsKey(p) Then
                mCells(p) = New ExcelRange
                RowCount = Math.Max(RowCount, row)
                ColumnCount = Math.Max(ColumnCount, column)
            End If
            Return mCells(p)
        End Get
    End Property
End Class

Public Class ExcelRange
    Public Property Value As Object
End Class
