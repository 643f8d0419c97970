''' <summary>
''' Fills the about box's title label from the application's assembly information and its version
''' label from GetVersion when the box loads.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FL_タイトル.Text = My.Application.Info.Title
        Me.FL_バージョン.Text = "バージョン " & GetVersion()
    End Sub

End Class
