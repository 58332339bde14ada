' A Windows Forms form whose public fields and properties hold shared settings: download
' addresses, an empty DataSet named VERSAOXML, zeroed counters, False flags, an ONLINE install
' type, and IIS port and site defaults. Its constructor only builds the designer controls, and
' disposal releases the component container before the base form.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sistema As String = ""
    Public dados As DataSet = New DataSet("VERSAOXML")
    Public Property strFirebird32 As String = "http://ftp.updates.example/web/sgc/Firebird_2.5_win32.zip"
    Public Property strFirebird64 As String = "http://ftp.updates.example/web/sgc/Firebird_2.5_x64.zip"
    Public Property strBancoVazio As String = "http://ftp.updates.example/web/sgc/BancoVazio.zip"
    ''' <summary>
    ''' Unlike the three properties above, which point at single zip archives, this and the next
    ''' value are folder addresses ending in a slash.
    ''' </summary>
    Public Property strHTTP1 As String = "http://ftp.updates.example/web/sgc/"
    Public Property strHTTP2 As String = "http://www.downloads.example/sgc/"
    Public TipoInstalacao As String = "ONLINE"
    Public TemAtualizacaoAtualizador As Boolean = False
    Public UltimoTD As Integer = 0
    Public UltimoBD As Integer = 0
    ''' <summary>
    ''' Kept as the text "0", not as an Integer like the two counters above.
    ''' </summary>
    Public UltimoAno As String = "0"
    Public CNPJ As String = ""
    Public Entidade As String = ""
    Public InstalouPortal As Boolean = False
    Public PortaIIS As String = "8073"
    Public SiteIIS As String = "Sydavia_SGC"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
