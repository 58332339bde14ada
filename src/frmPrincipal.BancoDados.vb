Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The single-row table ConsolidaDados builds and sends to the web service; it is recreated on
    ''' each call and disposed afterwards.
    ''' </summary>
    Public tabWS As DataTable

    ''' <summary>
    ''' Set by VerSincronizacao from GR_VERSAO and shown in txtVBaixadaTD.
    ''' </summary>
    Public UltimoSinc As Date

    ''' <summary>
    ''' Launches the updater only if btnAtualizar_Click unpacked an sgc_atualizador package, from
    ''' the same ZIP folder that handler used for this Acao. It is not waited for, so closing the
    ''' form goes on at once.
    ''' </summary>
    Private Sub frmPrincipal_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If TemAtualizacaoAtualizador Then

            Dim strCaminhoZIP As String = IO.Path.Combine(Application.StartupPath, "ZIP")

            If Acao = "I" Then strCaminhoZIP = IO.Path.Combine(IO.Path.Combine(txtCamInst.Text.Trim(), "sgc"), "ZIP")

            If IO.File.Exists(IO.Path.Combine(strCaminhoZIP, "sgc_atualizador.exe")) Then
                ExecFile(IO.Path.Combine(strCaminhoZIP, "sgc_atualizador.exe"), "", False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the installer if it is already in the program folder. Otherwise it downloads the zip
    ''' into ZIP, extracts it flat into the program folder and runs it from there, waiting each
    ''' time.
    ''' </summary>
    Private Sub btnFB32_Click(sender As Object, e As EventArgs) Handles btnFB32.Click
        Dim strCaminhoApp As String = Application.StartupPath
        Dim strCaminhoZIP As String = IO.Path.Combine(strCaminhoApp, "ZIP")

        If IO.File.Exists(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_win32.exe")) Then
            ExecFile(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_win32.exe"), "", True)
        Else
            My.Computer.Network.DownloadFile(strFirebird32, IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_win32.exe.zip"), "", "", True, 1000, True)

            If IO.File.Exists(IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_win32.exe.zip")) Then
                UnZip(IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_win32.exe.zip"), strCaminhoApp, False)
                ExecFile(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_win32.exe"), "", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnFB32_Click, for the 64-bit package.
    ''' </summary>
    Private Sub btnFB64_Click(sender As Object, e As EventArgs) Handles btnFB64.Click
        Dim strCaminhoApp As String = Application.StartupPath
        Dim strCaminhoZIP As String = IO.Path.Combine(strCaminhoApp, "ZIP")

        If IO.File.Exists(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_x64.exe")) Then
            ExecFile(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_x64.exe"), "", True)
        Else
            My.Computer.Network.DownloadFile(strFirebird64, IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_x64.exe.zip"), "", "", True, 1000, True)

            If IO.File.Exists(IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_x64.exe.zip")) Then
                UnZip(IO.Path.Combine(strCaminhoZIP, "Firebird_2.5_x64.exe.zip"), strCaminhoApp, False)
                ExecFile(IO.Path.Combine(strCaminhoApp, "Firebird_2.5_x64.exe"), "", True)
            End If
        End If
    End Sub

    Private Sub btnAbrirSites_Click(ByVal sender As Object, e As EventArgs) Handles btnAbrirSites.Click
        Dim strPorta As String = CStr(IIf(txtPortaIIS.Text.Trim() <> "80" And txtPortaIIS.Text.Trim() <> "", ":" & txtPortaIIS.Text.Trim(), ""))
        Try
            Me.Cursor = Cursors.AppStarting
            ' Starting a URL hands it to the shell's default browser; the Finally restores the
            ' cursor either way.
            Process.Start("http://localhost" & strPorta & "/sgc")
        Catch
            Me.Cursor = Cursors.Default
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Function VerAtualizacaoTD() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Returns how many rows of Tabela have Campo = Valor, connecting to the database named by
    ''' txtFB and txtBase.
    ''' </summary>
    Private Function VerCodTabelas(Tabela As String, Campo As String, Valor As String) As Integer
        Try
            ' txtFB holds "host/port", split at the first slash: "localhost/3050" gives Host
            ' "localhost" and Porta "3050". Without a slash IndexOf is -1, Substring throws and
            ' the outer Catch returns 0.
            Dim Host As String = txtFB.Text.Substring(0, txtFB.Text.IndexOf("/"))
            Dim Porta As String = txtFB.Text.Substring(txtFB.Text.IndexOf("/") + 1, txtFB.TextLength - txtFB.Text.IndexOf("/") - 1)
            Dim NomeBanco As String = txtBase.Text.Trim()

            Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
            Dim strConexao As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
            Dim COD As Integer = 0

            ' Backslashes become forward slashes only when the path already holds a forward slash;
            ' a plain C:\db\x.fdb passes unchanged.
            If NomeBanco.Contains("/") Then
                NomeBanco = NomeBanco.Replace("\", "/")
            End If

            strConexao.Database = NomeBanco
            strConexao.Port = CInt(Porta)
            strConexao.DataSource = Host
            strConexao.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Default
            strConexao.UserID = "SYSDBA"
            strConexao.Password = "masterkey"

            Dim cn As New FirebirdSql.Data.FirebirdClient.FbConnection(strConexao.ToString)

            Try
                cn.Open()

                cmd.CommandText = "select COUNT(*) as COD from " & Tabela & " where " & Campo & " = " & Valor
                cmd.CommandType = CommandType.Text
                cmd.Connection = cn

                Dim dr As FirebirdSql.Data.FirebirdClient.FbDataReader = cmd.ExecuteReader()

                ' COUNT(*) yields one row; its value is read as text and converted.
                If dr.HasRows Then
                    Do While dr.Read()
                        COD = CInt(dr.GetString(0))
                    Loop
                End If

                cn.Close()
                Return COD
            Catch ex As Exception
                ' A connection or query failure marks txtBase red, swaps tabTabDef for tabconfig
                ' and returns 0, the same as an empty count.
                MessageBox.Show("Não foi possivél conectar na base de dados. ERRO:" & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pgconfdb.TabIndex = 0
                txtBase.Focus()
                txtBase.ForeColor = Color.White
                txtBase.BackColor = Color.Red
                btnBD.Image = My.Resources.pasta_erro

                cn.Close()
                cn.Dispose()
                tbPrin.TabPages.Remove(tabTabDef)
                tbPrin.TabPages.Add(tabconfig)
                Return COD
            End Try
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Reads the date of the last sync into UltimoSinc and shows it; any failure ends in False.
    ''' </summary>
    Private Function VerSincronizacao() As Boolean
        Try
            ' CarregaINI runs first, before txtFB and txtBase are read.
            CarregaINI()
            Dim Host As String = txtFB.Text.Substring(0, txtFB.Text.IndexOf("/"))
            Dim Porta As String = txtFB.Text.Substring(txtFB.Text.IndexOf("/") + 1, txtFB.TextLength - txtFB.Text.IndexOf("/") - 1)
            Dim NomeBanco As String = txtBase.Text.Trim()

            Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
            Dim strConexao As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder

            If NomeBanco.Contains("/") Then
                NomeBanco = NomeBanco.Replace("\", "/")
            End If

            strConexao.Database = NomeBanco
            strConexao.Port = CInt(Porta)
            strConexao.DataSource = Host
            strConexao.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Default
            strConexao.UserID = "SYSDBA"
            strConexao.Password = "masterkey"

            Dim cn As New FirebirdSql.Data.FirebirdClient.FbConnection(strConexao.ToString)

            Try
                cn.Open()

                ' With no ULTSINC value the fallback date literal is returned instead of NULL;
                ' CDate then parses the text with the current culture.
                cmd.CommandText = "select COALESCE(max(ULTSINC),'01/01/2019') as ULTIMO from GR_VERSAO"
                cmd.CommandType = CommandType.Text
                cmd.Connection = cn

                Dim dr As FirebirdSql.Data.FirebirdClient.FbDataReader = cmd.ExecuteReader()

                If dr.HasRows Then
                    Do While dr.Read()
                        UltimoSinc = CDate(dr.GetString(0))
                    Loop
                End If

                cn.Close()
            Catch ex As Exception
                MessageBox.Show("Não foi possivél conectar na base de dados. ERRO:" & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Same failure handling as VerCodTabelas, but it selects the tbSGC tab and returns
                ' False.
                pgconfdb.SelectedTab = tbSGC
                txtBase.Focus()
                txtBase.ForeColor = Color.White
                txtBase.BackColor = Color.Red
                btnBD.Image = My.Resources.pasta_erro

                cn.Close()
                cn.Dispose()
                tbPrin.TabPages.Remove(tabTabDef)
                tbPrin.TabPages.Add(tabconfig)
                Return False
            End Try

            ' On success the TD panel is relabelled to show the last sync date instead of the two
            ' version fields.
            Label24.Visible = False
            txtVAtualTD.Visible = False
            Label23.Text = "Último Sinc.: "
            txtVBaixadaTD.Text = UltimoSinc.ToString()
            Me.Update()

            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub btnTabelas_Click(sender As Object, e As EventArgs) Handles btnTabelas.Click
        Dim ds As New DataSet

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns True for error texts about objects that already exist, or that are missing while
    ''' being dropped.
    ''' </summary>
    Public Function IgnorarTAGS(erro As String) As Boolean
        ' And binds tighter than Or, so the test is: already exists, duplicate store, second
        ' definition, NOT EXIST with DROP, or NOT FOUND with DROP. "table T does not exist" alone
        ' gives False; the same text from a DROP gives True.
        If (erro.Trim().ToUpper().Contains("ALREADY EXISTS") Or erro.Trim().ToUpper().Contains("ATTEMPT TO STORE DUPLICATE") Or erro.Trim().ToUpper().Contains("ATTEMPT TO DEFINE A SECOND") _
                Or erro.Trim().ToUpper().Contains("NOT EXIST") And erro.Trim().ToUpper().Contains("DROP")) Or (erro.Trim().ToUpper().Contains("NOT FOUND") And erro.Trim().ToUpper().Contains("DROP")) Then

            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs the whole text as one command in one transaction. Returns "" on success, or the
    ''' exception message on failure after rolling back if the transaction had begun.
    ''' </summary>
    Public Function ExecSQL(consulta As String) As String
        Dim Host As String = txtFB.Text.Substring(0, txtFB.Text.IndexOf("/"))
        Dim Porta As String = txtFB.Text.Substring(txtFB.Text.IndexOf("/") + 1, txtFB.TextLength - txtFB.Text.IndexOf("/") - 1)
        Dim NomeBanco As String = txtBase.Text.Trim()

        Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand

        If NomeBanco.Contains("/") Then
            NomeBanco = NomeBanco.Replace("\", "/")
        End If

        ' ajusta scrip com set term: the SET TERM lines, the ^ terminators and COMMITs go, in any case;
        ' quoted literals are kept as written.
        If consulta.ToUpper.Contains("SET TERM") Then
            ' Literals are matched first at each position and returned unchanged, so a ^ or COMMIT
            ' inside quotes survives. "SET TERM ^ ;" then "... END^" then "SET TERM ; ^" leaves
            ' "... END".
            consulta = System.Text.RegularExpressions.Regex.Replace(consulta, "'[^']*'|SET TERM ?\^ ?;|SET TERM ?; ?\^|\^|COMMIT( WORK)?;", Function(m) If(m.Value.StartsWith("'"), m.Value, ""), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = consulta.Trim()
        End If

        Dim trRecord As FirebirdSql.Data.FirebirdClient.FbTransaction
        Dim strConexao As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
        strConexao.Database = NomeBanco
        strConexao.Port = CInt(Porta)
        strConexao.DataSource = Host
        strConexao.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Default
        strConexao.UserID = "SYSDBA"
        strConexao.Password = "masterkey"

        Dim cn As New FirebirdSql.Data.FirebirdClient.FbConnection(strConexao.ToString)

        Try
            cn.Open()
            trRecord = cn.BeginTransaction()

            cmd.CommandText = consulta
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn

            cmd.Transaction = trRecord
            cmd.ExecuteNonQuery()

            trRecord.Commit()

            cmd.Dispose()
            cn.Close()
            cn.Dispose()
            Return ""
        Catch ex As Exception
            ' trRecord is still Nothing when Open itself failed, so there is nothing to roll back.
            If trRecord IsNot Nothing Then trRecord.Rollback()
            cn.Close()
            cn.Dispose()
            cmd.Dispose()
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Runs script nroscript against the database through ScriptExecute.exe and returns the error
    ''' text it logged.
    ''' </summary>
    Public Function ExecScript(nroscript As String, anobanco As String) As String

        ' Builds "host/port:path". When it holds a slash, as the usual "localhost/3050" form does,
        ' backslashes in the path become slashes: "localhost/3050:C:/db/x.fdb".
        Dim NomeBanco As String = txtFB.Text & ":" & txtBase.Text.Trim()

        If NomeBanco.Contains("/") Then
            NomeBanco = NomeBanco.Replace("\", "/")
        End If

        ' Passes that string twice plus the script number, each quoted, and waits for the tool;
        ' its outcome is read back from logscript.ini.
        ExecFile(IO.Path.Combine(Application.StartupPath, "ScriptExecute.exe"), """" & NomeBanco.Trim() & """ """ & NomeBanco.Trim() & """ """ & nroscript & """", True)

        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "logscript.ini")) Then
            INI = New IniFile
            INI.Load(IO.Path.Combine(Application.StartupPath, "logscript.ini"), False)
            ' A missing [SCRIPT] ERRO key gives "" just as an empty one does, so "" means no error
            ' was recorded.
            Return INI.GetKeyValue("SCRIPT", "ERRO").Trim()
        Else
            Return "O ScriptExecute.exe não foi localizado em " & Application.StartupPath
        End If
    End Function

    Private Sub AtualizaVersao(Nro As String)
        ' Nro is spliced into the SQL as given, so it must be a bare number.
        ExecSQL("UPDATE GR_VERSAO SET NROSCRIPT = " & Nro & ", DATA = CURRENT_DATE")
    End Sub

    Private Sub AtualizaSinc()
        ' This stamp is what VerSincronizacao reads back as max(ULTSINC).
        ExecSQL("UPDATE GR_VERSAO SET ULTSINC = CURRENT_DATE")
    End Sub

    Private Sub btnproxTD_Click(sender As Object, e As EventArgs) Handles btnproxTD.Click
        tbPrin.TabPages.Remove(tabTabDef)
        tbPrin.TabPages.Add(tabPageFinaliza)
        ' On a fresh install the new site is also opened in the browser.
        If Acao = "I" Then btnAbrirSites_Click(sender, e)
    End Sub
    Private Sub chkRemoto_Click(sender As Object, e As EventArgs) Handles chkRemoto.Click
        Dim Host As String = txtFB.Text.Trim()

        ' Only blank and "localhost" (any case) inputs are checked; anything else leaves the box
        ' as clicked.
        If Host = "" Then
            MessageBox.Show("A porta do firebird deve ser informada, porta padrão (localhost/3050).", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFB.Focus()
            Exit Sub
        End If

        If Host.ToUpper.Contains("LOCALHOST") Then
            MessageBox.Show("Para IP (LOCALHOST) a opção será desmarcada.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            chkRemoto.Checked = False
        End If
    End Sub

    Private Sub btnRepositorio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepositorio.Click
        btnRepositorio.Image = My.Resources.pasta
        Me.caminho.Description = "Selecione o diretorio de rede do repositório"
        Me.caminho.ShowNewFolderButton = False
        ' Writes the value 18 straight into the dialog's private rootFolder field by reflection,
        ' bypassing the public RootFolder property. If that field did not exist, GetField would
        ' return Nothing and SetValue would throw.
        Me.caminho.[GetType]().GetField("rootFolder", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).SetValue(Me.caminho, CType(18, Environment.SpecialFolder))
        Select Case Me.caminho.ShowDialog()
            Case Windows.Forms.DialogResult.OK
                txtRepositorio.Text = caminho.SelectedPath
        End Select
    End Sub

    Private Sub btnBcoVazio_Click(sender As Object, e As EventArgs) Handles btnBcoVazio.Click
        Dim strCaminhoApp As String = Application.StartupPath
        Dim strCaminhoZIP As String = IO.Path.Combine(strCaminhoApp, "ZIP")

        ' ZIP is created here if missing, so DownloadFile has a folder to write into.
        Dim diretorio As New IO.DirectoryInfo(strCaminhoZIP)

        If Not diretorio.Exists Then
            diretorio.Create()
        End If

        My.Computer.Network.DownloadFile(strBancoVazio, IO.Path.Combine(strCaminhoZIP, "BancoVazio.zip"), "", "", True, 1000, True)

        ' Extraction runs only if the download left the file; its target BancoVazio folder is
        ' created first.
        If IO.File.Exists(IO.Path.Combine(strCaminhoZIP, "BancoVazio.zip")) Then
            Dim diretorioBv As New IO.DirectoryInfo(IO.Path.Combine(strCaminhoApp, "BancoVazio"))

            If Not diretorioBv.Exists Then
                diretorioBv.Create()
            End If

            UnZip(IO.Path.Combine(strCaminhoZIP, "BancoVazio.zip"), IO.Path.Combine(strCaminhoApp, "BancoVazio"), False)
        End If
    End Sub

    ''' <summary>
    ''' Expects GZip-compressed DataSet XML carrying its own inline schema (ReadSchema), as WriteXml
    ''' with WriteSchema produces.
    ''' </summary>
    Public Function UnZipDataset(data As Byte()) As DataSet
        Dim ms As New IO.MemoryStream(data)
        Dim zip As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Decompress)
        Dim ds As New DataSet
        ds.ReadXml(zip, XmlReadMode.ReadSchema)
        zip.Close()
        ms.Close()

        Return ds
    End Function

    Private Sub btnSIP_Click(sender As Object, e As EventArgs) Handles btnSIP.Click
        btnSIP.Image = My.Resources.pasta
        arquivo.Title = "Selecione a base de dados local (sip.fdb)"
        Select Case arquivo.ShowDialog
            Case Windows.Forms.DialogResult.OK
                txtCamSIP.Text = arquivo.FileName
        End Select
    End Sub

    Private Sub btnSCPI_Click(sender As Object, e As EventArgs) Handles btnSCPI.Click
        btnSCPI.Image = My.Resources.pasta
        caminho.Description = "Selecione a pasta do banco de dados do SCPI"
        ' Starts the folder browser at this path; the chosen path replaces txtCamSCPI only on OK.
        caminho.SelectedPath = "c:\sydavia\"
        Select Case caminho.ShowDialog
            Case Windows.Forms.DialogResult.OK
                txtCamSCPI.Text = caminho.SelectedPath
        End Select
    End Sub

    ''' <summary>
    ''' Loads Entidade, CNPJ and UltimoTD from the database for ConsolidaDados.
    ''' </summary>
    Private Sub CarregaDadosEntidade()
        ' Same host/port split and path handling as VerCodTabelas.
        Dim Host As String = txtFB.Text.Substring(0, txtFB.Text.IndexOf("/"))
        Dim Porta As String = txtFB.Text.Substring(txtFB.Text.IndexOf("/") + 1, txtFB.TextLength - txtFB.Text.IndexOf("/") - 1)
        Dim NomeBanco As String = txtBase.Text.Trim()

        If NomeBanco.Contains("/") Then
            NomeBanco = NomeBanco.Replace("\", "/")
        End If

        Dim strConexao As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
        strConexao.Database = NomeBanco
        strConexao.Port = CInt(Porta)
        strConexao.DataSource = Host
        strConexao.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Default
        strConexao.UserID = "SYSDBA"
        strConexao.Password = "masterkey"

        Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand
        Dim cn As New FirebirdSql.Data.FirebirdClient.FbConnection(strConexao.ToString)

        Try
            cn.Open()

            ' The subquery takes the first NROSCRIPT in GR_VERSAO, or 0 when there is none. With
            ' several companies the last row read wins; with none, the previous values stay.
            cmd.CommandText = "SELECT NOME_EMP, CNPJ_EMP, COALESCE((SELECT FIRST 1 NROSCRIPT FROM gr_versao),0) VERSAO FROM CAD_EMPRESA"
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn

            Dim dr As FirebirdSql.Data.FirebirdClient.FbDataReader = cmd.ExecuteReader()

            If dr.HasRows Then
                Do While dr.Read()
                    Entidade = dr.GetString(0)
                    CNPJ = dr.GetString(1)
                    UltimoTD = dr.GetInt32(2)
                Loop
            End If

            dr.Close()
            cmd.Dispose()
            cn.Dispose()
        Catch ex As Exception
            ' Any failure clears the company data, so ConsolidaDados, which tests CNPJ, sends
            ' nothing.
            Entidade = ""
            CNPJ = ""
            UltimoTD = 0
            cmd.Dispose()
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reports this workstation, tied to the company's CNPJ and last TD script, to the wsControle
    ''' service as one row.
    ''' </summary>
    Private Sub ConsolidaDados()
        CarregaDadosEntidade()

        If CNPJ.Trim() <> "" Then

            ' REALIZA CONTROLE DE CNPJ inserindo novos CNPJ no banco
            tabWS = New DataTable("WS")

            ' Column order must match the value order of the Rows.Add call below, which fills all
            ' 18 columns by position.
            tabWS.Columns.Add("CNPJ", GetType(String))
            tabWS.Columns.Add("NOME", GetType(String))
            tabWS.Columns.Add("IP", GetType(String))
            tabWS.Columns.Add("MAC", GetType(String))
            tabWS.Columns.Add("USUARIO", GetType(String))
            tabWS.Columns.Add("DOMINIO", GetType(String))
            tabWS.Columns.Add("NOMEMAQUINA", GetType(String))
            tabWS.Columns.Add("FABRICANTE", GetType(String))
            tabWS.Columns.Add("MODELO", GetType(String))
            tabWS.Columns.Add("SO", GetType(String))
            tabWS.Columns.Add("DIRSO", GetType(String))
            tabWS.Columns.Add("VERSAOSO", GetType(String))
            tabWS.Columns.Add("TIPOSO", GetType(String))
            tabWS.Columns.Add("PROCESSADORES", GetType(String))
            tabWS.Columns.Add("MEMORIA", GetType(String))
            tabWS.Columns.Add("TABDEF", GetType(String))
            tabWS.Columns.Add("SISTEMA", GetType(String))
            tabWS.Columns.Add("SERIALHD", GetType(String))

            ' ClientInfo gathers its fields, WMI queries included, while being constructed here.
            Dim infoCliente As ClientInfo = New ClientInfo()
            ' VB strings have no escapes, so these Replace calls turn each pair of backslashes
            ' into four; a path like C:\Windows with single backslashes passes unchanged. MAC is
            ' always sent as "1", and TABDEF carries UltimoTD.
            tabWS.Rows.Add(CNPJ, Entidade, infoCliente.IPAddress, "1", Environment.UserName, Environment.UserDomainName, infoCliente.ComputerName, infoCliente.Manufacturer, infoCliente.Model, infoCliente.OsName.Replace("\\", "\\\\"), infoCliente.WindowsDirectory.Replace("\\", "\\\\"), infoCliente.OSVersion, infoCliente.SystemType, Environment.ProcessorCount.ToString(), infoCliente.TotalPhysicalMemory.ToString(), UltimoTD.ToString(), "SGC", infoCliente.SerialHD)
            Dim ws As New wsControle.Service1

            Try
                ' A service error is shown, not thrown, and the proxy is disposed either way.
                ws.Salvar(tabWS)
                ws.Dispose()
            Catch cx As Exception
                MessageBox.Show(cx.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ws.Dispose()
            End Try

            tabWS.Dispose()

        End If
    End Sub
End Class
