Imports System.IO
Imports FirebirdSql
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Threading
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Security.AccessControl
Imports FirebirdSql.Data.FirebirdClient
Imports System.Collections.Generic
Imports System.Net.Sockets

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form
#Region "INICIO"

    ''' <summary>
    ''' Validates every connection on the configuration tab, saves config.ini and moves the wizard
    ''' on. Checks stop at the first failure, which focuses the offending field and marks it red.
    ''' The main database must open, SCPI and SIP are tested only when their path is filled, and the
    ''' repository must be a network path when enabled.
    ''' </summary>
    Private Sub btnProxInst_Click(sender As Object, e As EventArgs) Handles btnProxInst.Click
        Dim DiretorioApp As String
        Dim IP As String
        Dim Porta As String
        Dim Caminho As String
        'Testar se o caminho, ip e porta estão corretos

        DiretorioApp = System.Windows.Forms.Application.StartupPath

        ' Resetting the colours first clears any red marking left by an earlier failed attempt, so
        ' only the field that fails this run is highlighted.
        txtBase.BackColor = Color.White
        txtCamSCPI.BackColor = Color.White
        txtCamSIP.BackColor = Color.White
        txtRepositorio.BackColor = Color.White

        txtBase.ForeColor = Color.Black
        txtCamSCPI.ForeColor = Color.Black
        txtCamSIP.ForeColor = Color.Black
        txtRepositorio.ForeColor = Color.Black

        If txtBase.Text.Trim = "" Then
            MessageBox.Show("O caminho da base de dados deve ser informado.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBase.Focus()
            Exit Sub
        End If

        ' The host and port must be given as host/port, because the slash is the split point used
        ' further down.
        If txtFB.Text.Trim = "" Or Not txtFB.Text.Contains("/") Then
            MessageBox.Show("A porta do firebird deve ser informada, porta padrão (localhost/3050).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFB.Focus()
            Exit Sub
        End If

        ' The remote option is dropped when the host is localhost, so the saved Remoto flag
        ' becomes "N".
        If chkRemoto.Checked = True Then
            If txtFB.Text.ToUpper.Contains("LOCALHOST") = True Then
                MessageBox.Show("Para IP (LOCALHOST) a opção será desmarcada.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                chkRemoto.Checked = False
            End If
        End If

        ' A blank timeout defaults to 30 before the numeric check, so an empty box passes
        ' validation.
        If tTimeOut.Text.Trim = "" Then tTimeOut.Text = "30"
        If Not IsNumeric(tTimeOut.Text) Then
            MessageBox.Show("Informe um intervalo de tempo em 3 a 59 minutos.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tTimeOut.Focus()
            Exit Sub
        Else
            ' Accepted values are 3 to 59 inclusive.
            If (tTimeOut.Text < 3 Or tTimeOut.Text > 59) Then
                MessageBox.Show("Informe um intervalo de tempo em 3 a 59 minutos.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                tTimeOut.Focus()
                Exit Sub
            End If
        End If


        ' From here on, each Exit Sub resets the cursor to the default before it leaves.
        Me.Cursor = Cursors.AppStarting
        'Base de DADOS
        IP = txtFB.Text.Substring(0, txtFB.Text.IndexOf("/"))
        ' The port is everything after the first slash, for example "localhost/3050" has the slash
        ' at index 9, giving IP "localhost" and Substring(10, 14 - 9 - 1) = "3050".
        Porta = txtFB.Text.Substring(txtFB.Text.IndexOf("/") + 1, txtFB.TextLength - txtFB.Text.IndexOf("/") - 1)
        Caminho = txtBase.Text.Trim

        ' Backslashes become forward slashes only when the path already holds a forward slash, so
        ' a mixed path ends up with one separator style and a plain Windows path is left
        ' unchanged.
        If Caminho.Contains("/") = True Then
            Caminho = Caminho.Replace("\", "/")
        End If

        ' One builder is reused for all three test connections, and Clear() is called before each
        ' later use so settings from the previous database do not carry over.
        Dim csb As New FbConnectionStringBuilder

        csb.Database = Caminho
        csb.Port = Porta
        csb.DataSource = IP
        csb.ServerType = FbServerType.[Default]
        csb.UserID = "SYSDBA"
        csb.Password = "<SENHA_SYSDBA>"
        Dim dbGDB As New FirebirdSql.Data.FirebirdClient.FbConnection(csb.ToString)
        ' The connection is opened only as a test and is closed straight away. On success the
        ' button shows the OK folder image.
        Try
            dbGDB.Open()
            pgconfdb.SelectedTab = tbSGC
            txtBase.ForeColor = Color.Black
            txtBase.BackColor = Color.White

            btnBD.Image = My.Resources.pasta_ok

            dbGDB.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Não foi possivél conectar na base de dados. ERRO:" & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            pgconfdb.SelectedTab = tbSGC
            txtBase.Focus()
            txtBase.ForeColor = Color.White
            txtBase.BackColor = Color.Red

            btnBD.Image = My.Resources.pasta_erro
            dbGDB.Close()
            dbGDB.Dispose()
            Exit Sub
        End Try
        'SCPI
        btnSCPI.Image = My.Resources.pasta
        ' SCPI is tested only when its folder is filled. Its fields are still written to the INI
        ' file when it is left empty.
        If txtCamSCPI.Text.Trim <> "" Then
            If txtIPSCPI.Text.Trim = "" Then
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                Me.Cursor = Cursors.Default
                MessageBox.Show("O endereço IP do servidor deve ser informado, padrão (localhost).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtIPSCPI.Focus()
                Exit Sub
            End If
            If txtPortaSCPI.Text.Trim = "" Then
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                Me.Cursor = Cursors.Default
                MessageBox.Show("A porta do firebird deve ser informada, porta padrão (3050).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPortaSCPI.Focus()
                Exit Sub
            End If

            Dim Ano As String = txtAnoSCPI.Text

            IP = txtIPSCPI.Text
            Porta = txtPortaSCPI.Text
            ' The SCPI file is built from the folder and the year field, for example folder
            ' D:\bases with Ano 23 gives D:\bases\ARQ23\SCPI23.FDB.
            Caminho = Path.Combine(txtCamSCPI.Text.Trim, Path.Combine("ARQ" & Ano, "SCPI" & Ano & ".FDB"))

            If Caminho.Contains("/") = True Then
                Caminho = Caminho.Replace("\", "/")
            End If
            csb.Clear()
            csb.Database = Caminho
            csb.Port = Porta
            csb.DataSource = IP
            csb.ServerType = FbServerType.[Default]
            csb.UserID = "FSCSCPI8"
            csb.Password = "<SENHA_SCPI>"
            dbGDB = New FirebirdSql.Data.FirebirdClient.FbConnection(csb.ToString)

            Try
                dbGDB.Open()
                txtCamSCPI.ForeColor = Color.Black
                txtCamSCPI.BackColor = Color.White

                btnSCPI.Image = My.Resources.pasta_ok

                dbGDB.Close()
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show("Não foi possivél conectar na base de dados. ERRO:" & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                txtCamSCPI.Focus()
                txtCamSCPI.ForeColor = Color.White
                txtCamSCPI.BackColor = Color.Red
                btnSCPI.Image = My.Resources.pasta_erro
                dbGDB.Close()
                dbGDB.Dispose()
                Exit Sub
            End Try

        End If
        'SIP
        btnSIP.Image = My.Resources.pasta
        ' Same check as SCPI, but txtCamSIP holds the full database file path rather than a folder
        ' combined with a year.
        If txtCamSIP.Text.Trim <> "" Then
            If txtIPSIP.Text.Trim = "" Then
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                Me.Cursor = Cursors.Default
                MessageBox.Show("O endereço IP do servidor deve ser informado, padrão (localhost).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtIPSIP.Focus()
                Exit Sub
            End If
            If txtPortaSIP.Text.Trim = "" Then
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                Me.Cursor = Cursors.Default
                MessageBox.Show("A porta do firebird deve ser informada, porta padrão (3050).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPortaSIP.Focus()
                Exit Sub
            End If

            IP = txtIPSIP.Text
            Porta = txtPortaSIP.Text
            Caminho = txtCamSIP.Text.Trim

            If Caminho.Contains("/") = True Then
                Caminho = Caminho.Replace("\", "/")
            End If
            csb.Clear()
            csb.Database = Caminho
            csb.Port = Porta
            csb.DataSource = IP
            csb.ServerType = FbServerType.[Default]
            csb.UserID = "FSCSIP"
            csb.Password = "<SENHA_SIP>"
            dbGDB = New FirebirdSql.Data.FirebirdClient.FbConnection(csb.ToString)

            Try
                dbGDB.Open()
                txtCamSIP.ForeColor = Color.Black
                txtCamSIP.BackColor = Color.White

                btnSIP.Image = My.Resources.pasta_ok

                dbGDB.Close()
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show("Não foi possivél conectar na base de dados. ERRO:" & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pgconfdb.SelectedTab = tbIntegra
                pgPartes.SelectedTab = tb1
                txtCamSIP.Focus()
                txtCamSIP.ForeColor = Color.White
                txtCamSIP.BackColor = Color.Red

                btnSIP.Image = My.Resources.pasta_erro
                dbGDB.Close()
                dbGDB.Dispose()
                Exit Sub
            End Try

        End If
        'Caminho do repositório
        If chkRepositorio.Checked = True Then
            ' An enabled repository with an empty path is switched off here, so it is saved as
            ' Ativo = "N" and the network-path check below is skipped.
            chkRepositorio.Checked = txtRepositorio.Text.Trim <> ""
            ' This is a literal match for two backslashes, so only a network (UNC) path is
            ' accepted; an unchecked repository needs none.
            If chkRepositorio.Checked AndAlso txtRepositorio.Text.Trim.Contains("\\") = False Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("O diretório do repositório deve ser um diretório de rede.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pgconfdb.SelectedTab = tbReplica
                txtRepositorio.ForeColor = Color.White
                txtRepositorio.BackColor = Color.Red
                txtRepositorio.Focus()
                Exit Sub
            End If
        End If

        ' Releases the connection object created last, whichever database test that was.
        dbGDB.Close()
        dbGDB.Dispose()


        ' In install mode the files folder sits under the chosen install directory plus "sgc"
        ' instead of the running program's folder.
        If Acao = "I" Then
            DiretorioApp = Path.Combine(txtCamInst.Text.Trim, "sgc")
        End If
        'GRAVAR INI
        Dim Dir As New DirectoryInfo(Path.Combine(DiretorioApp, "files"))

        If Not Dir.Exists Then
            Dir.Create()
        End If

        ' INI is a form-level field shared with CarregaINI. It is set to Nothing after the save.
        INI = New IniFile

        INI.SetKeyValue("Conexao", "Banco", cbBanco.Text.Trim)

        If Acao = "I" Then
            INI.SetKeyValue("Conexao", "PORTAIIS", txtPortaInst.Text.Trim)
            ' SITEIIS is the site name, plus "_" and the complement when one is given, for example
            ' "sgc" and "teste" give "sgc_teste". CarregaINI splits this back apart.
            INI.SetKeyValue("Conexao", "SITEIIS", CType(txtSite.Text.Trim + IIf(txtSiteComp.Text.Trim <> "", "_" + txtSiteComp.Text.Trim, ""), String))
        Else
            ' Outside install mode, blank port or site boxes fall back to the PortaIIS and SiteIIS
            ' fields.
            If txtPortaIIS.Text.Trim = "" Then
                INI.SetKeyValue("Conexao", "PORTAIIS", PortaIIS)
            Else
                INI.SetKeyValue("Conexao", "PORTAIIS", txtPortaIIS.Text.Trim)
            End If
            If txtSite.Text.Trim = "" Then
                INI.SetKeyValue("Conexao", "SITEIIS", SiteIIS)
            Else
                INI.SetKeyValue("Conexao", "SITEIIS", CType(txtSite.Text.Trim + IIf(txtSiteComp.Text.Trim <> "", "_" + txtSiteComp.Text.Trim, ""), String))
            End If

        End If
        Dim Valida As String
        Valida = txtBase.Text.Trim
        If Valida.Substring(Valida.Length - 1, 1).Trim = "" Then
            If Valida.Contains("/") = True Then txtBase.Text = txtBase.Text.Trim & "/" Else txtBase.Text = txtBase.Text.Trim & "\"
        End If


        ' DataBase is stored as host/port:path, for example "localhost/3050:C:\db\sgc.FDB".
        ' CarregaINI splits it at the first colon.
        INI.SetKeyValue("Conexao", "DataBase", txtFB.Text.Trim + ":" + txtBase.Text.Trim)
        INI.SetKeyValue("Conexao", "TIMEOUT", tTimeOut.Text)
        INI.SetKeyValue("Conexao", "DLL", txtDLL.Text.Trim)
        INI.SetKeyValue("Conexao", "Remoto", CType(IIf(chkRemoto.Checked = True, "S", "N"), String))

        INI.SetKeyValue("ConSCPI", "SO_Servidor", "Windows")
        INI.SetKeyValue("ConSCPI", "Servidor", txtIPSCPI.Text.Trim)
        INI.SetKeyValue("ConSCPI", "PORTACON", txtPortaSCPI.Text.Trim)
        INI.SetKeyValue("ConSCPI", "Ano", txtAnoSCPI.Text.Trim)
        INI.SetKeyValue("ConSCPI", "Caminho_Base_Dados", txtCamSCPI.Text.Trim)

        INI.SetKeyValue("ConSIP", "SO_Servidor", "Windows")
        INI.SetKeyValue("ConSIP", "Servidor", txtIPSIP.Text.Trim)
        INI.SetKeyValue("ConSIP", "PORTACON", txtPortaSIP.Text.Trim)
        INI.SetKeyValue("ConSIP", "Caminho_Base_Dados", txtCamSIP.Text.Trim)

        INI.SetKeyValue("REPOSITORIO", "Ativo", CType(IIf(chkRepositorio.Checked = True, "S", "N"), String))
        INI.SetKeyValue("REPOSITORIO", "Caminho", txtRepositorio.Text.Trim)


        ' The old config.ini is removed, and the new one holds only the keys set above on the
        ' IniFile created at the start of the save.
        If File.Exists(Path.Combine(Dir.FullName, "config.ini")) Then File.Delete(Path.Combine(Dir.FullName, "config.ini"))
        INI.Save(Path.Combine(Dir.FullName, "config.ini"))

        INI = Nothing

        ' The configuration tab is taken out before the next tab is chosen, so the wizard shows
        ' only the following step.
        tbPrin.TabPages.Remove(tabconfig)

        ' "Confirma" is the caption set by btnConfDB_Click for configuration-only mode. In that
        ' mode the fallback page is tabPageInicio instead of tabPageFinaliza.
        If btnProxInst.Text <> "Confirma" Then

            ' When VerAtualizacaoTD is true, the TabDef tab is shown and its run handler is
            ' started. Otherwise the wizard falls back to the final page.
            If VerAtualizacaoTD() Then
                tbPrin.TabPages.Add(tabTabDef)

                btnExecTD_Click(sender, e)

            Else
                tbPrin.TabPages.Add(tabPageFinaliza)

            End If

            ' When VerSincronizacao is true, the final page is replaced by the TabDef tab and
            ' btnTabelas_Click runs. The Contains checks stop a page from being added twice when
            ' both checks are true.
            If VerSincronizacao() = True Then

                If tbPrin.TabPages.Contains(tabPageFinaliza) Then
                    tbPrin.TabPages.Remove(tabPageFinaliza)
                End If

                If Not tbPrin.TabPages.Contains(tabTabDef) Then
                    tbPrin.TabPages.Add(tabTabDef)
                End If

                btnTabelas_Click(sender, e)

            Else
                If Not tbPrin.TabPages.Contains(tabPageFinaliza) Then
                    tbPrin.TabPages.Add(tabPageFinaliza)
                End If

            End If
        Else
            If VerAtualizacaoTD() Then
                tbPrin.TabPages.Add(tabTabDef)

                btnExecTD_Click(sender, e)

            Else
                tbPrin.TabPages.Add(tabPageInicio)

            End If

            ' Same flow as the install branch, but tabPageInicio is the page that gets swapped
            ' out.
            If VerSincronizacao() = True Then

                If tbPrin.TabPages.Contains(tabPageInicio) Then
                    tbPrin.TabPages.Remove(tabPageInicio)
                End If

                If Not tbPrin.TabPages.Contains(tabTabDef) Then
                    tbPrin.TabPages.Add(tabTabDef)
                End If

                btnTabelas_Click(sender, e)

            Else
                If Not tbPrin.TabPages.Contains(tabPageInicio) Then
                    tbPrin.TabPages.Add(tabPageInicio)
                End If

            End If

        End If

        ' Testing the site links is optional and runs only after all pages are in place.
        If MessageBox.Show("Deseja testar os links ?", "Links", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            btnAbrirSites_Click(sender, e)
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Goes back to step 3 of the wizard, with the step-1 back button disabled and app
    ''' identification enabled again.
    ''' </summary>
    Private Sub btnAntInst_Click(sender As Object, e As EventArgs) Handles btnAntInst.Click
        tbPrin.TabPages.Remove(tabconfig)
        tbPrin.TabPages.Add(tabPageEtapa3)
        btnVoltarEtapa1.Enabled = False
        btnIdentificarApp.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills the configuration fields from config.ini, or from fixed defaults when the file does
    ''' not exist. In install mode the file is looked for under the install folder, whose files
    ''' directory is created if missing. Otherwise it is looked for under the program's own folder.
    ''' </summary>
    Private Sub CarregaINI()

        Dim DiretorioApp As String
        DiretorioApp = System.Windows.Forms.Application.StartupPath

        If Acao = "I" Then

            DiretorioApp = Path.Combine(txtCamInst.Text.Trim, "sgc")

            Dim Dir As New DirectoryInfo(Path.Combine(DiretorioApp, "files"))

            If Not Dir.Exists Then
                Dir.Create()
            End If

            ' No saved file means a first install, so the fields get local-server defaults and the
            ' SCPI and SIP paths are left empty.
            If Not File.Exists(Path.Combine(Dir.FullName, "config.ini")) Then
                txtPortaIIS.Text = PortaIIS
                txtSiteIIS.Text = SiteIIS

                txtFB.Text = "localhost/3050"
                txtBase.Text = "C:\Sydavia\sgc\Banco\sgc.FDB"
                txtDLL.Text = "C:\Sydavia\sgc\fbclient.dll"

                txtIPSCPI.Text = "localhost"
                txtPortaSCPI.Text = "3050"
                txtAnoSCPI.Text = ""
                txtCamSCPI.Text = ""

                txtIPSIP.Text = "localhost"
                txtPortaSIP.Text = "3050"
                txtCamSIP.Text = ""

                chkRemoto.Checked = False
            Else

                Dim DBGDB As String
                Dim indice As Integer
                INI = New IniFile

                INI.Load(Path.Combine(Dir.FullName, "config.ini"), False)

                txtPortaIIS.Text = INI.GetKeyValue("Conexao", "PORTAIIS")
                ' A blank IIS port or site in the file falls back to the PortaIIS and SiteIIS
                ' fields.
                If txtPortaIIS.Text.Trim = "" Then
                    txtPortaIIS.Text = PortaIIS
                End If

                txtSiteIIS.Text = INI.GetKeyValue("Conexao", "SITEIIS")
                If txtSiteIIS.Text.Trim = "" Then
                    txtSiteIIS.Text = SiteIIS
                End If

                DBGDB = INI.GetKeyValue("Conexao", "DataBase")
                ' The value is split at the first colon, for example "localhost/3050:C:\x" has the
                ' colon at index 14, giving "localhost/3050" and "C:\x".
                indice = DBGDB.IndexOf(":")

                txtFB.Text = DBGDB.Substring(0, indice)
                txtBase.Text = DBGDB.Substring(indice + 1, DBGDB.Length - (indice + 1))

                tTimeOut.Text = INI.GetKeyValue("Conexao", "TIMEOUT")
                If tTimeOut.Text.Trim = "" Then tTimeOut.Text = "30"

                txtDLL.Text = INI.GetKeyValue("Conexao", "DLL")

                ' Only the exact value "S" checks the box. A missing key or any other value leaves
                ' it unchecked.
                chkRemoto.Checked = (INI.GetKeyValue("Conexao", "Remoto") = "S")

                txtIPSCPI.Text = INI.GetKeyValue("ConSCPI", "Servidor")
                txtPortaSCPI.Text = INI.GetKeyValue("ConSCPI", "PORTACON")
                txtAnoSCPI.Text = INI.GetKeyValue("ConSCPI", "Ano")
                txtCamSCPI.Text = INI.GetKeyValue("ConSCPI", "Caminho_Base_Dados")

                txtIPSIP.Text = INI.GetKeyValue("ConSIP", "Servidor")
                txtPortaSIP.Text = INI.GetKeyValue("ConSIP", "PORTACON")
                txtCamSIP.Text = INI.GetKeyValue("ConSIP", "Caminho_Base_Dados")

                chkRepositorio.Checked = (INI.GetKeyValue("REPOSITORIO", "Ativo") = "S")
                txtRepositorio.Text = INI.GetKeyValue("REPOSITORIO", "Caminho")

                INI = Nothing
            End If

            ' In install mode the IIS port and site are then always taken from the installation
            ' fields, overriding whatever the file held.
            txtPortaIIS.Text = txtPortaInst.Text
            txtSiteIIS.Text = CType(txtSite.Text + IIf(txtSiteComp.Text.Trim <> "", "_" + txtSiteComp.Text, ""), String)

        Else

            If File.Exists(Path.Combine(DiretorioApp, "files\config.ini")) Then

                Dim DBGDB As String
                Dim indice As Integer
                Dim ArquivoINI As String

                ArquivoINI = Path.Combine(DiretorioApp, "files\config.ini")

                INI = New IniFile

                INI.Load(ArquivoINI, False)

                txtPortaIIS.Text = INI.GetKeyValue("Conexao", "PORTAIIS")

                If txtPortaIIS.Text.Trim = "" Then
                    txtPortaIIS.Text = PortaIIS
                End If

                txtSiteIIS.Text = INI.GetKeyValue("Conexao", "SITEIIS")

                If txtSiteIIS.Text.Trim = "" Then
                    txtSiteIIS.Text = SiteIIS
                    txtSite.Text = SiteIIS
                    txtSiteComp.Text = ""
                Else
                    txtSite.Text = SiteIIS
                    ' The complement is recovered by removing the SiteIIS prefix, for example a
                    ' stored "sgc_teste" with SiteIIS "sgc" gives "teste". txtSite always takes
                    ' SiteIIS rather than the stored name.
                    txtSiteComp.Text = txtSiteIIS.Text.Replace(SiteIIS + "_", "").Replace(SiteIIS, "")
                End If

                DBGDB = INI.GetKeyValue("Conexao", "DataBase")
                indice = DBGDB.IndexOf(":")

                ' The base fields change only when a colon appears after the first character.
                ' Otherwise txtFB and txtBase keep their current text.
                If indice > 0 Then
                    txtFB.Text = DBGDB.Substring(0, indice)
                    txtBase.Text = DBGDB.Substring(indice + 1, DBGDB.Length - (indice + 1))
                End If

                tTimeOut.Text = INI.GetKeyValue("Conexao", "TIMEOUT")
                If tTimeOut.Text.Trim = "" Then tTimeOut.Text = "30"

                txtDLL.Text = INI.GetKeyValue("Conexao", "DLL")

                chkRemoto.Checked = (INI.GetKeyValue("Conexao", "Remoto") = "S")

                txtIPSCPI.Text = INI.GetKeyValue("ConSCPI", "Servidor")
                txtPortaSCPI.Text = INI.GetKeyValue("ConSCPI", "PORTACON")
                txtAnoSCPI.Text = INI.GetKeyValue("ConSCPI", "Ano")
                txtCamSCPI.Text = INI.GetKeyValue("ConSCPI", "Caminho_Base_Dados")

                txtIPSIP.Text = INI.GetKeyValue("ConSIP", "Servidor")
                txtPortaSIP.Text = INI.GetKeyValue("ConSIP", "PORTACON")
                txtCamSIP.Text = INI.GetKeyValue("ConSIP", "Caminho_Base_Dados")

                chkRepositorio.Checked = (INI.GetKeyValue("REPOSITORIO", "Ativo") = "S")
                txtRepositorio.Text = INI.GetKeyValue("REPOSITORIO", "Caminho")

                INI = Nothing

            Else
                txtPortaIIS.Text = PortaIIS
                txtSiteIIS.Text = SiteIIS

                txtFB.Text = "localhost/3050"
                txtBase.Text = "C:\Sydavia\sgc\Banco\SGC.FDB"
                txtDLL.Text = "C:\Sydavia\sgc\fbclient.dll"

                txtIPSCPI.Text = "localhost"
                txtPortaSCPI.Text = "3050"
                txtAnoSCPI.Text = ""
                txtCamSCPI.Text = ""

                txtIPSIP.Text = "localhost"
                txtPortaSIP.Text = "3050"
                txtCamSIP.Text = ""

                chkRemoto.Checked = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads the fields from disk, discarding any unsaved edits on the tab.
    ''' </summary>
    Private Sub btnINI_Click(sender As Object, e As EventArgs) Handles btnINI.Click
        CarregaINI()
    End Sub

    ''' <summary>
    ''' Each picker resets its button to the neutral folder image. btnProxInst_Click later replaces
    ''' it with the OK or error image.
    ''' </summary>
    Private Sub btnBD_Click(sender As Object, e As EventArgs) Handles btnBD.Click
        btnBD.Image = My.Resources.pasta
        arquivo.Title = "Selecione a base de dados local (sgc.fdb)"
        If arquivo.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtBase.Text = arquivo.FileName
        End If
    End Sub

    Private Sub btnDLL_Click(sender As Object, e As EventArgs) Handles btnDLL.Click
        btnDLL.Image = My.Resources.pasta
        arquivo.Title = "Biblioteca de conexão do firebird"
        If arquivo.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDLL.Text = arquivo.FileName
        End If
    End Sub

    Private Sub btnCamInst_Click(sender As Object, e As EventArgs) Handles btnCamInst.Click
        btnCamInst.Image = My.Resources.pasta
        caminho.Description = "Selecione a pasta de instalação."
        If caminho.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCamInst.Text = caminho.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Choosing a package is what enables the next button of step 1.
    ''' </summary>
    Private Sub btnpacote_Click(sender As Object, e As EventArgs) Handles btnPacote.Click
        btnPacote.Image = My.Resources.pasta
        arquivo.Title = "Selecione o pacote de instalação."
        arquivo.InitialDirectory = System.Windows.Forms.Application.StartupPath
        If arquivo.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPacote.Text = arquivo.FileName
            btnProximoEtapa1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the wizard into configuration-only mode. It removes every wizard page and re-adds
    ''' only the configuration tab, hides the back button and relabels the next button "Confirma",
    ''' which btnProxInst_Click checks to pick the follow-up page. It then loads the saved settings.
    ''' </summary>
    Private Sub btnConfDB_Click(sender As Object, e As EventArgs) Handles btnConfDB.Click
        tbPrin.TabPages.Remove(tabPageInicio)
        tbPrin.TabPages.Remove(tabPageEtapa1)
        tbPrin.TabPages.Remove(tabPageEtapa2)
        tbPrin.TabPages.Remove(tabPageEtapa3)
        tbPrin.TabPages.Remove(tabPageFinaliza)
        tbPrin.TabPages.Remove(tabconfig)
        btnAntInst.Visible = False
        btnProxInst.Text = "Confirma"
        tbPrin.TabPages.Add(tabconfig)
        btnINI_Click(sender, e)
    End Sub
#End Region

End Class
