''' <summary>
''' Start-up window that shows the default start-up message while the program loads.
''' </summary>
Public Class frmStartUp

    Private Sub frmStartUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '起動中の表示
        Label1.Text = CPU使用率監視.Defalt_Message
    End Sub

End Class
