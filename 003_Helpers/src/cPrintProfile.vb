Option Explicit On

Imports System.Drawing.Printing
Imports Globals

''' <summary>
''' Lays out the steel profile page. Every method draws through the inherited prgr graphics and
''' moves the shared cursor GlobalWritePrint.A4.Row forward, so each section starts where the
''' previous one stopped.
''' </summary>
Public Class cPrintProfile
    Inherits Helpers.PrintUtility

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only this constructor hands the page event to the PrintUtility base; the parameterless one
    ''' passes none.
    ''' </summary>
    Public Sub New(ByVal e As PrintPageEventArgs)
        MyBase.New(e)
    End Sub


    '*************************************************************************************************************************
    '                PROFILE AREA
    '*************************************************************************************************************************
    '
    '                -----  A4  Metric
    '

    Public Sub PrintSection()
        ' Prints the page from top to bottom in a fixed order. PrintProfMaterial records Pic1Row
        ' and Pic1Col, which the drawing step below needs. PrintProfCapacity reads the Row that
        ' PrintProfProperty leaves at its heading, so the two lists sit side by side.
        Dim bmPic As Bitmap
        '
        PreparePrint()

        PrintGeneralSection()
        PrintProfMaterial()
        '
        '                --- Dimensions
        Select Case GlobalProfile.Prof.Id
            ' Ids 100 to 199 print the symbol and value list, and 502 prints the node table. Id
            ' 501 prints no dimensions, and neither does any Id outside these cases.
            Case 100 To 199
                PrintProfDimension()
            Case 501
            Case 502
                PrintProfDimension502()
        End Select
        '
        '                ---  Property, capacity
        PrintProfProperty()
        PrintProfCapacity()
        '
        '-----------  Drawing -----------------
        '
        GlobalWritePrint.A4.Pic1W = 2 * dx4
        GlobalWritePrint.A4.Pic1H = 2 * dx4
        '
        prgr.ResetTransform()
        ' Moves the origin to the point taken at the Material heading in column Col4(3), so the
        ' frame and DrawProfile can work from 0,0.
        prgr.TranslateTransform(GlobalWritePrint.A4.Pic1Col, GlobalWritePrint.A4.Pic1Row, Drawing2D.MatrixOrder.Append)

        ' The frame reaches 0.05 * dx4 past the picture on every side. With dx4 = 100 it runs from
        ' -5 to 205 around the 0 to 200 picture.
        prgr.DrawRectangle(GlobalWritePrint.BlackPen0, -0.05F * dx4, -0.05F * dx4, GlobalWritePrint.A4.Pic1W + 0.1F * dx4, GlobalWritePrint.A4.Pic1H + 0.1F * dx4)

        GlobalWritePrint.FontSize = 6
        ' The bitmap matches the picture size and goes to DrawProfile with font size 6 and the
        ' page graphics. The transform is reset afterwards so later output is not shifted.
        bmPic = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
        DrawProfile(GlobalProfile.Prof, bmPic, GlobalWritePrint.FontSize, prgr)
        '
        prgr.ResetTransform()
        '
    End Sub
    '
    Public Sub PrintGeneralSection()
        ' Adds one A10 row of space above the profile name and one below it, leaving Row on the
        ' next free line.
        Dim strT As String
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        strT = "Profile: " + GlobalProfile.Prof.Name
        prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        '
    End Sub
    '
    Public Sub PrintProfMaterial()
        Dim strT As String
        Dim k As Integer = 0
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        ' Keeps this heading row in gy.
        GlobalWritePrint.A4.gy = GlobalWritePrint.A4.Row
        prgr.DrawString("Material:", GlobalWritePrint.Font_A8b, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        '
        GlobalWritePrint.A4.Pic1Row = GlobalWritePrint.A4.Row
        GlobalWritePrint.A4.Pic1Col = GlobalWritePrint.A4.Col4(3)
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        ' Name and fyk come from the profile, but Ek and density are always read from
        ' GlobalMaterial.MatSteel.
        strT = "Material: " + GlobalProfile.Prof.MatName
        prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        ' "#0" rounds to a whole number; for example, 355.4 prints as 355.
        strT = "fyk = " + Format(GlobalProfile.Prof.fyk, "#0") + " MPa"
        prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        ' Scientific form with three decimals; for example, 210000 prints as 2.100E+5.
        strT = "Ek = " + Format(GlobalMaterial.MatSteel.Ek, "0.000E+0") + " MPa"
        prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)

        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        strT = "g = " + Format(GlobalMaterial.MatSteel.dens, "#0") + " kg/m3"
        prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        ' Leaves Row one line below the density so the next section starts on a free line.
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        '
    End Sub

    '
    Public Sub PrintProfDimension()
        Dim strT As String
        Dim cnt As Integer = 0
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        GlobalWritePrint.A4.gy = GlobalWritePrint.A4.Row
        prgr.DrawString("Dimensions:", GlobalWritePrint.Font_A8b, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        '
        For cnt = 0 To GlobalProfile.Prof.dimRecord.Count - 1
            strT = GlobalProfile.Prof.dimRecord(cnt).Symbol
            strT = strT + GlobalProfile.Prof.dimRecord(cnt).Value
            prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
            GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        Next
        '
    End Sub
    '
    Public Sub PrintProfDimension502()
        Dim strT As String
        Dim cnt As Integer = 0
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        GlobalWritePrint.A4.gy = GlobalWritePrint.A4.Row
        prgr.DrawString("Dimensions:", GlobalWritePrint.Font_A8b, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8

        strT = "Node: "
        ' Fixed columns Col12(1) to Col12(4) hold the node index, Y, Z and thickness.
        prgr.DrawString("Node", GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(1), GlobalWritePrint.A4.Row)
        prgr.DrawString("Y (mm)", GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(2), GlobalWritePrint.A4.Row)
        prgr.DrawString("Z (mm)", GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(3), GlobalWritePrint.A4.Row)
        prgr.DrawString("t (mm)", GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(4), GlobalWritePrint.A4.Row)

        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        prgr.DrawString(" ---------------------------------------------------------", GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(1), GlobalWritePrint.A4.Row)

        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        ' Node 0 is printed alone with Y and Z only, without t. Tunn needs at least one entry,
        ' because index 0 is read unconditionally.
        prgr.DrawString(CStr(0), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(1), GlobalWritePrint.A4.Row)
        prgr.DrawString(CStr(GlobalProfile.Prof.Tunn(0).y), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(2), GlobalWritePrint.A4.Row)
        prgr.DrawString(CStr(GlobalProfile.Prof.Tunn(0).z), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(3), GlobalWritePrint.A4.Row)

        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8

        ' The other nodes add t. Node numbers are list indices, so three nodes print as 0, 1 and
        ' 2.
        For cnt = 1 To GlobalProfile.Prof.Tunn.Count - 1
            prgr.DrawString(CStr(cnt), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(1), GlobalWritePrint.A4.Row)
            prgr.DrawString(CStr(GlobalProfile.Prof.Tunn(cnt).y), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(2), GlobalWritePrint.A4.Row)
            prgr.DrawString(CStr(GlobalProfile.Prof.Tunn(cnt).z), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(3), GlobalWritePrint.A4.Row)
            prgr.DrawString(CStr(GlobalProfile.Prof.Tunn(cnt).t), GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col12(4), GlobalWritePrint.A4.Row)
            GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        Next
        '
    End Sub
    '
    '
    Public Sub PrintProfProperty()
        Dim strT As String
        Dim k As Integer = 0
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8
        prgr.DrawString("Property:", GlobalWritePrint.Font_A8b, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Row)
        ' k is a local integer cursor and A4.Row stays on the Property heading, which lets
        ' PrintProfCapacity put its heading on the same line. CInt rounds, so a Row of 120.4 gives
        ' 120.
        k = CInt(GlobalWritePrint.A4.Row)
        k = CInt(k + GlobalWritePrint.A4.RowHeight_A8)
        ' The loop runs to Count - 1, so every propRecord entry is printed.
        For i = 0 To GlobalProfile.Prof.propRecord.Count - 1
            strT = GlobalProfile.Prof.propRecord(i).Symbol
            strT = strT + GlobalProfile.Prof.propRecord(i).Value
            prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(1), k)
            k = CInt(k + GlobalWritePrint.A4.RowHeight_A8)
        Next
    End Sub
    '
    Public Sub PrintProfCapacity()
        Dim strT As String
        Dim k As Integer
        '
        prgr.DrawString("Capacity:", GlobalWritePrint.Font_A8b, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(2), GlobalWritePrint.A4.Row)
        ' Starts one row below the shared heading, in the second quarter column beside the
        ' property list.
        k = CInt(GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A8)
        ' Also runs to Count - 1, printing every capRecord entry.
        For i = 0 To GlobalProfile.Prof.capRecord.Count - 1
            strT = GlobalProfile.Prof.capRecord(i).Symbol
            strT = strT + GlobalProfile.Prof.capRecord(i).Value
            prgr.DrawString(strT, GlobalWritePrint.Font_T8, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.Col4(2), k)
            k = CInt(k + GlobalWritePrint.A4.RowHeight_A8)
        Next
        ' Row ends below the capacity list alone; the height of the property list is not taken
        ' into account.
        GlobalWritePrint.A4.Row = k
    End Sub

End Class
'
