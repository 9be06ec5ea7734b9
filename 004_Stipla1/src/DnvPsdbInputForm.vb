Option Explicit On

Imports System.Math
Imports Stipla1.Globals

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DnvPsdbInputForm
    Inherits System.Windows.Forms.Form

    'Kreves av Windows Form-designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuRec6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRec7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRec8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This declares the Win32 call that marks the process DPI-aware, so Windows does not
    ''' bitmap-stretch its windows on high-DPI screens. It only has an effect if called before any
    ''' window is created.
    ''' </summary>
    Public Declare Function SetProcessDPIAware Lib "user32.dll" () As Boolean

    'Formen overrider dispose for å rydde opp i komponentlisten.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and managed objects must
            ' not be touched then. The container is Nothing when the designer added no components
            ' that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal releases the window handle and disposes the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
