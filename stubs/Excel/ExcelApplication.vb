' Stand-in for Excel written for this project; it is not Excel.
' CreateObject("Excel.Application") finds ExcelApplication by its ProgId when this DLL sits in
' the program's folder. It offers only the members DnvPsdbInputForm.ExportToExcel calls. Cell
' values are kept in memory; setting Visible to True writes the sheet as semicolon-separated
' text to ExcelStandIn.csv in the folder named by EXCEL_STANDIN_DIR, else the temp folder.
' Formatting (merge, colours, fonts, borders, alignment, widths) is accepted and dropped.

<System.Runtime.InteropServices.ComVisible(True)>
<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication

    Private ReadOnly m_Workbooks As New Workbooks

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return m_Workbooks
        End Get
    End Property

    Public WriteOnly Property Visible As Boolean
        Set(value As Boolean)
            If value AndAlso m_Workbooks.Count > 0 Then
                Dim folder As String = Environment.GetEnvironmentVariable("EXCEL_STANDIN_DIR")
                If String.IsNullOrEmpty(folder) Then folder = IO.Path.GetTempPath()
                m_Workbooks.Last.Worksheets(1).WriteText(IO.Path.Combine(folder, "ExcelStandIn.csv"))
            End If
        End Set
    End Property

End Class

Public Class Workbooks
    Inherits List(Of Workbook)

    Public Overloads Function Add() As Workbook
        Dim book As New Workbook
        MyBase.Add(book)
        Return book
    End Function

End Class

Public Class Workbook

    Private ReadOnly m_Sheets As New List(Of Worksheet) From {New Worksheet}

    Public ReadOnly Property Worksheets(index As Integer) As Worksheet
        Get
            Return m_Sheets(index - 1)
        End Get
    End Property

End Class

Public Class Worksheet

    Private ReadOnly m_Cells As New Dictionary(Of Point, Object)

    Public Sub [Select]()
    End Sub

    ' Reading gives a range for formatting; writing stores the cell's value.
    Public Property Cells(row As Integer, column As Integer) As Object
        Get
            Return New Range
        End Get
        Set(value As Object)
            m_Cells(New Point(column, row)) = value
        End Set
    End Property

    Public ReadOnly Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Range
        Get
            Return New Range
        End Get
    End Property

    Public ReadOnly Property Columns(Optional index As Object = Nothing) As Range
        Get
            Return New Range
        End Get
    End Property

    Friend Sub WriteText(path As String)
        Dim nRows As Integer = If(m_Cells.Count = 0, 0, m_Cells.Keys.Max(Function(p) p.Y))
        Dim nCols As Integer = If(m_Cells.Count = 0, 0, m_Cells.Keys.Max(Function(p) p.X))
        Dim lines As New List(Of String)
        For r As Integer = 1 To nRows
            Dim fields As New List(Of String)
            For c As Integer = 1 To nCols
                Dim value As Object = Nothing
                m_Cells.TryGetValue(New Point(c, r), value)
                Dim s As String = Convert.ToString(value)
                If s.IndexOfAny({";"c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
                fields.Add(s)
            Next
            lines.Add(String.Join(";", fields))
        Next
        IO.File.WriteAllLines(path, lines)
    End Sub

End Class

Public Class Range

    Public ReadOnly Property Interior As New Interior
    Public ReadOnly Property Font As New Font
    Public ReadOnly Property Borders As New Borders
    Public Property HorizontalAlignment As Object

    Public Sub Merge()
    End Sub

    Public Sub AutoFit()
    End Sub

End Class

Public Class Interior
    Public Property Color As Object
End Class

Public Class Font
    Public Property Color As Object
    Public Property Bold As Object
End Class

Public Class Borders
    Public Property LineStyle As Object
End Class
