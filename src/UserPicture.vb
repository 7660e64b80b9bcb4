''' <summary>
''' Re-raises a click on cmdModel as picClick, with this control as sender; SetColor and ClearColor
''' switch the button's highlight colour on and off.
''' </summary>
Public Class UserPicture
    Public Event picClick(sender As UserPicture, e As EventArgs)

    Private Sub cmdModel_Click(sender As Object, e As EventArgs) Handles cmdModel.Click
        RaiseEvent picClick(Me, e)
    End Sub

    Public Sub SetColor()
        cmdModel.BackColor = Color.LightSteelBlue
    End Sub

    Public Sub ClearColor()
        cmdModel.BackColor = SystemColors.ButtonFace
        cmdModel.UseVisualStyleBackColor = True
    End Sub
End Class
