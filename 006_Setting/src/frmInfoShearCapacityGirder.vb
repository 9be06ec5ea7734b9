''' <summary>
''' Modeless information window on the girder shear capacity models, opened from frmSetupStipla. It
''' is the stiffener window with the girder's title and text.
''' </summary>
Public Class frmInfoShearCapacityGirder
    Inherits frmInfoShearCapacity

    ''' <summary>
    ''' The base constructor builds the stiffener window's controls first. The lines after it
    ''' replace only the name, the caption and the text, so the layout and the Close button are
    ''' reused.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' DialogTests finds both information windows among the open forms by this name's prefix
        ' and tells them apart by the full name.
        Me.Name = "frmInfoShearCapacityGirder"
        Me.Text = "Shear capacity model for Girders (ch 6.2.2)"
        ' Each ChrW(13) & ChrW(10) pair is a Windows line break. An empty string between two pairs
        ' makes the blank line that separates the three models.
        Me.txtInfo.Text = "Shear capacity model for the girder web (ch 6.2.2)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No tension field" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The shear capacity is limited by shear buckling of the girder web. No strength after buckling is counted. This is the lowest and most conservative capacity." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Internal anchored tension field" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "After the web buckles in shear, a diagonal tension field is assumed to form in the web between the web stiffeners. It is anchored by the panel's own boundaries (the flanges and the stiffeners), which adds some strength after buckling." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "External anchored tension field" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The diagonal tension field is assumed to be anchored by the structure outside the web panel (the adjacent web panels and the end supports). This gives the highest capacity, but the surrounding structure must be able to carry the anchor forces."
    End Sub

End Class
