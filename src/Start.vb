''' <summary>
''' Shows FrmLvl1 when the start button is clicked, then hides this form instead of closing it.
''' </summary>
Public Class Start

    Public Sub Start_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        FrmLvl1.Show()
        Me.Hide()
    End Sub
End Class
