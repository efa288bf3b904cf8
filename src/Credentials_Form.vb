''' <summary>
''' Keeps the user name and password typed here in Form_Main's shared saved_USER and saved_PASS
''' fields, and limparcred empties both. On load the dialog places itself in the screen's
''' bottom-right corner, 45 pixels above the bottom edge.
''' </summary>
Public Class Credentials_Form
    'Saved credentials answer the next auth requests without the dialog.
    Private Sub btn_salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_salvar.Click
        Form_Main.saved_USER = txt_user.Text
        Form_Main.saved_PASS = txt_pass.Text
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clearing sets both fields to empty strings and always returns False.
    ''' </summary>
    Public Function limparcred()
        Form_Main.saved_USER = ""
        Form_Main.saved_PASS = ""
        Return False
    End Function

    Private Sub Credentials_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' For example, a 1920x1080 screen and a 300x200 form give X = 1920 - 300 = 1620 and Y =
        ' 1080 - (200 + 45) = 835.
        Location = New Point(My.Computer.Screen.Bounds.Width - Width, My.Computer.Screen.Bounds.Height - (Height + 45))
    End Sub
End Class
