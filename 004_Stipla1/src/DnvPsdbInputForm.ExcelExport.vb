Imports Globals
Imports Globals.GlobalMain
Imports Globals.GlobalSetupStipla

Partial Public Class DnvPsdbInputForm
    Inherits Form

    ''' <summary>
    ''' Builds an Excel report of the check results shown in the list view. It starts a new Excel
    ''' instance, adds a workbook, and fills its first worksheet from row 1 down. The header rows
    ''' come from the global setup and the passed project record. Next comes one row of column
    ''' titles, coloured according to dnvPSDB.respCalc, and then one row per list item. Borders,
    ''' alignment and column widths are applied last, and only then is Excel made visible.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dnv As GlobalStipla.sStipla, ByVal lv As ListView)

        'Write result to Excel

        'Transfers the information to a spreadsheet in Excel
        Dim i, n As Integer

        Dim xlapp As Object

        ' Late binding through CreateObject starts a separate Excel process each time, so every
        ' export opens in its own window.
        xlapp = CreateObject("Excel.Application")

        Dim xlWorkbook As Object
        xlWorkbook = xlapp.workbooks.Add
        Dim xlWorksheet As Object
        ' All later cell writes go to the workbook's first sheet, addressed with 1-based row and
        ' column numbers.
        xlWorksheet = xlWorkbook.worksheets(1)

        'Determine number of columns
        Dim nColumns As Integer
        nColumns = lv.Columns.Count

        ' n is the right-hand column used for the header merges and for the final border range. It
        ' starts at 15 and is set to 19 only when respCalc is 2, so the result table can be wider
        ' than the merged header.
        n = 15

        With xlWorksheet

            .Select()

            Dim kRow As Integer
            Dim lCol As Integer
            Dim str As String

            'Make title
            kRow = 1
            ' The version is formatted with one decimal place, so 2 is written as "2.0".
            .cells(kRow, 1) = Main.ProgNameDatabaseDNVPS & ": " & "Version: " & Format(GlobalStipla.dnvPS.ProgVersion, "#0.0")

            'Merge title row
            .range(.cells(kRow, 1), .cells(kRow, n)).merge

            str = Format(GlobalStipla.dnvPS.ProgVersion, "#0.0")

            kRow = kRow + 1
            .cells(kRow, 1) = "Filename: " & Main.FileNamePathDNVPSDB

            'Merge filename row
            .range(.cells(kRow, 1), .cells(kRow, n)).merge

            kRow = kRow + 1

            .cells(kRow, 1) = "Project name: " & dnv.proj

            'Merge project name row
            .range(.cells(kRow, 1), .cells(kRow, n)).merge


            kRow = kRow + 1
            ' The WSD branch writes two rows instead of one. This pushes every later row down by
            ' one: with LRFD the column titles land on row 7, with WSD on row 8.
            If SetupStipla.respLRFD Then
                str = "LRFD - gm = " & Format(SetupStipla.gm, "#0.00")
                .cells(kRow, 1) = str
            Else
                str = "WSD - n0 = " & Format(SetupStipla.n0Basic, "#0.00")
                .cells(kRow, 1) = str
                .range(.cells(kRow, 1), .cells(kRow, n)).merge
                kRow = kRow + 1
                str = "RP-nallow = " & Format(GlobalParameter.ufAllowRP, "#0.00")
                .cells(kRow, 1) = str
            End If

            .range(.cells(kRow, 1), .cells(kRow, n)).merge

            'Add Info concerning stability calc
            kRow = kRow + 1
            str = "Shear capacity model: "
            ' Any respStiffMethod other than 1 to 3 leaves only the label "Shear capacity model: "
            ' in the cell.
            Select Case SetupStipla.respStiffMethod
                Case 1
                    str = str & "No tension field"
                Case 2
                    str = str & "Internal anchored"
                Case 3
                    str = str & "External anchored"
            End Select
            .cells(kRow, 1) = str

            .range(.cells(kRow, 1), .cells(kRow, n)).merge

            kRow = kRow + 1
            str = "Optimize z*: "
            If chkOptZ.Checked Then
                str = str & "Yes"
            Else
                str = str & "No"
            End If
            .cells(kRow, 1) = str

            .range(.cells(kRow, 1), .cells(kRow, n)).merge

            kRow = kRow + 1
            For lCol = 1 To nColumns
                ' List view columns are zero-based and Excel columns are one-based, hence lCol -
                ' 1.
                .cells(kRow, lCol) = lv.Columns(lCol - 1).Text
            Next

            ' Columns 1 to 10 of the title row are always green. Only the colours from column 11
            ' onward depend on respCalc.
            With .range(.cells(kRow, 1), .cells(kRow, 10))
                .interior.Color = Color.LightGreen
            End With

            ' Case 2 gives both the blue block (11–14) and the brown block (15–18) and moves the
            ' thistle column to 19. A respCalc outside 0 to 2 leaves columns 11 onward uncoloured
            ' and not bold.
            Select Case GlobalStipla.dnvPSDB.respCalc
                Case 0
                    'No unstiffened compared with stiffened
                    With .range(.cells(kRow, 11), .cells(kRow, 14))
                        .interior.Color = Color.LightBlue
                    End With

                    'append slamming sesign pressure
                    n = 15
                    With .cells(kRow, n)
                        .interior.Color = Color.Thistle
                    End With

                    'Set Font
                    With .range(.cells(kRow, 1), .cells(kRow, 15))
                        With .font
                            .Bold = True
                        End With
                    End With

                Case 1
                    'No unstiffened compared with stiffened
                    With .range(.cells(kRow, 11), .cells(kRow, 14))
                        .interior.Color = Color.SandyBrown
                    End With

                    'append slamming sesign pressure
                    n = 15
                    With .cells(kRow, n)
                        .interior.Color = Color.Thistle
                    End With

                    'Set Font
                    With .range(.cells(kRow, 1), .cells(kRow, 15))
                        With .font
                            .Bold = True
                        End With
                    End With

                Case 2

                    'No unstiffened compared with stiffened
                    With .range(.cells(kRow, 11), .cells(kRow, 14))
                        .interior.Color = Color.LightBlue
                    End With

                    With .range(.cells(kRow, 15), .cells(kRow, 18))
                        .interior.Color = Color.SandyBrown
                    End With

                    'append slamming sesign pressure
                    n = 19
                    With .cells(kRow, n)
                        .interior.Color = Color.Thistle
                    End With

                    'Set Font
                    With .range(.cells(kRow, 1), .cells(kRow, 19))
                        With .font
                            .Bold = True
                        End With
                    End With

            End Select

            'Add list of stiffeners
            For i = 0 To lv.Items.Count - 1
                kRow = kRow + 1
                For lCol = 1 To nColumns
                    ' Every list view column is copied as text, including the subitem at index 0,
                    ' which holds the item's own text.
                    .cells(kRow, lCol) = lv.Items(i).SubItems(lCol - 1).Text
                    If lCol = nColumns Then

                        ' The last column's text is compared as a number, so "1.00" or "1.35" is
                        ' highlighted while "0.98" is not.
                        If lv.Items(i).SubItems(lCol - 1).Text >= 1 Then
                            .cells(kRow, lCol).interior.Color = Color.LightPink
                            .cells(kRow, lCol).Font.Color = Color.Red
                            .cells(kRow, lCol).Font.Bold = True

                        End If

                    End If

                Next 'lCol
            Next 'i

            'Change borders
            With .range(.cells(kRow - lv.Items.Count, 1), .cells(kRow, n))
                ' Line style 1 is Excel's continuous line. The range starts at the column title
                ' row and ends at the last data row and column n.
                .borders.linestyle = 1
            End With

            'Text (section(s), Plate(s), Stiffener(s)
            .range(.cells(kRow - lv.Items.Count, 1), .cells(kRow, n)).horizontalalignment = 3

            'Align column A left
            .columns("A").horizontalalignment = 2
            ' Column 12 is centred separately, after column A is set to left alignment.
            .columns(12).horizontalalignment = 3

            ' Widths are fitted after all text is written, so they match the final contents.
            .Columns.AutoFit()

        End With
        ' The workbook is shown but never saved or closed, and Quit is not called, so the user
        ' decides what happens to it.
        xlapp.Visible = True

        'get rid of all excel stuff when closing
        xlapp = Nothing
        xlWorkbook = Nothing
        xlWorksheet = Nothing

    End Sub

End Class
