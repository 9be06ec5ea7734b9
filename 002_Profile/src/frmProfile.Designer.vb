Partial Class frmProfile
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tabProf As System.Windows.Forms.TabControl
    Friend WithEvents Database As System.Windows.Forms.TabPage
    Friend WithEvents Welded As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl206 As System.Windows.Forms.Label
    Friend WithEvents lbl205 As System.Windows.Forms.Label
    Friend WithEvents lbl204 As System.Windows.Forms.Label
    Friend WithEvents lbl203 As System.Windows.Forms.Label
    Friend WithEvents lbl202 As System.Windows.Forms.Label
    Friend WithEvents txt206 As System.Windows.Forms.TextBox
    Friend WithEvents txt205 As System.Windows.Forms.TextBox
    Friend WithEvents txt204 As System.Windows.Forms.TextBox
    Friend WithEvents txt203 As System.Windows.Forms.TextBox
    Friend WithEvents txt202 As System.Windows.Forms.TextBox
    Friend WithEvents txt201 As System.Windows.Forms.TextBox
    Friend WithEvents lbl201 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lvwProf100Dim As System.Windows.Forms.ListView
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwWelded As System.Windows.Forms.ListView
    Friend WithEvents ImageListWelded As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageListDatabase As System.Windows.Forms.ImageList
    Friend WithEvents tabDatab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents treeRHSprof As System.Windows.Forms.TreeView
    Friend WithEvents treeBFProf As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
