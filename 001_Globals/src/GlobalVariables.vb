Public Module GlobalVariables
    <Serializable>
    Public Structure sInputRecord
        Public lbl As String 'Beschriftung des Textfeldes 
        Public txt As Single 'Wert des Textfeldes
        Public Unit As String 'Einheit
        Public Comment As String 'Kommentar
    End Structure
    <Serializable>
    Public Structure sProfRecord
        Public Symbol As String 'ANSI-Symbol
        Public Value As String 'Wert
        ''' <summary>
        ''' inp holds the number that the dimension records are built from. Value is a separate text
        ''' field that the profile setup does not fill.
        ''' </summary>
        Public inp As Single    'input als numerischer Wert
        Public Unit As String 'Einheit
        Public Comment As String 'Kommentar
        Public Font As Integer 'Fonttype 0= normal, 1=BoldItalic, 2=Bold, 3=Italic, 4=Bold and Underlined, 5=Italic and Underlined
    End Structure
    Public Const Sep As String = ";" 'Trennzeichen bei Textdateien
    Public ResultsOK As Boolean '=True, wenn keine Fehler

    ''' <summary>
    ''' The upper bound is 10, so the array has 11 elements, indices 0 to 10. The Label and TextBox
    ''' arrays below follow the same rule: lbl300 and txt300 have 11 elements, the others 9.
    ''' </summary>
    Public inpRec100(10) As sInputRecord

    Public Structure sLine
        Public Dir As String
        Public Text As String
        Public X1, Y1, X2, Y2 As Single
    End Structure

    Public Structure sFigure
        Public Mypoints() As PointF
        Public Rect() As RectangleF
        Public SigX() As PointF 'Koordinaten zur Darstellung eines Spannung
    End Structure

    ''' <summary>
    ''' Maps every dot and every comma to the current culture's separator and also stores that
    ''' separator in DeciSep. With a comma culture, "2.5" and "2,5" both become "2,5", so the input
    ''' must not contain grouping separators.
    ''' </summary>
    Public Function convertDecimal(ByVal str As String) As String
        'verwendet Dezimalzeichen in str zu systemspezifischem Dezimaltrennzeichen
        DeciSep = Global.System.Windows.Forms.Application.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim s As String = Replace(str, ".", DeciSep)
        s = Replace(s, ",", DeciSep)
        convertDecimal = s
    End Function

    ''' <summary>
    ''' Picks a format string from the absolute value, so larger numbers get fewer decimals. For
    ''' example, -12.3 falls between 10 and 100 and gets "#0.00", printing -12.30. NaN passes none
    ''' of the tests and yields Nothing.
    ''' </summary>
    Public Function calcDecimal(ByVal str As Single) As String
        'legt die Anzahl der Dezimalstellen fest
        Dim s As String = Nothing
        Dim val As Single = Math.Abs(str)
        If val < 10 Then s = "#0.000"
        If val >= 10 AndAlso val < 100 Then s = "#0.00"
        If val >= 100 AndAlso val < 1000 Then s = "#0.0"
        If val >= 1000 Then s = "#0"
        calcDecimal = s
    End Function

    ''' <summary>
    ''' Returns the width of the widest item text in the combo's own font, plus the width of a
    ''' vertical scroll bar. An empty combo returns the scroll bar width alone.
    ''' </summary>
    Public Function cboDropDownWidth(ByVal myCombo As System.Windows.Forms.ComboBox) As Integer
        'ermittelt die Breite der ComboBox
        Dim maxWidth As Integer = 0, temp As Integer = 0
        For Each obj In myCombo.Items
            temp = TextRenderer.MeasureText(myCombo.GetItemText(obj), myCombo.Font).Width
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        Return maxWidth + SystemInformation.VerticalScrollBarWidth
    End Function

    Public mTextBox As Globals.GlobalWritePrint.smText
    Public mTextX As Single = 0
    Public mTextY As Single = 0
    Public OrigoX, OrigoY As Single 'Ursprung der zuletzt gezeichneten Profilskizze

    Public Const sin15 As Single = 0.25882
    Public Const cos15 As Single = 0.96593
    Public Const sin30 As Single = 0.5
    Public Const cos30 As Single = 0.86603
    Public Const sin45 As Single = 0.70711
    Public Const cos45 As Single = 0.70711
    Public Const pi As Single = 3.141593
    Public Const Ek As Single = 210000.0

    Public lbl20(8), lbl200(8), lbl300(10), lbl400(8) As System.Windows.Forms.Label
    Public txt20(8), txt200(8), txt300(10), txt400(8) As System.Windows.Forms.TextBox
    Public mnuFile(8) As ToolStripMenuItem
    Public dgvCol As Integer
    Public p200ninp As Integer

    ''' <summary>
    ''' Shared by the two search routines. SearchTheTreeView clears it and RecursiveSearch only
    ''' appends, so calling RecursiveSearch alone adds to the matches of the last search.
    ''' </summary>
    Private NodesThatMatch As New List(Of TreeNode)
    Public Function SearchTheTreeView(ByVal TV As TreeView, ByVal TextToFind As String) As TreeNode
        'Searches though the TreeView and looks for Text that matches TextToFind and then returns the first match.
        'This routine searches on the whole text.
        Dim Node As TreeNode
        'Clear any matches from previous search
        NodesThatMatch.Clear()
        'Check each of the main branches of the treeview
        For Each Node In TV.Nodes
            ' Each root is tested before its subtree is searched, so matches are collected in
            ' depth-first preorder and item 0 is the first match in that order. The whole tree is
            ' walked even after a match is found.
            If Node.Text = TextToFind Then NodesThatMatch.Add(Node)
            'For each main node search through all children nodes
            RecursiveSearch(Node, TextToFind)
        Next
        If NodesThatMatch.Count > 0 Then
            Return NodesThatMatch.Item(0)
        Else
            Return Nothing
        End If
    End Function

    Public Sub RecursiveSearch(ByVal treeNode As TreeNode, ByVal TextToFind As String)
        Dim cn As TreeNode
        For Each cn In treeNode.Nodes
            If cn.Text = TextToFind Then NodesThatMatch.Add(cn)
            RecursiveSearch(cn, TextToFind)
        Next
    End Sub

End Module
