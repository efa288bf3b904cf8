<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_auth
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_tempo = New System.Windows.Forms.Label()
        Me.txt_user = New System.Windows.Forms.TextBox()
        Me.txt_pass = New System.Windows.Forms.TextBox()
        Me.check_save_credentials = New System.Windows.Forms.CheckBox()
        Me.btn_enviar = New System.Windows.Forms.Button()
        Me.btn_cancelar = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.Text = "Usuário:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.Text = "Senha:"
        '
        'lbl_tempo
        '
        Me.lbl_tempo.AutoSize = True
        Me.lbl_tempo.Location = New System.Drawing.Point(230, 66)
        Me.lbl_tempo.Name = "lbl_tempo"
        Me.lbl_tempo.Size = New System.Drawing.Size(42, 13)
        '
        'txt_user
        '
        Me.txt_user.Location = New System.Drawing.Point(78, 12)
        Me.txt_user.Name = "txt_user"
        Me.txt_user.Size = New System.Drawing.Size(194, 20)
        Me.txt_user.TabIndex = 0
        '
        'txt_pass
        '
        Me.txt_pass.Location = New System.Drawing.Point(78, 38)
        Me.txt_pass.Name = "txt_pass"
        Me.txt_pass.Size = New System.Drawing.Size(194, 20)
        Me.txt_pass.TabIndex = 1
        Me.txt_pass.UseSystemPasswordChar = True
        '
        'check_save_credentials
        '
        Me.check_save_credentials.Location = New System.Drawing.Point(78, 64)
        Me.check_save_credentials.Name = "check_save_credentials"
        Me.check_save_credentials.Size = New System.Drawing.Size(146, 17)
        Me.check_save_credentials.TabIndex = 2
        Me.check_save_credentials.Text = "Salvar credenciais"
        '
        'btn_enviar
        '
        Me.btn_enviar.Location = New System.Drawing.Point(116, 88)
        Me.btn_enviar.Name = "btn_enviar"
        Me.btn_enviar.Size = New System.Drawing.Size(75, 23)
        Me.btn_enviar.TabIndex = 3
        Me.btn_enviar.Text = "Enviar"
        '
        'btn_cancelar
        '
        Me.btn_cancelar.Location = New System.Drawing.Point(197, 88)
        Me.btn_cancelar.Name = "btn_cancelar"
        Me.btn_cancelar.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancelar.TabIndex = 4
        Me.btn_cancelar.Text = "Cancelar"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form_auth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btn_enviar
        Me.ClientSize = New System.Drawing.Size(284, 130)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_tempo)
        Me.Controls.Add(Me.txt_user)
        Me.Controls.Add(Me.txt_pass)
        Me.Controls.Add(Me.check_save_credentials)
        Me.Controls.Add(Me.btn_enviar)
        Me.Controls.Add(Me.btn_cancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_auth"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Autenticação - Impressão"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_tempo As System.Windows.Forms.Label
    Friend WithEvents txt_user As System.Windows.Forms.TextBox
    Friend WithEvents txt_pass As System.Windows.Forms.TextBox
    Friend WithEvents check_save_credentials As System.Windows.Forms.CheckBox
    Friend WithEvents btn_enviar As System.Windows.Forms.Button
    Friend WithEvents btn_cancelar As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
