''' <summary>
''' Modeless information window on the stiffener shear capacity models, opened from frmSetupStipla. It
''' only shows text; Close, or Escape through CancelButton, closes it.
''' </summary>
Public Class frmInfoShearCapacity

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
