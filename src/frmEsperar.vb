''' <summary>
''' The wizard's wait: with Acao "COPIA" until the file Aplicacao can be deleted, with Acao "POOL"
''' until myIISx starts the pool Pool. It tries every second and closes itself when done.
''' </summary>
Public Class frmEsperar
    Inherits System.Windows.Forms.Form

    Public Aplicacao As String
    Public Acao As String
    Public Pool As String
    Public myIISx As myIIS_Server

    Friend WithEvents lblEsperar As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents tEspera As New Timer With {.Interval = 1000}

    Public Sub New()
        Text = "Aguarde"
        ClientSize = New Size(420, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ControlBox = False
        Controls.Add(lblEsperar)
    End Sub

    Private Sub frmEsperar_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Acao = "POOL" Then
            lblEsperar.Text = "Aguardando o início do pool " & Pool & "..."
        Else
            lblEsperar.Text = "Aguardando a liberação do arquivo " & Aplicacao & "..."
        End If
        tEspera.Enabled = Visible
    End Sub

    Private Sub tEspera_Tick(sender As Object, e As EventArgs) Handles tEspera.Tick
        If If(Acao = "POOL", myIISx.StartApplicationPool(Pool), frmPrincipal.ApagarArquivo(Aplicacao)) Then Close()
    End Sub
End Class
