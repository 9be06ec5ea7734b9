Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports Globals.clsGeneral
Imports Globals.clsProfileRelated
Imports Helpers.ImageHandling
Imports Helpers.ListviewHelpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtProfName As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ImageListOther As System.Windows.Forms.ImageList
    Friend WithEvents ImageListStPlate As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btmOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwProfProp As System.Windows.Forms.ListView
    Friend WithEvents lvwProfCap As System.Windows.Forms.ListView
    Friend WithEvents lboxProfList As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cboMat As ComboBox
    Friend WithEvents txtfyk As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents treeLProf As TreeView
    Friend WithEvents treeHprof As TreeView

#Region "Propeties"
    ''' <summary>
    ''' A class-level Dim declares private fields. Until something assigns them, the Boolean flags
    ''' are False, MouseDownStage is 0, and MouseDownPt and MouseUpPt sit at coordinates 0,0. Code
    ''' that reads them first sees those defaults.
    ''' </summary>
    Dim InitializingDGV As Boolean
    Dim MouseDownStage As Integer
    Dim MouseDownPt As PointF
    Dim MouseUpPt As PointF
    ''' <summary>
    ''' rect starts as an empty Rectangle at 0,0 with zero size, and grA is Nothing until a Graphics
    ''' object is assigned.
    ''' </summary>
    Dim grA As Graphics
    ''' <summary>
    ''' VB applies the trailing As clause to every name in the list, so currentRow and currentColumn
    ''' are both Integer and both start at 0.
    ''' </summary>
    Dim currentRow, currentColumn As Integer

    ''' <summary>
    ''' This is private and stays Nothing until assigned.
    ''' </summary>
    Dim FormName As String


#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form disposal runs even if disposing the components
        ' container throws.
        Try
            ' Components are disposed only when disposing is True, which means Dispose was called
            ' explicitly. On the finalizer path the flag is False and other managed objects may
            ' already be finalized, so they are left alone. The Nothing check covers a form whose
            ' components container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs last, so the form's own container is released before the base class
            ' releases the window and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
