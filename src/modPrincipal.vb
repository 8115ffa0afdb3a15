' Shared helpers for a billing application that keeps invoices (faturas), installments (parcelas),
' withheld taxes and settings in MySQL and reads them through ADODB recordsets. Most database
' functions build SQL text, pass it to Consultar or Executar and branch on the returned string: ""
' is success, "-1" is treated as no matching row, and anything else as an error message.
' Module-level state must be filled before the routines that splice it into SQL or command lines
' run: the logged user in usuario, the client and contact table names, the MySQL settings and
' strPrefixoTabelas. GetConfig and SetConfig front the configuracoes table that most other
' routines consult. GetFaturaHtml, BaixarParcela and the boleto exporters combine these pieces
' into invoice output and payment records.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Odbc
Imports System.IO
Imports System.Security.Cryptography
Imports System.Drawing
Imports ADODB
Imports GemBox.Spreadsheet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Net.NetworkInformation

Module modPrincipal

	''' <summary>
	''' Window message that switches a control's redrawing off (wParam 0) and back on (nonzero
	''' wParam). SetListViewColumnWidth brackets its resizing with this pair so the list repaints
	''' only once.
	''' </summary>
	Private Const WM_SETREDRAW As Integer = &HB

	''' <summary>
	''' Session user record. id and login are written into rastreamento audit rows, backup rows and
	''' invoice detail rows, and nome also goes into backup rows; the remaining fields are not read
	''' in this module.
	''' </summary>
	Public Structure tipoUsuario
		Dim id As Integer
		Dim nome As String
		Dim login As String
		Dim senha As String
		Dim tipoAcesso As String
		Dim perfil_menus As Integer
	End Structure

	''' <summary>
	''' Current user, shared by the whole program. GravaRastreamento, FazerBackup and BaixarParcela
	''' read it, so it must be filled before they run; left unfilled, id is 0 and login is Nothing.
	''' </summary>
	Public usuario As tipoUsuario
	Public intIdEmpresa 			 As Integer

	<DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
	Public Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal textSubAppName As String, ByVal textSubIdList As String) As Integer
	End Function

	''' <summary>
	''' Raw Win32 SendMessage with pointer-sized arguments; in this module it is called only to
	''' toggle WM_SETREDRAW on a ListView.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
	Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
	End Function

	Public nomeSistema 				 As String = "Fat-T"
	''' <summary>
	''' These table references are spliced unquoted after FROM, so each must already be a complete
	''' reference, such as a backquoted and optionally schema-qualified name. They start empty, and
	''' every query that uses them fails until they are set.
	''' </summary>
	Public strTabelaClientes 	 As String = ""
	Public strTabelaContatos	 As String = ""
	Public strTabelaClientesContatos As String = ""
	''' <summary>
	''' Connection settings used here only to build the mysqldump command line in FazerBackup. The
	''' port is kept as text because it is concatenated straight into that line.
	''' </summary>
	Public mySqlHostName 			 As String = ""
	Public mySqlDataBase 			 As String = ""
	Public mySqlUserName 			 As String = ""
	Public mySqlPassWord 			 As String = ""
	Public mySqlPort         	 As String = ""
	''' <summary>
	''' BackupExiste and FazerBackup use this as a schema name, as in `fatt`.`backup`, so the backup
	''' table is addressed independently of the connection's default database.
	''' </summary>
	Public strPrefixoTabelas 	 As String = "fatt"
	Public strNomeEmpresa    	 As String = ""
	Public strRazaoSocial    	 As String = ""
	Public strBancoDados        As String = ""

	''' <summary>
	''' Alternate-row colour that EfeitoZebradoListView applies to list items.
	''' </summary>
	Public cor_zebra 						 As Color = Color.FromArgb(0, 235, 235, 235)
	Public cor_foco  						 As Color = Color.Wheat

	Public MessageBoxAtiva       As TipoMessageBox = TipoMessageBox.ShowMsgBox

	Public Enum TipoMessageBox
		Msgbox
		ShowMsgBox
	End Enum

	''' <summary>
	''' Reversible character shift used by SetProxyPass and GetProxyPass. A code below 128 gets 128
	''' added and a code above 128 gets 128 subtracted, so applying Crypt twice returns the input.
	''' Example: "A" (65) becomes Chr(193), and Crypt(Chr(193)) gives "A" again. Asc and Chr go
	''' through the current ANSI code page, so both directions must run under the same code page to
	''' round-trip.
	''' </summary>
	Public Function Crypt(ByVal Texto As String) As String
		Dim ValAscII As String = ""
		For i As Integer = 1 To Len(Texto)
			If Asc(Mid(Texto, i, 1)) < 128 Then
				ValAscII = Asc(Mid(Texto, i, 1)) + 128
			ElseIf Asc(Mid(Texto, i, 1)) > 128 Then
				ValAscII = Asc(Mid(Texto, i, 1)) - 128
			End If
			
			' The Mid statement overwrites character i in place. Texto is ByVal, so only this
			' local copy changes and the caller's string is untouched.
			Mid(Texto, i, 1) = Chr(ValAscII)
		Next i
		Return Texto
	End Function
	
#Region "Funções para download de arquivo"
	''' <summary>
	''' Faz o download de um arquivo e devolve um System.IO.Stream.
	''' </summary>
	''' <param name="pArquivoOrigem">Caminho de origem do arquivo, podendo ser um nome de arquivo local ou uma URL apontando para um arquivo.</param>
	''' <param name="pProxy">Indica se uma conexão via proxy é necessária.</param>
	''' <param name="pProxyHost">Caminho do servidos proxy, caso seja necessário.</param>
	''' <param name="pProxyUser">Usuário para autenticação do proxy, caso seja necessário.</param>
	''' <param name="pProxyPass">Senha do usuário para autenticação do proxy, caso seja necessário.</param>
	''' <returns>System.IO.Stream contendo os bytes do arquivo ou, em caso de erro, null.</returns>
	''' <remarks>Essa função não é utilizada em Windows Apps.</remarks>
	Function DownloadFile(ByVal pArquivoOrigem As String, _
					  Optional pProxy As Boolean = False, _
						Optional pProxyHost As String = "", _
						Optional pProxyUser As String = "", _
						Optional pProxyPass As String = "") As System.IO.Stream

		' Reads the whole response into memory. Any exception, including a read timeout, returns
		' Nothing, so callers must test for Nothing. The response is closed either way.
		Dim response As HttpWebResponse = Nothing
		Dim responseStream As System.IO.Stream

		' WebRequest.Create sits inside the Try, so a malformed address also ends in the Catch and
		' yields Nothing.
		Try
			' Cria a requisição WebRequests
			Dim request As HttpWebRequest = WebRequest.Create(pArquivoOrigem)

			' Configura o proxy, caso necessário
			If pProxy Then
				' The True argument makes the proxy bypass local addresses. The user and password
				' are sent to the proxy as network credentials, not to the target server.
				request.Proxy = New WebProxy(pProxyHost, True, Nothing, New NetworkCredential(pProxyUser, pProxyPass))
			End If

			' Cria o objeto WebResponse
			response = request.GetResponse
			' Captura o Stream
			responseStream = response.GetResponseStream
      ' Each Read call waits at most 10,000 ms. A stall longer than that raises an exception,
      ' which the Catch turns into Nothing rather than a partial stream.
      responseStream.ReadTimeout = 10000

      ' VB array bounds are inclusive, so the buffer holds ContentLength + 1 bytes. For 5000 bytes
      ' of content there are 5001 slots, and the loop ends when Read returns 0 after the last real
      ' byte; only the pos bytes read are returned. A response without Content-Length (-1) gives
      ' an empty buffer and no read at all.
      Dim buffer(response.ContentLength) As Byte
      Dim remaining = buffer.Length
      Dim pos = 0
      ' Read may return fewer bytes than requested, so the loop advances pos and shrinks remaining
      ' until the buffer is full or the stream signals its end by returning 0.
      While (remaining > 0)
        Dim amtGot = responseStream.Read(buffer, pos, remaining)
        If (amtGot = 0) Then
          Exit While
        End If
        pos += amtGot
        remaining -= amtGot
        ' DoEvents lets the window repaint during a long download. It also lets other UI events
        ' run before this function returns, so the calling form can change state in the meantime.
        Application.DoEvents
      End While
      ' The MemoryStream wraps the same buffer and starts at position 0, so the caller can read it
      ' immediately without rewinding.
      Return New MemoryStream(buffer, 0, pos)

      Catch ex As Exception
			Return Nothing
		Finally
			If response IsNot Nothing Then response.Close()
		End Try

	End Function

	''' <summary>
	''' Faz o download de um arquivo e o copia para o caminho especificado.
	''' </summary>
	''' <param name="pArquivoOrigem">Caminho de origem do arquivo, podendo ser um nome de arquivo local ou uma URL apontando para um arquivo.</param>
	''' <param name="pArquivoDestino">Caminho completo do arquivo de destino.</param>
	''' <param name="pProgressBarEx">Opcional. Barra de progresso para acompanhar o download.</param>
	''' <param name="pLabelArquivo">Opcional. Label para exibir o nome do arquivo sendo baixado.</param>
	''' <param name="pLabelProgresso">Opcional. Label para exibir dados sobre o progresso do download.</param>
	''' <param name="pProxy">Indica se uma conexão via proxy é necessária.</param>
	''' <param name="pProxyHost">Caminho do servidos proxy, caso seja necessário.</param>
	''' <param name="pProxyUser">Usuário para autenticação do proxy, caso seja necessário.</param>
	''' <param name="pProxyPass">Senha do usuário para autenticação do proxy, caso seja necessário.</param>
	''' <returns>String vazio em caso de SUCESSO ou uma String contendo a mensagem de erro.</returns>
	''' <remarks>Essa função não é utilizada em Windows Apps.</remarks>
	Function DownloadFile(ByVal pArquivoOrigem As String, _
												ByVal pArquivoDestino As String, _
												Optional ByRef pProgressBarEx As ProgressBarEx = Nothing, _
												Optional ByRef pLabelArquivo  As Label = Nothing, _
												Optional ByRef pLabelProgresso As Label = Nothing, _
												Optional pProxy As Boolean = False, _
												Optional pProxyHost As String = "", _
												Optional pProxyUser As String = "", _
												Optional pProxyPass As String = "") As String

		' Returns "" on success or the exception message. The file is written only after the whole
		' body is in memory, so a failed download leaves any existing destination file untouched.
		' The response and the file are closed either way.
		Dim response As HttpWebResponse = Nothing
		Dim responseStream As System.IO.Stream

		Try
			' Cria a requisição WebRequests
			Dim request As HttpWebRequest = WebRequest.Create(pArquivoOrigem)

			' Configura o proxy, caso necessário
			If pProxy Then
				request.Proxy = New WebProxy(pProxyHost, True, Nothing, New NetworkCredential(pProxyUser, pProxyPass))
			End If

			' Cria o objeto WebResponse
			response = request.GetResponse
			' Captura o Stream
			responseStream = response.GetResponseStream
			' Ten seconds per Read call. A timeout reaches the Catch and comes back to the caller
			' as the exception's message.
			responseStream.ReadTimeout = 10000

			' Same sizing rule as the stream overload: ContentLength + 1 slots, so Pos + Remaining
			' stays equal to ContentLength + 1 throughout the loop. A missing Content-Length (-1)
			' gives a zero-length array, no reads at all, and an empty destination file.
			Dim Buffer(response.ContentLength) 	As Byte
			Dim Remaining 											    As Integer = Buffer.Length
			Dim Pos 															  As Integer = 0
			Dim qtdeLida 														As Integer

			If pProgressBarEx IsNot Nothing Then
				' The bar runs from 0 to ContentLength (Remaining - 1). For 5,000 bytes, Maximum
				' is 5000, and after the last read Pos is 5000, so Value finishes exactly at
				' Maximum.
				pProgressBarEx.Minimum = Pos
				pProgressBarEx.Maximum = Remaining	- 1
			End If

			If pLabelArquivo IsNot Nothing Then
				pLabelArquivo.Text = "Baixando arquivo " & Chr(39) & Path.GetFileName(pArquivoDestino) & Chr(39) & "..."
			End If

			If pLabelProgresso IsNot Nothing Then
				' The "de" figure is Pos + Remaining - 1, which stays at ContentLength for the
				' whole download because each read moves bytes from Remaining to Pos. Under the
				' "###" pattern a Pos of 0 formats as empty text, so the first message shows no
				' starting number.
				pLabelProgresso.Text = "Progresso: " & Format(Pos, "###,###,###,###") & _
															 " de " & Format(Pos + Remaining - 1, "###,###,###,###") & " bytes."
			End If

			While (Remaining > 0)
				' qtdeLida is the number of bytes that actually arrived at offset Pos, which is
				' often less than Remaining.
				qtdeLida = responseStream.Read(Buffer, Pos, Remaining)

				If (qtdeLida = 0) Then Exit While

				Pos 			 += qtdeLida
				Remaining  -= qtdeLida

				If pProgressBarEx IsNot Nothing Then
					' Value is the byte count so far, consistent with the 0 to ContentLength range
					' set before the loop.
					pProgressBarEx.Value = Pos
				End If

				If pLabelArquivo IsNot Nothing Then
					pLabelArquivo.Text = "Baixando arquivo " & Chr(39) & Path.GetFileName(pArquivoDestino) & Chr(39) & "..."
				End If

				If pLabelProgresso IsNot Nothing Then
					pLabelProgresso.Text = "Progresso: " & Format(Pos, "###,###,###,###") & _
																 " de " & Format(Pos + Remaining - 1 , "###,###,###,###") & " bytes."
				End If

				' Pumps window messages so the progress bar and labels repaint between reads.
				Application.DoEvents
			End While

			' Save data to local file
			CriarPastas(pArquivoDestino)
			' CriarPastas runs first because FileStream does not create missing folders.
			' FileMode.Create truncates an existing file, so an earlier download at that path is
			' replaced. Only the Pos bytes received are written, not the spare last slot.
			Using file As FileStream = New FileStream(pArquivoDestino, FileMode.Create, FileAccess.Write)
				file.Write(Buffer, 0, Pos)
			End Using

			' The stream is closed explicitly only on this path. On failure, the Finally closes
			' the response, which also releases its stream.
			responseStream.Close()

			Return ""

		Catch e As Exception
			Return e.Message

		Finally
			If response IsNot Nothing Then response.Close()
		End Try

	End Function

	''' <summary>
	''' Cria todas as pastas que fazem parte do caminho informado.
	''' </summary>
	''' <param name="pCaminho">Caminho completo onde as pastas serão criadas.</param>
	''' <remarks>
	''' Diferentemente do comando MkDir, se as pastas superiores já existirem, elas não serão excluídas.
	''' </remarks>
	Sub CriarPastas(ByVal pCaminho As String)

		Dim PastaAtual  		As String = ""
		' Splits the folder part of pCaminho and rebuilds it one level at a time, creating each
		' missing level. Example: "C:\dados\notas\f.pdf" gives "C:\", then "C:\dados\", then
		' "C:\dados\notas\". pCaminho is treated as a file path, so its last segment is never
		' created as a folder.
		Dim PastasCaminho As String() = Split(Path.GetDirectoryName(pCaminho), "\")

		' Cria todas as subpastas
		For Each Pasta As String In PastasCaminho
			PastaAtual &= Pasta & "\"
			' Levels that already exist, such as the drive root, are skipped.
			If Not Directory.Exists(PastaAtual) Then Directory.CreateDirectory(PastaAtual)
		Next

	End Sub

#End Region

	''' <summary>
	''' Writes one audit row to rastreamento: the current user, the machine name, the list from
	''' GetMacAddress, the description and the local timestamp. Executar's result is discarded, so
	''' the caller is not told whether the row was stored.
	''' </summary>
	Sub GravaRastreamento(ByVal descricao 	As String)

		Dim Sql 	As String = ""

		Sql = "INSERT INTO `rastreamento` SET "
		Sql += "`cod_usuario` = " & usuario.id & ", "
		' User-supplied text goes through SetStringMySql so that quotes and backslashes stay
		' inside the literal.
		Sql += "`login_usuario` = '" & SetStringMySql(usuario.login) & "', "
		Sql += "`nome_computador` = '" & My.Computer.Name & "', "
		' Can hold several bracketed addresses when the machine has more than one active adapter.
		Sql += "`mac_address` = '" & GetMacAddress() & "', "
		Sql += "`descricao` = '" & SetStringMySql(descricao) & "', "
		' Uses the workstation clock, not the server's, in the yyyy-MM-dd HH:mm:ss text form that
		' MySQL accepts.
		Sql += "`data` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "

		Executar(Sql)

	End Sub

	''' <summary>
	''' Tells whether the backup table already has a row for this database on the calendar day of
	''' pData; the yyyy-MM-dd format drops the time. A failed query also returns False, which
	''' callers cannot distinguish from no backup.
	''' </summary>
	Function BackupExiste(ByVal pDatabase As String, _
												ByVal pData 		As DateTime) As Boolean

		Dim Sql 				 	 		 As String 	 = ""
		Dim strErro 			 		 As String 	 = ""
		Dim adoBackup          As Recordset  = New Recordset

		Sql  =  "SELECT COUNT(*) "
		Sql &= 	"FROM `" & strPrefixoTabelas & "`.`backup` "
		Sql &= 	"WHERE `data` = '" & Format(pData, "yyyy-MM-dd") & "' "
		Sql &= 	"AND `database` = '" & SetStringMySql(pDatabase) & "' "

		strErro = Consultar(Sql, adoBackup)
		If strErro = "" Then
			' COUNT(*) always yields one row, so on a working connection Consultar returns "" and
			' the count decides: 0 gives False, and any other count gives True.
			If adoBackup.Fields(0).Value = 0 Then
				Return False
			else
			 	Return True
			End If
		End If

		Return False
	End Function

	''' <summary>
	''' Dumps one database with mysqldump.exe into pCaminho and records it in the backup table when the
	''' file is larger than pTamanhoMinimo bytes. Returns the file name when recorded, else "".
	''' </summary>
	Function FazerBackup(ByVal pDatabase As String, ByVal pCaminho As String, ByVal pTamanhoMinimo As Long) As String
		' Example: database "fatt" dumped at 14:05:09 gives "FATT <yyyyMMdd> 140509.sql". A "|" in
		' the database name is dropped from the file name but is still passed to mysqldump.
		Dim nomeArquivoBackup As String = UCase(Replace(pDatabase, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
		' -R also dumps stored routines, and --databases adds CREATE DATABASE/USE to
		' the file. The password must follow -p with no space. The last argument waits for
		' mysqldump to exit, so the size check below reads the finished file.
		Shell("""" & My.Application.Info.DirectoryPath & "\mysqldump.exe" & """ -h " & mySqlHostName & " -P " & mySqlPort & " -u " & _
		mySqlUserName & " -p" & mySqlPassWord & " -R " & pDatabase & " --skip-lock-tables --databases " & pDatabase & " --result-file=""" & pCaminho & "\" & nomeArquivoBackup & """", vbHide, True)
		' A row is only written when the dump exceeds the minimum size, so a failed or
		' truncated dump is not recorded as the day's backup.
		If GetFileSize(pCaminho & "\" & nomeArquivoBackup) <= pTamanhoMinimo Then Return ""
		' The ? placeholders are filled in order from the arguments that follow. Date and time
		' come from a fresh Now, so they can differ from the timestamp in the file name when the
		' dump runs across a minute or midnight.
		Executar("INSERT INTO `" & strPrefixoTabelas & "`.`backup` SET `database` = ?, `data` = ?, `hora` = ?, `caminho` = ?, `arquivo` = ?, `id_usuario` = ?, `login_usuario` = ?, `nome_usuario` = ?", _
		pDatabase, Format(Now, "yyyy-MM-dd"), Format(Now, "HH:mm:ss"), pCaminho, nomeArquivoBackup, usuario.id, usuario.login, usuario.nome)
		Return nomeArquivoBackup
	End Function

	''' <summary>
	''' Registers payment of one installment, in this order. When the shortfall reaches the
	''' configured tolerance and a new installment is allowed, it creates the next sub-installment
	''' for the difference. It then stamps the paid and withheld values on the current
	''' sub-installment, and for sub-installment 1 it deletes the installment's tax rows. When
	''' something was withheld, it inserts one row for each withheld tax. Each statement runs on its
	''' own and an error only shows a message, so later steps still execute.
	''' </summary>
	Sub BaixarParcela(ByVal pIdConcessao     As integer, _
										ByVal pIdFatura        As Int64, _
										ByVal pIdParcela       As Integer, _
										ByVal pIdSubParcela    As Integer, _
										ByVal pValorPago       As Double, _
										ByVal pValorRetido     As Double, _
										ByVal pValorParcela    As Double, _
										ByVal pAceitaNovaParcela As Boolean, _
										ByVal pDataPagamento 	 As DateTime, _
										ByVal pDataVencimento	 As DateTime, _
										ByVal pContaContabilReceita As String, _
										ByVal pMetodoBaixa 		 As String)

		Dim SqlFatura    		   As String 			= ""
		Dim strErro      		   As String 			= ""
		Dim adoFatura    		   As Recordset 	= New Recordset
		' Shortfall is the expected value minus (paid + withheld), rounded to cents so that float
		' noise such as 49.999999 is not compared against the tolerance. Example: 1000 - (900 +
		' 50) = 50.
		Dim valorDiferenca     As Double 				= Math.Round(pValorParcela - (pValorPago + pValorRetido), 2)

		' Both conditions must hold: the shortfall reaches fatura.toleranciaArredondamento, and
		' the caller allows a new installment. An overpayment gives a negative difference and
		' never creates a row.
		If (valorDiferenca >= GetConfig("fatura.toleranciaArredondamento")) and (pAceitaNovaParcela) Then
			SqlFatura = "INSERT INTO `faturas_det` SET "
			SqlFatura &= "`id_fatura` = " & pIdFatura & ", "
			SqlFatura &= "`id_parcela` = " & pIdParcela & ", "
			' The new row takes the next sub number. Paying 3-1 short creates 3-2 for the
			' difference, and a later short payment of 3-2 creates 3-3.
			SqlFatura &= "`id_sub_parcela` = " & (pIdSubParcela + 1) & ", "
			' Converting the Double to text uses the current culture, and the two Replace calls
			' turn it into a MySQL literal: under a comma-decimal culture, 49,5 becomes 49.5. This
			' relies on a culture that writes the decimal mark as a comma and no thousands
			' separator.
			SqlFatura &= "`valor_parcela` = " & Replace(Replace(valorDiferenca, ".", ""), ",", ".") & ", "
			SqlFatura &= "`data_vencimento` = '" & Format(pDataVencimento, "yyyy-MM-dd") & "', "
			' The difference row is created as of the payment date, and its due date is the
			' pDataVencimento chosen by the caller.
			SqlFatura &= "`data_criacao` = '" & Format(pDataPagamento, "yyyy-MM-dd") & "', "
			SqlFatura &= "`id_usuario` = " & usuario.id & ", "
			SqlFatura &= "`data_hora_usuario` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "

			strErro = Executar(SqlFatura)

			If strErro = "" Then

			Else
				MsgBox("Ocorreu um erro ao inserir a parcela de diferença referente ao pagamento a menor da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If
		End If

		' Marks the current sub-installment as paid with the given values and date, even if the
		' difference insert above failed.
		SqlFatura = "UPDATE `faturas_det` SET "
		SqlFatura &= "`valor_pago` = " & Replace(Replace(pValorPago, ".", ""), ",", ".") & ", "
		SqlFatura &= "`valor_retido` = " & Replace(Replace(pValorRetido, ".", ""), ",", ".") & ", "
		SqlFatura &= "`data_pagamento` = '" & Format(pDataPagamento, "yyyy-MM-dd") & "', "
		SqlFatura &= "`conta_contabil` = '" & SetStringMySql(pContaContabilReceita) & "', "
		SqlFatura &= "`metodo_baixa` = '" & SetStringMySql(pMetodoBaixa) & "' "
		SqlFatura &= "WHERE `id_fatura` = " & pIdFatura & " "
		SqlFatura &= "AND `id_parcela` = " & pIdParcela & " "
		SqlFatura &= "AND `id_sub_parcela` = " & pIdSubParcela & " "

		strErro = Executar(SqlFatura)

		If strErro = "" Then

		Else
			MsgBox("Ocorreu um erro ao realizar a baixa da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
		End If

		' Taxes are stored per installment, not per sub-installment, so they are cleared only when
		' sub-installment 1 is settled. The inserts below then recreate them for the installment.
		If pIdSubParcela = 1 Then
			SqlFatura = "DELETE "
			SqlFatura &= "FROM `faturas_impostos` "
			SqlFatura &= "WHERE `id_fatura` = " & pIdFatura & " "
			SqlFatura &= "AND `id_parcela` = " & pIdParcela & " "

			strErro = Executar(SqlFatura)

			If strErro = "" Then

			Else
				MsgBox("Ocorreu um erro ao excluir possíveis impostos atribuídos a esta parcela!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If
		End If

		' Tax rows are written only when something was withheld. A zero pValorRetido leaves
		' faturas_impostos as it is, after any deletion above.
		If pValorRetido > 0 Then
			Dim contaContabilCofins 	As String = ""
			Dim contaContabilCsll   	As String = ""
			Dim contaContabilIrrf   	As String = ""
			Dim contaContabilPis    	As String = ""
			Dim aliquotaRetencao      As Double = 0

			SqlFatura = "SELECT `conta_arrec_deb_cofins`, `conta_arrec_deb_csll`, `conta_arrec_deb_irrf`, `conta_arrec_deb_pis` "
			SqlFatura &= "FROM `concessoes` "
			SqlFatura &= "WHERE `id` = " & pIdConcessao & " "

			' The accounts come from the concession's row. When that row is missing ("-1"), the
			' four accounts stay empty and the tax rows are still inserted with an empty
			' conta_contabil.
			strErro = Consultar(SqlFatura, adoFatura)
			If strErro = "" Then
				' Appending "" turns a DBNull column into an empty string instead of raising an
				' error.
				contaContabilCofins = adoFatura.Fields("conta_arrec_deb_cofins").Value & ""
				contaContabilCsll   = adoFatura.Fields("conta_arrec_deb_csll").Value & ""
				contaContabilIrrf   = adoFatura.Fields("conta_arrec_deb_irrf").Value & ""
				contaContabilPis    = adoFatura.Fields("conta_arrec_deb_pis").Value & ""
				adoFatura.Close()
			ElseIf strErro = "-1"
				adoFatura.Close()
			Else
				MsgBox("Ocorreu um erro ao consultar as contas contábeis dos impostos retidos!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If

			SqlFatura = "SELECT `aliquota_retencao` "
			' strTabelaClientes is joined through faturas to faturas_det to reach the withholding
			' rate of the client billed for this installment.
			SqlFatura &= "FROM " & strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p` "
			SqlFatura &= "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` "
			SqlFatura &= "AND `f`.`id_fatura` = `p`.`id_fatura` "
			SqlFatura &= "AND `p`.`id_fatura` = " & pIdFatura & " "
			SqlFatura &= "AND `p`.`id_parcela` = " & pIdParcela & " "
			SqlFatura &= "AND `p`.`id_sub_parcela` = " & pIdSubParcela & " "

			strErro = Consultar(SqlFatura, adoFatura)
			If strErro = "" Then
				' If the client row is not found, aliquotaRetencao stays 0, and 0 is not 5.85, so
				' the IRRF row below uses the irrfDif rate.
				aliquotaRetencao = adoFatura.Fields("aliquota_retencao").Value
				adoFatura.Close()
			ElseIf strErro = "-1"
				adoFatura.Close()
			Else
				MsgBox("Ocorreu um erro ao consultar a alíquota de retenção praticada pelo cliente!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If

			SqlFatura = "INSERT INTO `faturas_impostos` SET "
			SqlFatura &= "`id_fatura` = " & pIdFatura & ", "
			SqlFatura &= "`id_parcela` = " & pIdParcela & ", "
			SqlFatura &= "`tipo` = 'COFINS', "
			' The stored rate is the configured percentage, with a decimal comma replaced by a dot
			' for the SQL literal.
			SqlFatura &= "`aliquota` = " & Replace(GetConfig("aliquota.retencao.cofins"), ",", ".") & ", "
			' The tax is computed on pValorParcela, the full installment value, not on the amount
			' paid. Example: 1000 at a configured 3 gives 30, and GetValorRetencaoCofins rounds
			' the result to cents.
			SqlFatura &= "`valor` = " & Replace(GetValorRetencaoCofins(pValorParcela), ",", ".") & ", "
			SqlFatura &= "`conta_contabil` = '" & contaContabilCofins & "' "

			strErro = Executar(SqlFatura)
			If strErro = "" Then
			Else
				MsgBox("Ocorreu um erro ao lançar o valor de COFINS da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If

			SqlFatura = "INSERT INTO `faturas_impostos` SET "
			SqlFatura &= "`id_fatura` = " & pIdFatura & ", "
			SqlFatura &= "`id_parcela` = " & pIdParcela & ", "
			SqlFatura &= "`tipo` = 'CSLL', "
			SqlFatura &= "`aliquota` = " & Replace(GetConfig("aliquota.retencao.csll"), ",", ".") & ", "
			SqlFatura &= "`valor` = " & Replace(GetValorRetencaoCsll(pValorParcela), ",", ".") & ", "
			SqlFatura &= "`conta_contabil` = '" & contaContabilCsll & "' "

			strErro = Executar(SqlFatura)
			If strErro = "" Then
			Else
				MsgBox("Ocorreu um erro ao lançar o valor de CSLL da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If

			SqlFatura = "INSERT INTO `faturas_impostos` SET "
			SqlFatura &= "`id_fatura` = " & pIdFatura & ", "
			SqlFatura &= "`id_parcela` = " & pIdParcela & ", "
			SqlFatura &= "`tipo` = 'IRRF', "
			' A client rate of exactly 5.85 selects aliquota.retencao.irrf; any other value,
			' including 0, selects aliquota.retencao.irrfDif. The same test drives the value on
			' the next line, so the stored rate and amount agree.
			SqlFatura &= "`aliquota` = " & Replace(IIf(aliquotaRetencao = 5.85, GetConfig("aliquota.retencao.irrf"), GetConfig("aliquota.retencao.irrfDif")), ",", ".") & ", "
			SqlFatura &= "`valor` = " & Replace(GetValorRetencaoIrrf(pValorParcela, IIf(aliquotaRetencao = 5.85, False, True)), ",", ".") & ", "
			SqlFatura &= "`conta_contabil` = '" & contaContabilIrrf & "' "

			strErro = Executar(SqlFatura)
			If strErro = "" Then
			Else
				MsgBox("Ocorreu um erro ao lançar o valor de IRRF da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If

			SqlFatura = "INSERT INTO `faturas_impostos` SET "
			SqlFatura &= "`id_fatura` = " & pIdFatura & ", "
			SqlFatura &= "`id_parcela` = " & pIdParcela & ", "
			SqlFatura &= "`tipo` = 'PIS', "
			SqlFatura &= "`aliquota` = " & Replace(GetConfig("aliquota.retencao.pis"), ",", ".") & ", "
			SqlFatura &= "`valor` = " & Replace(GetValorRetencaoPis(pValorParcela), ",", ".") & ", "
			SqlFatura &= "`conta_contabil` = '" & contaContabilPis & "' "

			strErro = Executar(SqlFatura)
			If strErro = "" Then
			Else
				MsgBox("Ocorreu um erro ao lançar o valor de PIS da parcela selecionada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			End If
		End If
	End Sub

	''' <summary>
	''' Puts pForm's centre on pOwner's centre in screen coordinates. Example: an owner with Left
	''' 100 and Width 800 and a form with Width 400 give Left = 400 - 200 + 100 = 300. The "/"
	''' division yields a Double, which is rounded when assigned back to the Integer property.
	''' </summary>
	Sub CenterFormByOwner(ByRef pForm 			As Form, _
												ByRef pOwner 			As Form)

		pForm.Left =   (pOwner.Width / 2 - pForm.Width / 2) + pOwner.Left
		pForm.Top  =   (pOwner.Height / 2 - pForm.Height / 2) + pOwner.Top

	End Sub

	''' <summary>
	''' True only when exactly one bank row has this id, compared as a quoted string. Zero or
	''' several matches, or a query error, give False.
	''' </summary>
	Function BancoExiste(ByVal pBanco As String) As Boolean

		Dim Sql 			As String = ""
		Dim strErro 	As String = ""
		Dim adoBanco 	As Recordset = New Recordset

		Sql  =  "SELECT COUNT(*) AS `qtde` "
		Sql &=  "FROM `bancos` "
		Sql &=  "WHERE `id` = '" & SetStringMySql(pBanco) & "' "

		strErro = Consultar(Sql, adoBanco)
		If strErro = "" Then
			If adoBanco.Fields("qtde").Value = 1
				Return True
			Else
				Return False
			End If
		End If

		Return False

	End Function

	''' <summary>
	''' True when at least one client row has this code. Both no row ("-1") and a query error give
	''' False, so a database failure reads as an unknown client.
	''' </summary>
	Function ClienteExiste(ByVal pCodigoOns As Integer) As Boolean

		Dim Sql 					As String = ""
		Dim strErro 			As String = ""
		Dim adoCliente 		As Recordset = New Recordset

		Sql  =  "SELECT `codigo_ons` "
		Sql &=  "FROM " & strTabelaClientes & " "
		Sql &= 	"WHERE `codigo_ons` = " & pCodigoOns & " "

		strErro = Consultar(Sql, adoCliente)
		If strErro = ""
      Return True
		Elseif strErro = "-1"
			Return False
		Else
			Return False
		End If

	End Function

	''' <summary>
	''' Returns the client's withholding rate, or 0 when the client is missing or the query fails.
	''' Callers cannot tell a stored rate of 0 from a missing client.
	''' </summary>
	Function GetAliquotaRetencaoCliente(ByVal pCodigoOns As Integer) As Double
		Dim Sql 			 As String = ""
		Dim strErro 	 As String = ""
		Dim adoCliente As Recordset = New Recordset

		Sql  =  "SELECT `aliquota_retencao` "
		Sql &=  "FROM " & strTabelaClientes & " "
		Sql &= 	"WHERE `codigo_ons` = " & pCodigoOns & " "

		strErro = Consultar(Sql, adoCliente)
		If strErro = ""
		else
			Return 0
		End If

		Return adoCliente.Fields("aliquota_retencao").Value
	End Function

	''' <summary>
	''' Reads one setting from configuracoes and converts it according to its tipo column. When the
	''' name is missing or the query fails, it returns pRetornoPadrao if one was given, first saving
	''' it as a new setting when pCreateIfNotExists is True; without a default it returns "".
	''' Callers such as GetCamposContabilizacaoRm use that "" to detect a missing setting. Example:
	''' GetConfig("x", 10, True) on a missing name inserts tipo "Número Inteiro" with valor 10 and
	''' returns 10.
	''' </summary>
	Function GetConfig(ByVal pParametro		  As String, _
									   Optional ByVal pRetornoPadrao As Object = Nothing, _
									   Optional ByVal pCreateIfNotExists As Boolean = False) As Object

		Dim Sql 					As String 		= ""
		Dim strErro       As String 	 		= ""
		Dim adoConfig     As Recordset	 	= New Recordset

		Sql  =  "SELECT `tipo`, `valor` "
		Sql &=  "FROM `configuracoes` "
		Sql &=  "WHERE `nome` = '" & SetStringMySql(pParametro) & "' "

		strErro = Consultar(Sql, adoConfig)
		If strErro = "" Then
		 	' tipo decides the .NET type returned. The same stored text "40" comes back as Integer
		 	' 40 under "Número Inteiro" and as Double 40 under "Número Real".
		 	Select Case adoConfig.Fields("tipo").Value
		 		Case "String"
					Return CStr(adoConfig.Fields("valor").Value)
			 	Case "Número Inteiro"
					Return CInt(adoConfig.Fields("valor").Value)
			 	Case "Número Real"
					Return CDbl(adoConfig.Fields("valor").Value)
			 	Case "Boolean"
					' Only the exact text "True" counts as true; "true", "1" or "S" all yield
					' False. SetConfig stores a Boolean as "True" or "False", which round-trips
					' here.
					Return IIf(adoConfig.Fields("valor").Value = "True", True, False)
		 		Case Else
		 			Return adoConfig.Fields("valor").Value
			End Select
		Else
			' A default of Nothing means no default: the caller gets "" and no row is written.
			If pRetornoPadrao IsNot Nothing Then
				If pCreateIfNotExists Then
					Dim strTipo As String

					' The type saved for a new setting is inferred from the default's runtime
					' type. A Long or Decimal default is stored as "<Tipo Desconhecido>", which
					' GetConfig later returns unconverted through Case Else.
					If TypeOf pRetornoPadrao Is String Then
						strTipo = "String"
					elseIf TypeOf pRetornoPadrao Is Integer
						strTipo = "Número Inteiro"
					elseIf TypeOf pRetornoPadrao Is Double
						strTipo = "Número Real"
					elseIf TypeOf pRetornoPadrao Is Boolean
						strTipo = "Boolean"
					else
						strTipo = "<Tipo Desconhecido>"
					End If

				 ' The default is written both as the current value and as valor_padrao; the
				 ' description stays empty and acesso is 0.
				 SetConfig(pParametro, strTipo, pRetornoPadrao, pRetornoPadrao)
				End If

				Return pRetornoPadrao
			Else
		 		Return ""
			End If
		End If

	End Function

	''' <summary>
	''' Returns every company column plus two literal columns, titulo_relatorio and
	''' subtitulo_relatorio, so a report can bind its whole header to one recordset. The recordset
	''' is returned open, and closing it is the caller's job. No company row gives Nothing silently;
	''' a query error gives Nothing after a message.
	''' </summary>
	Function GetCabecalhoRelatorio(ByVal 	strTituloRelatorio 		As String, _
					  									 ByVal 	strSubTituloRelatorio As String) As Recordset

		Dim Sql 									   As String = ""
		Dim strErro 								 As String = ""
		Dim adoCabecalhoRelatorio 	 As Recordset = New Recordset

		'OBTEM DADOS DA EMPRESA
		Sql  =  "SELECT *, "
		Sql &=  "'" & SetStringMySql(strTituloRelatorio) 		& "' AS `titulo_relatorio`, "
		Sql &=  "'" & SetStringMySql(strSubTituloRelatorio) & "' AS `subtitulo_relatorio` "
		Sql &=  "FROM `empresa` "

		strErro = Consultar(Sql, adoCabecalhoRelatorio)
		If strErro = "" Then
			Return adoCabecalhoRelatorio
		ElseIf strErro = "-1"
			Return Nothing
		Else
			MsgBox("Ocorreu um erro ao consultar os dados do cabeçalho do relatório!" & vbNewLine & vbNewLine & strErro,MsgBoxStyle.Exclamation)
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Fills the export field widths from configuracoes, each as text, plus the four-digit-year
	''' flag. A missing width is replaced by its default and saved with acesso 1, so the first call
	''' creates the settings. Example: with no contabilizacao.rm.tamanhoCampoConta row,
	''' pTamanhoConta becomes "40" and that row is inserted.
	''' </summary>
	Sub GetCamposContabilizacaoRm(ByRef pTamanhoConta 						  As String, _
																ByRef pTamanhoCentroCusto 				As String, _
																ByRef pTamanhoCodigoFilial 				As String, _
																ByRef pTamanhoComplementoHistorico As String, _
																ByRef pTamanhoCodigoLoteOrigem 		As String, _
																ByRef pTamanhoNumeroDocumento 		 	As String, _
																ByRef pAnoQuatroDigitos 					 	As Boolean)

		' GetConfig returns an Integer for a "Número Inteiro" row, and the String ByRef receives
		' its text. A missing row comes back as "", which triggers the default below.
		pTamanhoConta = GetConfig("contabilizacao.rm.tamanhoCampoConta")
		If pTamanhoConta = "" Then
			pTamanhoConta = "40"
			SetConfig("contabilizacao.rm.tamanhoCampoConta", "Número Inteiro", _
								pTamanhoConta, pTamanhoConta, "Define o tamanho do campo Conta Contábil.", 1)
		End If

		pTamanhoCentroCusto = GetConfig("contabilizacao.rm.tamanhoCampoCentroCusto")
		If pTamanhoCentroCusto = "" Then
			pTamanhoCentroCusto = "25"
			SetConfig("contabilizacao.rm.tamanhoCampoCentroCusto", "Número Inteiro", _
								pTamanhoCentroCusto, pTamanhoCentroCusto, "Define o tamanho do campo Centro de Custo.", 1)
		End If

		pTamanhoCodigoFilial = GetConfig("contabilizacao.rm.TamanhoCampoCodigoFilial")
		If pTamanhoCodigoFilial = "" Then
			pTamanhoCodigoFilial = "3"
			SetConfig("contabilizacao.rm.tamanhoCampoCodigoFilial", "Número Inteiro", _
								pTamanhoCodigoFilial, pTamanhoCodigoFilial, "Define o tamanho do campo Código da Filial.", 1)
		End If

		pTamanhoComplementoHistorico = GetConfig("contabilizacao.rm.TamanhoCampoComplementoHistorico")
		If pTamanhoComplementoHistorico = "" Then
			pTamanhoComplementoHistorico = "250"
			SetConfig("contabilizacao.rm.tamanhoCampoComplementoHistorico", "Número Inteiro", _
								pTamanhoComplementoHistorico, pTamanhoComplementoHistorico, "Define o tamanho do campo Complemento de Histórico.", 1)
		End If

		pTamanhoCodigoLoteOrigem = GetConfig("contabilizacao.rm.TamanhoCampoCodigoLoteOrigem")
		If pTamanhoCodigoLoteOrigem = "" Then
			pTamanhoCodigoLoteOrigem = "6"
			SetConfig("contabilizacao.rm.tamanhoCampoCodigoLoteOrigem", "Número Inteiro", _
								pTamanhoCodigoLoteOrigem, pTamanhoCodigoLoteOrigem, "Define o tamanho do campo Código do Lote de Origem.", 1)
		End If

    pTamanhoNumeroDocumento = GetConfig("contabilizacao.rm.tamanhoCampoNumeroDocumento")
    If pTamanhoNumeroDocumento = ""
      pTamanhoNumeroDocumento = "8"
      SetConfig("contabilizacao.rm.tamanhoCampoNumeroDocumento", "Número Inteiro", pTamanhoNumeroDocumento, pTamanhoNumeroDocumento, "Define o tamanho do campo Número do Documento.", 1)
    End If

		' For a missing row GetConfig returns "", and assigning "" to a Boolean raises
		' InvalidCastException. The Catch uses that to supply True and create the setting.
		Try
			pAnoQuatroDigitos = GetConfig("contabilizacao.rm.anoQuatroDigitos")
		Catch ex As Exception
			pAnoQuatroDigitos = True
			SetConfig("contabilizacao.rm.anoQuatroDigitos", "Boolean", _
								True, True, "Define a quantidade de dígitos para o ano nos campos de data.", 1)
		End Try

	End Sub

	''' <summary>
	''' Looks up a municipality code by name and state. LIKE without wildcards matches the whole
	''' text, so only names equal under the column's collation are found. On no match it returns
	''' Consultar's own text, so callers receive "-1" or an error message in place of a code.
	''' </summary>
	Function GetCodMunicipio(ByVal strMunicipio As String, ByVal strUf As String) As String

		Dim Sql 	    					As String 				= ""
		Dim strErro       			As String 				= ""
		Dim adoCodMunicipio 		As Recordset 			= New Recordset

		'BUSCA CÓDIGO DO MUNICIPIO
		Sql 	= "SELECT `cod_municipio` "
		Sql 	+= "FROM `cod_uf_municipio` "
		Sql 	+= "WHERE `nome_municipio` LIKE('" & SetStringMySql(strMunicipio).Trim & "') "
		Sql 	+= "AND `uf` LIKE ('" & SetStringMySql(strUf.Trim) & "') "

		strErro = Consultar(Sql, adoCodMunicipio)
		If strErro = "" Then
			Return adoCodMunicipio.Fields("cod_municipio").Value
		Else
			Return strErro
		End If

	End Function

	''' <summary>
	''' DISTINCT collapses the one-row-per-municipality table to the state's code. As in
	''' GetCodMunicipio, a failed lookup returns Consultar's text ("-1" or an error) instead of a
	''' code.
	''' </summary>
	Function GetCodUf(ByVal strUf As String) As String

		Dim Sql 	  As String 				= ""
		Dim strErro   As String 				= ""
		Dim adoCodUf  As Recordset		  = New Recordset

		'BUSCA CÓDIGO DA UF
		Sql 	= "SELECT DISTINCT(`cod_uf`) "
		Sql 	+= "FROM `cod_uf_municipio` "
		Sql 	+= "WHERE `uf` LIKE ('" & SetStringMySql(strUf.Trim) & "') "

		strErro = Consultar(Sql, adoCodUf)
		If strErro = "" Then
			Return adoCodUf.Fields("cod_uf").Value
		Else
			Return strErro
		End If

	End Function

	''' <summary>
	''' Collects, as bullet lines, every reason the invoice can no longer be changed: exported to
	''' accounting, cancelled, and, for each installment row, paid or exported. An empty result
	''' means nothing blocks it. A query error shows a message, and checking continues with the next
	''' query.
	''' </summary>
	Function IsFaturaBloqueada(ByVal pIdFatura			As Integer) As String

		Dim Sql 			   As String 		  = ""
		Dim strErro 	   As String 		  = ""
		Dim adoFatura    As Recordset 	  = New Recordset
		Dim strTotal			 As String      = ""

		Sql  =  "SELECT `data_exportacao_contabil`, `flag_cancelada` "
		Sql &=  "FROM `faturas` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
			If Not IsDBNull(adoFatura.Fields("data_exportacao_contabil").Value)
				strTotal &= " ● A fatura já foi contabilizada." & vbNewLine
			End If

	    If adoFatura.Fields("flag_cancelada").Value = "S" Then
	      strTotal &= " ● A fatura já está Cancelada." & vbNewLine
	    End If

	    ' The recordset is closed before the same object goes to the next Consultar, because an
	    ' ADO Recordset cannot be opened again while it is still open.
	    adoFatura.Close()
		elseIf strErro = "-1"
			adoFatura.Close()
		else
			MsgBox("Ocorreu um erro ao verificar se a fatura está bloqueada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
		End If

		Sql  =  "SELECT `id_parcela`, `id_sub_parcela`, `valor_pago`, `data_exportacao_contabil` "
		Sql &=  "FROM `faturas_det` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "
		Sql &=  "ORDER BY `id_parcela`, `id_sub_parcela` "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
			While Not adoFatura.EOF
				If adoFatura.Fields("valor_pago").Value > 0 Then
					' A qualquer momento, uma nova tolerância poderá ser criada,
					' nesse caso a condição abaixo deve levar em consideração a
					' nova tolerância, ao invés da tolerância zero.
					strTotal &= " ● A parcela " & Format(adoFatura.Fields("id_parcela").Value, "00") & "-" & _
							    adoFatura.Fields("id_sub_parcela").Value & " já foi quitada." & vbNewLine
				End If

				If Not IsDBNull(adoFatura.Fields("data_exportacao_contabil").Value) Then
					' Labels read installment-sub, with the installment padded to two digits:
					' installment 3, sub 2 appears as "03-2".
					strTotal &= " ● A parcela " & Format(adoFatura.Fields("id_parcela").Value, "00") & "-" & _
							    adoFatura.Fields("id_sub_parcela").Value & " já foi contabilizada." & vbNewLine
				End If

				adoFatura.MoveNext
			End While

			adoFatura.Close()
		elseIf strErro = "-1"
			adoFatura.Close()
		else
			MsgBox("Ocorreu um erro ao verificar se a fatura está bloqueada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
		End If

		Return strTotal

	End Function

	''' <summary>
	''' Examines only the first row in installment order, the earliest installment's first
	''' sub-installment, and returns True when it is paid or exported. No rows or a query error give
	''' False.
	''' </summary>
	Function IsFaturaBloqueadaPar(ByVal pIdFatura As Integer) As Boolean

		Dim Sql 			   As String 		 			= ""
		Dim strErro  	   As String 		 			= ""
		Dim adoFatura    As Recordset 	 			= New Recordset

		Sql  =  "SELECT `valor_pago`, `data_exportacao_contabil` "
		Sql &=  "FROM `faturas_det` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "
		Sql &=  "ORDER BY `id_parcela`, `id_sub_parcela` "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
		else
			Return false
		End If

		Return IIf(adoFatura.Fields("valor_pago").Value > 0 Or _
							 Not IsDBNull(adoFatura.Fields("data_exportacao_contabil").Value), _
		                   True, False)
	End Function

	''' <summary>
	''' True only when flag_cancelada is "S"; a missing invoice or a query error gives False.
	''' </summary>
	Function IsFaturaCancelada(ByVal pIdFatura As Integer) As Boolean

		Dim Sql 				 As String 		 		  = ""
		Dim strErro  		 As String 		 		  = ""
		Dim adoFatura    As Recordset 	 		  = New Recordset

		Sql  =  "SELECT `flag_cancelada` "
		Sql &=  "FROM `faturas` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
		else
			Return false
		End If

		Return IIf(adoFatura.Fields("flag_cancelada").Value = "S", _
		           True, False)

	End Function

	''' <summary>
	''' An invoice counts as exported once data_exportacao_contabil holds any value; a missing
	''' invoice or a query error gives False.
	''' </summary>
	Function IsFaturaContabilizada(ByVal pIdFatura 	As Integer) As Boolean

		Dim Sql 			   As String 	   = ""
		Dim strErro        As String 	   = ""
		Dim adoFatura      As Recordset = New Recordset

		Sql  =  "SELECT `data_exportacao_contabil` "
		Sql &=  "FROM `faturas` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
		else
			Return false
		End If

		Return Not IsDBNull(adoFatura.Fields("data_exportacao_contabil").Value)

	End Function

	''' <summary>
	''' Compares each open form's Name property, which is the design-time name and not the caption,
	''' so callers must pass the form's Name.
	''' </summary>
	Function IsFormOpen(ByVal pFormName As String) As Boolean

		Dim Found As Boolean = False

		For Each frm As Form In Application.OpenForms
			If frm.Name = pFormName Then
				Found = True
				Exit For
			End If
		Next

		Return Found
	End Function

	''' <summary>
	''' pModo selects the checks by letter: "P" reports a paid sub-installment, "C" an exported one,
	''' and "PC" both. Example: a paid, unexported 02-1 checked with "C" returns "", and checked
	''' with "P" returns one line. No matching row returns "" without a message.
	''' </summary>
	Function IsParcelaBloqueada(ByVal pIdFatura 			 As Integer, _
														  ByVal pIdParcela 			 As Integer, _
														  ByVal pIdSubParcela 		 As Integer, _
														  ByVal pModo              As String) As String

		Dim Sql 			 	 		  As String		  = ""
		Dim strErro			 	 	  As String		  = ""
		Dim adoParcela        As Recordset   = New Recordset
		Dim strTotal          As String 		 = ""

		Sql  =  "SELECT `id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_pago`, `data_pagamento`, `data_exportacao_contabil` "
		Sql &=  "FROM `faturas_det` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "
		Sql &=  "AND `id_parcela` = " & pIdParcela & " "
		Sql &=  "AND `id_sub_parcela` = " & pIdSubParcela & " "

		strErro = Consultar(Sql, adoParcela)
		If strErro = ""
			While Not adoParcela.EOF
				If (adoParcela.Fields("valor_pago").Value > 0) And (pModo.Contains("P"))
					' A qualquer momento, uma nova tolerância poderá ser criada,
					' nesse caso a condição abaixo deve levar em consideração a
					' nova tolerância, ao invés da tolerância zero.
					strTotal &= " * A parcela " & Format(adoParcela.Fields("id_parcela").Value, "00") & "-" & _
							    adoParcela.Fields("id_sub_parcela").Value & " já foi quitada." & vbNewLine
				End If

				If Not IsDBNull(adoParcela.Fields("data_exportacao_contabil").Value) And (pModo.Contains("C"))
					strTotal &= " * A parcela " & Format(adoParcela.Fields("id_parcela").Value, "00") & "-" & _
							    adoParcela.Fields("id_sub_parcela").Value & " já foi contabilizada." & vbNewLine
				End If

				adoParcela.MoveNext
			End While
		elseIf strErro = "-1"
		else
			MsgBox("Ocorreu um erro ao verificar se a fatura está bloqueada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
		End If

		Return strTotal

	End Function

	''' <summary>
	''' Refills the combo with contract numbers. The list is cleared first, so an empty table or a
	''' failed query leaves the combo empty after the message.
	''' </summary>
	Sub FillComboConcessoes(ByRef pComboConcessoes 	As ComboBox, _
												  ByVal pAddTodas 				As Boolean)

		Dim Sql       				As String    = ""
		Dim strErro      			As String    = ""
		Dim adoConcessoes 		As Recordset = New Recordset

		pComboConcessoes.Items.Clear

		Sql = "SELECT `contrato` "
		Sql += "FROM `concessoes` "
		' Orders by the last four characters, then by the first two, so "ZZ/0001" comes before
		' "AA/0002".
		Sql += "ORDER BY RIGHT(`contrato`, 4), LEFT(`contrato`, 2) "
		strErro 			  = Consultar(Sql, adoConcessoes)

		If strErro = "" Then
		ElseIf strErro = "-1" Then
			MsgBox("Não existem concessões cadastradas!", MsgBoxStyle.Exclamation)
			Exit Sub
		Else
			MsgBox("Ocorreu um erro ao carregar as concessões cadastradas!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		' TODAS is added before the contracts so that it sits at index 0.
		If pAddTodas Then
			pComboConcessoes.Items.Add("TODAS")
		End If

	  While Not adoConcessoes.EOF
	    pComboConcessoes.Items.Add(adoConcessoes.Fields("contrato").Value.ToString())
      adoConcessoes.MoveNext()
	  End While

    ' With TODAS present, it is preselected. Without it, a single contract is preselected, and
    ' several contracts leave no selection, so the user must choose.
    If pAddTodas Then
    	pComboConcessoes.SelectedIndex = 0
	  Else
	  	If pComboConcessoes.Items.Count = 1
	    	pComboConcessoes.SelectedIndex = 0
	  	Else
	    	pComboConcessoes.SelectedIndex = -1
	  	End If
	  End If

  End Sub

	''' <summary>
	''' Title-cases text word by word. Words of three or more characters get a capital first letter
	''' and the rest lower case. Two-character words become lower case, unless the second character
	''' is "." (then upper case), and single characters become upper case. Example: "RUA DE BAIXO"
	''' gives "Rua de Baixo", and "S. PAULO" gives "S. Paulo".
	''' </summary>
	Function FirstToUpper(ByVal entrada As String) As String

		Dim saida 				  As String = ""
		Dim saidaFinal 		  As String = ""
		Dim i 				 			As Integer
		Dim tamanhoEntrada 	As Integer = entrada.Length

		For i = 1 To tamanhoEntrada
			' The inner loop consumes a whole word and moves i past it; the For's own step then
			' skips the space. Mid beyond the end returns "", so the non-short-circuit And never
			' reads out of range.
			While Mid(entrada, i, 1) <> " " And i <= entrada.Length
				saida += Mid(entrada, i, 1)
				i += 1
			End While

			If saida.Length > 0 Then

				If saida.Length > 2 Then

					saida = UCase(Mid(saida, 1, 1)) & LCase(Mid(saida, 2))

				ElseIf saida.Length = 2 Then

					If Mid(saida, 2, 1) = "." Then

						saida = UCase(saida)

					Else

						saida = LCase(saida)

					End If

				ElseIf saida.Length = 1 Then

					saida = UCase(saida)

				Else

					saida = LCase(saida)

				End If

			End If

			' A space is appended after a word only when the scan stopped before the final
			' character, so the result has no trailing space.
			If i < entrada.Length Then

				saidaFinal += (saida & " ")

			Else
				saidaFinal += (saida)

			End If

			saida = ""
		Next

		FirstToUpper = saidaFinal

	End Function

	''' <summary>
	''' Inserts colons into the 12 hex digits from PhysicalAddress.ToString: "001A2B3C4D5E" becomes
	''' "00:1A:2B:3C:4D:5E". Only the first six pairs are kept.
	''' </summary>
	Private Function FormatMacAddress(ByVal pMacAddress As String) As String
		Return Mid(pMacAddress, 1, 2) & ":" & _
			     Mid(pMacAddress, 3, 2) & ":" & _
			     Mid(pMacAddress, 5, 2) & ":" & _
			     Mid(pMacAddress, 7, 2) & ":" & _
			     Mid(pMacAddress, 9, 2) & ":" & _
			     Mid(pMacAddress, 11, 2)
	End Function

	''' <summary>
	''' Returns the PIS or COFINS rate for pTipo. When fatura.pisCofins.aliquotasFixas is true, the
	''' month filter is left out and the first row for the type is used; otherwise a row must exist
	''' for pMesAno. A missing rate or a query error returns 0.
	''' </summary>
	Function GetAliquotaPisCofins(ByVal pTipo 		 As String, _
														    ByVal pMesAno    As String) As Double
		Dim Sql 		 	 			As String 		= ""
		Dim strErro      		As String 		= ""
		Dim adoAliquotaCofins As Recordset  = New Recordset

		Sql  =  "SELECT `aliquota` "
		Sql &=  "FROM `aliquotas_pis_cofins` "
		Sql &=  "WHERE `tipo` = '" & SetStringMySql(pTipo) & "' "
		If Not GetConfig("fatura.pisCofins.aliquotasFixas")
			Sql &=  "AND `mesano` = '" & SetStringMySql(pMesAno) & "' "
		End If

		strErro = Consultar(Sql, adoAliquotaCofins)
		If strErro = ""
			Return adoAliquotaCofins.Fields("aliquota").Value
		ElseIf strErro = "-1"
			Return 0
		Else
			Return 0
		End If

	End Function

	''' <summary>
	''' Finds the first detail row of an .xls sheet. Starting at zero-based row 5, it moves down
	''' until column A holds a number and returns that row index. On a load failure, or when no
	''' row of the sheet holds one, it calls the form's AddLog and returns -1.
	''' </summary>
	Function GetInicioAvc(ByVal 	pArquivo				As String, _
	                      ByVal   pFormOrigem     As Form) As Integer
		Dim countLinha 	As Integer = 5
		Dim ef          As GemBox.Spreadsheet.ExcelFile = New GemBox.Spreadsheet.ExcelFile

		Try
			' LoadXls reads only the older binary .xls format. An exception whose message mentions
			' OLE2 is replaced by a message asking for that format.
			ef.LoadXls(pArquivo)
		Catch exc			As Exception
			' CallByName calls AddLog late-bound, so pFormOrigem must expose a public AddLog
			' method that takes one argument.
			CallByName(pFormOrigem,"AddLog",CallType.Method,IIf(exc.Message.Contains("OLE2"),"O formato do arquivo deve ser `Pasta de Trabalho do Excel 97-2003`! ",exc.Message))
			Return -1
		End Try

		' Obtém a primeira linha de detalhe
		While Not IsNumeric(ef.Worksheets(0).Cells(countLinha,0).Value)
			' IsNumeric is False for an empty cell's Nothing and for text, so blank and heading
			' rows are skipped until column A holds a number.
			countLinha += 1
			' An Excel 97-2003 sheet ends at row 65536 (index 65535).
			If countLinha > 65535 Then
				CallByName(pFormOrigem,"AddLog",CallType.Method,"Nenhuma linha de detalhe foi localizada na planilha!")
				Return -1
			End If
		End While

		Return countLinha
	End Function

	''' <summary>
	''' Grosses up the base so that PIS + COFINS equal exactly baseCalculo minus base; the formula
	''' reduces to base × 100 / (100 − (PIS + COFINS)). Example: base 1000 with 1.65 and 7.6 gives
	''' 1000 × 100 / 90.75 ≈ 1101.93, so PIS ≈ 18.18 and COFINS ≈ 83.75. The result is not rounded,
	''' and any tipo other than "PIS" or "COFINS" returns 0.
	''' </summary>
	Function GetPisCofins(ByVal 	base 			As Double, _
	                      ByVal 	indicePis 		As Double, _
												ByVal 	indiceCofins 	As Double, _
												ByVal 	tipo 					As String) As Double
	  Dim vPisCofins 		As Double
	  Dim baseCalculo 	As Double

	  baseCalculo = base * (1 + ((indicePis + indiceCofins) / (100 - (indicePis + indiceCofins))))
	  If tipo = "PIS" Then
	    vPisCofins = baseCalculo * (indicePis / 100)
	  ElseIf tipo = "COFINS"
	    vPisCofins = baseCalculo * (indiceCofins / 100)
	  End If

	  Return vPisCofins
	End Function

  Function GetProxyStatus() As Boolean

    ' Proxy settings live under the program's Proxy key in HKEY_CURRENT_USER, named after
    ' nomeSistema. SetProxyStatus stores a DWORD, and 1 converts to True. The "0" default applies
    ' when the key exists without the value; when the key itself is missing, GetValue returns
    ' Nothing, which converts to False.
    Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
    																		   "\Proxy", "ProxyAtivo", "0")

  End Function

	Function GetProxyHost() As String

		' Host and port are stored separately; GetLogotipoFatura joins them as host:port for the
		' proxy.
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																				 "\Proxy", "ProxyHostname", "")

	End Function

	Function GetProxyPort() As String
	  
		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																				 "\Proxy", "ProxyPort", "")

	End Function

	Function GetProxyUser() As String

		Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																				 "\Proxy", "ProxyUsername", "")

	End Function

	Function GetProxyPass() As String

		' SetProxyPass stores the password through Crypt, which also turns it back.
		Return Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																				 "\Proxy", "ProxyPassword", ""))

	End Function

	''' <summary>
	''' Returns "" when the client is missing or the query fails.
	''' </summary>
	Function GetRazaoSocialCliente(ByVal pCodigoOns As Integer) As String
		Dim Sql 					 As String = "SELECT `razao_social` FROM " & strTabelaClientes & " WHERE `codigo_ons` = " & pCodigoOns & " "
		Dim strErro 			 As String = ""
		Dim adoCliente  	 As Recordset = New Recordset

		strErro = Consultar(Sql, adoCliente)
		If strErro = "" Then
			Return adoCliente.Fields("razao_social").Value
		Else
			Return ""
		End If
	End Function

	Function GetSiglaCliente(ByVal pCodigoOns As Integer) As String
    ' Unlike GetRazaoSocialCliente, a missing client or a query error returns the visible text
    ' "CLIENTE NÃO LOCALIZADO!" instead of "".
    Dim Sql 			 As String = "SELECT `sigla` FROM "  & strTabelaClientes & " WHERE `codigo_ons` = " & pCodigoOns & " "
	  Dim strErro 	 As String = ""
	  Dim adoCliente As Recordset = New Recordset

	  strErro = Consultar(Sql, adoCliente)
	  If strErro = "" Then
	  	Return adoCliente.Fields("sigla").Value
	  Else
    	Return "CLIENTE NÃO LOCALIZADO!"
    End If
	End Function

  ''' <summary>
  ''' Returns the stored type code, such as the "avc", "cct", "juros" and "avulsa" values that
  ''' GetFaturaHtml branches on. A missing invoice or a query error returns "".
  ''' </summary>
  Function GetTipoFatura(ByVal pIdFatura As Integer) As String

		Dim Sql 			 As String 		 		 = ""
		Dim strErro		 As String 		 		 = ""
		Dim adoFatura  As Recordset 	 		 = New Recordset

		Sql  =  "SELECT `tipo_fatura` "
		Sql &=  "FROM `faturas` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "

		strErro = Consultar(Sql, adoFatura)
		If strErro = ""
		else
			Return ""
		End If

		Return adoFatura.Fields("tipo_fatura").Value

	End Function

	''' <summary>
	''' Returns the day number of the month's last Monday-to-Friday day, without considering
	''' holidays. With Sunday counted as day 1, a month ending on Sunday the 31st gives 29 (Friday).
	''' A month ending on Saturday the 30th also gives 29, and a month ending on a weekday keeps its
	''' last day.
	''' </summary>
	Function GetUltimoDiaUtilDoMes(ByVal pAno As Integer, _
																 ByVal pMes As Integer) As Integer
		Dim ultDiaMesAtual  		As Integer = DateTime.DaysInMonth(pAno, pMes)
		Dim retorno							As Integer
		' 1=Domingo
		Select Case Weekday(DateSerial(pAno, pMes, ultDiaMesAtual), FirstDayOfWeek.Sunday)
			Case 2, 3, 4, 5, 6
				retorno = ultDiaMesAtual
			Case 1
				retorno = ultDiaMesAtual - 2
			Case 7
				retorno = ultDiaMesAtual - 1
		End Select

		Return retorno
	End Function

	''' <summary>
	''' Generic single-value lookup. pCampo, pTabela and pCriterio are inserted verbatim, so the
	''' caller supplies all quoting and escaping. It returns the first column of the first row. A
	''' DBNull value, no row or a query error all return pValorPadrao, which is "" unless the caller
	''' passes Nothing.
	''' </summary>
	Function GetValorCampoTabela(ByVal pCampo As String, _
																 ByVal pTabela As String, _
																 ByVal pCriterio As String, _
			  													 Optional ByVal pValorPadrao As Object = "") As Object

		Dim Sql 		 	 	 		  As String = ""
		Dim strErro			 	 	  As String = ""
		Dim adoValorCampo     As Recordset   = New Recordset

		Sql  =  "SELECT " & pCampo & " "
		Sql &=  "FROM " & pTabela & " "
		Sql &=  "WHERE " & pCriterio & " "

		strErro = Consultar(Sql, adoValorCampo)
		if strErro = ""
			if IsDBNull(adoValorCampo.Fields(0).Value)
				If pValorPadrao IsNot Nothing
					Return pValorPadrao
				Else
					Return Nothing
				End If
			else
		 		Return adoValorCampo.Fields(0).Value
			End If
		elseif strErro = "-1"
			If pValorPadrao IsNot Nothing
				Return pValorPadrao
			Else
				Return Nothing
			End If
		Else
			If pValorPadrao IsNot Nothing
				Return pValorPadrao
			Else
				Return Nothing
			End If
		end if
	End Function

	''' <summary>
	''' Applies the configured percentage to pBase and rounds to cents; Math.Round sends an exact
	''' half-cent to the even digit. Example: base 1234.56 at a configured 1 gives 12.3456, which
	''' rounds to 12.35.
	''' </summary>
	Function GetValorRetencaoCofins(ByVal pBase As Double) As Double
		Return Math.Round(((pBase * GetConfig("aliquota.retencao.cofins")) / 100), 2)
	End Function

	Function GetValorRetencaoCsll(ByVal pBase As Double) As Double
		Return Math.Round(((pBase * GetConfig("aliquota.retencao.csll")) / 100), 2)
	End Function

	''' <summary>
	''' pAliquotaDiferenciada selects aliquota.retencao.irrfDif instead of aliquota.retencao.irrf;
	''' the callers decide which clients get it.
	''' </summary>
	Function GetValorRetencaoIrrf(ByVal pBase       	   As Double, _
																ByVal pAliquotaDiferenciada  As Boolean) As Double
		If pAliquotaDiferenciada
			Return Math.Round(((pBase * GetConfig("aliquota.retencao.irrfDif")) / 100), 2)
		Else
			Return Math.Round(((pBase * GetConfig("aliquota.retencao.irrf")) / 100), 2)
		End If
	End Function

	Function GetValorRetencaoPis(ByVal pBase As Double) As Double
		Return Math.Round(((pBase * GetConfig("aliquota.retencao.pis")) / 100), 2)
	End Function

	''' <summary>
	''' Sums the four withheld taxes on pBase for one client. A client rate of 0, a missing client
	''' or a query error returns 0. Each tax is rounded to cents before the sum, so the total can
	''' differ by a cent from rounding the unrounded sum.
	''' </summary>
	Function GetValorRetencaoTotal(ByVal 	pBase 			  As Double, _
  															 ByVal 	pCodigoOns 	  As Integer) As Double

		Dim Sql 	   				   As String 	   = ""
		Dim strErro  			     As String 	   = ""
		Dim adoCliente		     As Recordset  = New Recordset
		Dim vCofins    				 As Double 		 = 0
		Dim vCsll 						 As Double 		 = 0
		Dim vIrrf 						 As Double 		 = 0
		Dim vPis 							 As Double 		 = 0

		Sql  =  "SELECT `aliquota_retencao` "
		Sql &=  "FROM " & strTabelaClientes & " "
		Sql &=  "WHERE `codigo_ons` = " & pCodigoOns & " "

		strErro = Consultar(Sql, adoCliente)
		If strErro = ""
		elseIf strErro = "-1"
			Return 0
		Else
			Return 0
		End If

		If adoCliente.Fields("aliquota_retencao").Value = 0 Then
			Return 0
		End If

		vCofins 		= GetValorRetencaoCofins(pBase)
		vCsll 			= GetValorRetencaoCsll(pBase)
		' IRRF uses the standard rate only for a client rate of exactly 5.85, and the
		' differentiated rate for any other nonzero rate.
		vIrrf 			= GetValorRetencaoIrrf(pBase, IIf(adoCliente.Fields("aliquota_retencao").Value = 5.85, False, True))
		vPis 			  = GetValorRetencaoPis(pBase)

		Return Math.Round(vCofins + vCsll + vIrrf + vPis, 2)

	End Function

	''' <summary>
	''' WScript.Shell.RegRead raises an error when the path does not exist, and On Error sends that
	''' to NotFound, which returns False. i_RegKey uses the shell's path form: a trailing backslash
	''' names a key, as in "HKCU\Software\X\", and no trailing backslash names a value.
	''' </summary>
	Function RegKeyExists(ByVal i_RegKey As String) As Boolean
    Dim objShell
    Dim strValue
    On Error GoTo NotFound
    objShell = CreateObject("WScript.Shell")
    ' If key does not exists exit with error
    strValue = objShell.RegRead(i_RegKey)

    RegKeyExists = True
    Exit Function

   	NotFound:
    RegKeyExists = False
	End Function

	''' <summary>
	''' Replaces each listed accented or typographic character with the character at the same
	''' position in strSemAcento. Example: "ação" becomes "acao", and "nº" becomes "no". All other
	''' characters pass through unchanged.
	''' </summary>
	Function RemoveSpecialChar(ByVal strString 	As String, _
														Optional ByVal removeCrLf As Boolean = False, _
														Optional ByVal pTrim As Boolean = False) As String
		Dim strComAcento As String = "àáâãäèéêëìíîïòóôõöùúûüÀÁÂÃÄÈÉÊËÌÍÎÒÓÔÕÖÙÚÛÜçÇñÑ°ºª–´`’"
		' Must stay the same length as strComAcento and aligned position by position; inserting a
		' character in either list shifts every later mapping.
		Dim strSemAcento As String = "aaaaaeeeeiiiiooooouuuuAAAAAEEEEIIIOOOOOUUUUcCnNooa-'' "
	 	Dim Retorno      As String = ""
	 	Dim strCaracter  As String = ""
	 	Dim intPosCarac  As Integer = 0
 		Dim intCount     As Integer

		If strString <> "" Then
			For intCount = 1 To Len(strString)
				strCaracter    = Mid(strString, intCount, 1)
				intPosCarac    = InStr(strComAcento, strCaracter)
				If intPosCarac > 0 Then strCaracter = Mid(strSemAcento, intPosCarac, 1)
				Retorno &= strCaracter
			Next intCount
			If removeCrLf Then
				' Only CR+LF pairs are removed; a lone line feed or carriage return stays.
				Retorno = Replace(Retorno, vbCrLf, "")
			End If
			If pTrim Then
				' Each pass turns a run of n spaces into ceil(n/2), so three passes collapse runs
				' of up to 8 spaces to one: 8 → 4 → 2 → 1. A run of 9 ends as 2.
				Retorno = Replace(Retorno, "  ", " ")
				Retorno = Replace(Retorno, "  ", " ")
				Retorno = Replace(Retorno, "  ", " ")
				Return Retorno.Trim
			Else
				Return Retorno
			End If
		Else
			' Empty input, and Nothing, which VB compares equal to "", is returned as it came.
			RemoveSpecialChar = strString
		End If

	End Function

	''' <summary>
	''' Upserts a setting in configuracoes by name. A new name is inserted with its type, value,
	''' default, description and access level. An existing name has its type, value and description
	''' updated, while valor_padrao and acesso are kept. If more than one row has the name, nothing
	''' is written.
	''' </summary>
	Sub SetConfig(ByVal pParametro 	As String, _
								ByVal pTipo       As String, _
								ByVal pValor      As Object, _
								Optional ByVal pValorPadrao As Object = "", _
								Optional ByVal pDescricao As String = "", _
								Optional ByVal pAcesso As Integer = 0)

		Dim Sql 					As String 		= ""
		Dim strErro       As String 	 		= ""
		Dim adoConfig     As Recordset	 	= New Recordset

		' The value is escaped here rather than through SetStringMySql. Converting the Object to
		' text stores True as "True" and 40 as "40", the forms GetConfig reads back.
		pValor = Replace(pValor, "\", "\\")
		pValor = Replace(pValor, "'", "''")

		Sql  =  "SELECT COUNT(*) `qtde` "
		Sql &=  "FROM `configuracoes` "
		Sql &=  "WHERE `nome` = '" & SetStringMySql(pParametro) & "' "

		strErro = Consultar(Sql, adoConfig)
    If strErro = ""
			Select Case adoConfig.Fields("qtde").Value
				Case 0
					Sql  =  "INSERT INTO `configuracoes` SET "
					Sql &=  "`nome` = '" & SetStringMySql(pParametro) & "', "
					Sql &=  "`tipo` = '" & SetStringMySql(pTipo) & "', "
					Sql &=  "`valor` = '" & pValor & "', "
					Sql &=  "`valor_padrao` = '" & SetStringMySql(pValorPadrao) & "', "
					Sql &=  "`descricao` = '" & SetStringMySql(pDescricao) & "', "
					Sql &=  "`acesso` = " & pAcesso & " "

					Executar(Sql)
				Case 1
					Sql  =  "UPDATE `configuracoes` SET "
					Sql &=  "`tipo` = '" & SetStringMySql(pTipo) & "', "
					Sql &=  "`valor` = '" & pValor & "', "
					Sql &=  "`descricao` = '" & SetStringMySql(pDescricao) & "' "
					Sql &=  "WHERE `nome` = '" & SetStringMySql(pParametro) & "' "

					Executar(Sql)
				Case Else

			End Select
    elseif strErro = "-1"
    	Exit Sub
    else
			MsgBox("Erro ao gravar o parâmetro!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
    end if

	End Sub

	''' <summary>
	''' Turns a Double into a MySQL numeric literal under a comma-decimal culture: 1234,5, as
	''' Convert.ToString writes it there, becomes "1234.5".
	''' </summary>
	Function SetDoubleMySql(ByVal pDouble As Double) As String

		Return  Replace(Replace(Convert.ToString(pDouble), ".", ""), ",", ".")

	End Function

	''' <summary>
	''' Sets each column to the wider of its header and its content. It auto-sizes to the header,
	''' records that width, auto-sizes to the content, and keeps the larger. Redrawing is switched
	''' off with WM_SETREDRAW before the loop and back on after it, so the two auto-sizes per column
	''' are never painted.
	''' </summary>
	Sub SetListViewColumnWidth(ByRef 	pListView 			 As ListView)

		'RealizeWidthBySendMessage
    SendMessage(pListView.Handle, WM_SETREDRAW, 0, Nothing)

    For i As Integer = 0 To pListView.Columns.Count - 1
      Dim headerWidth As Integer = 0
      Dim itemWidth   As Integer = 0

      pListView.Columns(i).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
      headerWidth = pListView.Columns(i).Width

      pListView.Columns(i).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
      itemWidth = pListView.Columns(i).Width

      If headerWidth < itemWidth
        headerWidth = itemWidth
      End If

      pListView.Columns(i).Width = headerWidth
    Next

    'RealizeWidthBySendMessage
    SendMessage(pListView.Handle, WM_SETREDRAW, -1, 0)

	End Sub

	Sub SetProxyStatus(ByVal pStatus As Boolean)

		' Stored as a DWORD, so GetProxyStatus reads back a number; True is written as 1.
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
	    													   "\Proxy", "ProxyAtivo", pStatus, Microsoft.Win32.RegistryValueKind.DWord)

	End Sub

	Sub SetProxyHost(ByVal pHost As String)

		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																"\Proxy", "ProxyHostname", pHost)

	End Sub

	Sub SetProxyPort(ByVal pPort As String)

		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																"\Proxy", "ProxyPort", pPort)

	End Sub

	Sub SetProxyUser(ByVal pUser As String)

		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																"\Proxy", "ProxyUsername", pUser)

	End Sub

	Sub SetProxyPass(ByVal pPass As String)

		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & _
																"\Proxy", "ProxyPassword", Crypt(pPass))
	End Sub


	''' <summary>
	''' Escapes text for a single-quoted MySQL literal by doubling quotes and backslashes: "d'água"
	''' becomes "d''água" and "C:\x" becomes "C:\\x". The two replacements do not interfere, since
	''' neither adds the other's character.
	''' </summary>
	Function SetStringMySql(ByVal pString As String) As String
		Return Replace(Replace(pString, "'", "''"), "\", "\\")
	End Function

  ''' <summary>
  ''' KeyPress filter for decimal input. Digits and Backspace pass, and "." is turned into ",". A
  ''' comma in an empty box writes "0," and swallows the key, and a second comma is refused. "-"
  ''' passes only when negatives are allowed and the box is empty. Any other key becomes NullChar.
  ''' Example: typing ".5" into an empty box gives "0,5".
  ''' </summary>
  Sub SomenteDouble(ByRef pKeyAscii As Char, _
                    ByRef pTextBox 	As TextBox, _
          						ByVal pNegativo As Boolean)
		If (pKeyAscii < "0" Or pKeyAscii > "9") Then
      If (pKeyAscii <> "." And _
      		pKeyAscii <> "," And _
          pKeyAscii <> "-" And _
          pKeyAscii <> ControlChars.Back) Then
          pKeyAscii = ControlChars.NullChar
      Else
        If pKeyAscii = "."
          pKeyAscii = ","
        End If

        If pKeyAscii = ","
          If pTextBox.Text = ""
            ' The caret is moved after "0," so the next digit lands after the comma.
            pTextBox.Text = "0,"
            pTextBox.SelectionStart = pTextBox.Text.Length
            pKeyAscii = ControlChars.NullChar
          Else
            ' The whole text is checked, not the selection, so a comma stays refused even when the
            ' existing one is selected for replacement.
            If  pTextBox.Text.Contains(",") 
              pKeyAscii = ControlChars.NullChar
            End If
          End If
        End If

        If pKeyAscii = "-" Then
          If pNegativo = True Then
            ' Only an empty box accepts the minus sign, so it can appear only as the first
            ' character.
            If  pTextBox.Text = ""
              pKeyAscii = "-"
            Else
              If  pTextBox.Text.Length > 0
                pKeyAscii = ControlChars.NullChar
              End If
            End If
          Else
            pKeyAscii = ControlChars.NullChar
          End If
        End If
      End If

    End If

  End Sub

	''' <summary>
	''' Same filter as SomenteDouble without a decimal separator: digits, Backspace, and a leading
	''' "-" when pNegativo allows it.
	''' </summary>
	Sub SomenteInteger(ByRef pKeyAscii	As Char, _
										 ByRef pTextBox		As TextBox, _
			 							 ByVal pNegativo 	As Boolean)
		If (pKeyAscii < "0" Or pKeyAscii > "9") Then

			If (pKeyAscii <> "-" And _
				  pKeyAscii <> ControlChars.Back) Then

				pKeyAscii = ControlChars.NullChar
			Else
				If pKeyAscii = "-" Then
					If pNegativo = True Then
						If pTextBox.Text = "" Then
							pKeyAscii = "-"
						Else
							If pTextBox.Text.Length > 0 Then
								pKeyAscii = ControlChars.NullChar
							End If
						End If
					Else
						pKeyAscii = ControlChars.NullChar
					End If

				End If
			End If

		End If

	End Sub

  Function EmailAddressCheck(ByVal emailAddress as String) As Boolean

	  Dim pattern as String 	= "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
	  Dim emailAddressMatch as Match = Regex.Match(emailAddress, pattern)

	  If emailAddressMatch.Success
	    EmailAddressCheck = True
	  Else
	    EmailAddressCheck = False
	  End If

	End Function

	''' <summary>
	''' Renders an invoice as HTML from a template stored in modelo_fatura_html. It reads the
	''' invoice, its first sub-installments in installment order and the company, then the client
	''' and its DOC contact, and picks the template by the PIS/COFINS flag. It then replaces the
	''' bracketed placeholders and fills the installment rows with withholding and net values.
	''' Finally it adds the total in words, the history message and the payment lines. It returns ""
	''' unless the first three queries all succeed, and a short message when the template is
	''' missing.
	''' </summary>
	Function GetFaturaHtml(pIdFatura As Integer,
												 pLogotipo As String) As String

		Dim strSql 								  As String 			 = ""
		Dim strSqlEmpresa 					As String 			 = ""
		Dim strSqlCliente 					As String 			 = ""
		Dim strSqlEndCliente 				As String 			 = ""
		Dim strSqlFat 							As String 			 = ""
		Dim strSqlParcelas 					As String 			 = ""
		Dim strErro 						 		As String 			 = ""
    Dim adoConsulta           	As Recordset   = New Recordset
    Dim adoEmpresa          		As Recordset   = New Recordset
    Dim adoCliente          		As Recordset   = New Recordset
    Dim adoEndCliente       		As Recordset   = New Recordset
    Dim adoFatura           		As Recordset   = New Recordset
    Dim adoParcelas 						As Recordset   = New Recordset
    Dim adoDadosPagamento 			As Recordset   = New Recordset
    Dim htmlFatura 							As String 		 = ""
		Dim clienteContribuintePisCofins As Boolean 		= False
		Dim clienteAliquotaIrrf3     As Boolean 		= False
		Dim vRetencaoCofins      	   As Double  		= 0
		Dim vRetencaoCsll      	   	 As Double  		= 0
		Dim vRetencaoIrrf      	   	 As Double  		= 0
		Dim vRetencaoPis      	   	 As Double  		= 0
		Dim vParcLiquido      	   	 As Double  		= 0
		Dim vTotLiquido      	     As Double  		= 0
		Dim mensagemHistorico      As String 		 = ""
		Dim mensagemDadosPagamento As String 		 = ""

		strSqlFat = "SELECT * "
		strSqlFat &= "FROM `faturas` "
		strSqlFat &= "WHERE `id_fatura` = " & pIdFatura & " "
		strSqlParcelas = "SELECT * "
		strSqlParcelas &= "FROM `faturas_det` "
		strSqlParcelas &= "WHERE `id_fatura` = " & pIdFatura & " "
		strSqlParcelas &= "AND `id_sub_parcela` = 1 "
		strSqlParcelas &= "ORDER BY `id_parcela` "

		strSqlEmpresa = "SELECT * "
		strSqlEmpresa &= "FROM `empresa` "

		' VB's And does not short-circuit, so all three queries run even when the first fails. The
		' block is entered only when each of them returned a row.
		If Consultar(strsqlFat, adoFatura) = ""    And
		   Consultar(strSqlParcelas, adoParcelas) = "" And
		   Consultar(strSqlEmpresa, adoEmpresa) = ""
			strSqlCliente = "SELECT * "
			strSqlCliente &= "FROM " & strTabelaClientes & " "
			' The client and contact results are not checked. The client row is read below as if
			' present, while a missing DOC contact is handled by the EOF test.
			strSqlCliente &= "WHERE `codigo_ons` = " & adoFatura.Fields("codigo_ons").Value & " "
			Consultar(strsqlCliente, adoCliente)

			strSqlEndCliente = "SELECT `c`.`nome` AS `nome`, `c`.`endereco` AS `endereco`, " & _
												 "`c`.`numero`, `c`.`complemento`, `c`.`cep` AS `cep`, `c`.`bairro` AS `bairro`, " & _
												 "`c`.`cidade` AS `cidade`, `c`.`uf` AS `uf` "
			strSqlEndCliente &= "FROM " & strTabelaClientesContatos & " `cc`, " & strTabelaContatos & " `c` "
			strSqlEndCliente &= "WHERE `cc`.`id_contato` = `c`.`id` "
			strSqlEndCliente &= "AND `cc`.`id_cliente` = " & adoFatura.Fields("codigo_ons").Value & " "
			' Only contacts linked with tipo 'DOC' supply the delivery address; when several
			' match, the first row is used.
			strSqlEndCliente &= "AND `cc`.`tipo` = 'DOC' "

			Consultar(strSqlEndCliente, adoEndCliente)

			' flag_pis_cofins "S" both selects the PIS/COFINS template and fills its extra
			' placeholders further down.
			If adoFatura.Fields("flag_pis_cofins").Value = "S" Then
				clienteContribuintePisCofins = True
			Else
				clienteContribuintePisCofins = False
			End If

			' As in GetValorRetencaoTotal, a client rate of 0 means no withholding.
			clienteAliquotaIrrf3 = (adoCliente.Fields("aliquota_retencao").Value <> 0)

			'OBTEM MODELO
			strSql  =  "SELECT `conteudo` "
			strSql &=  "FROM `modelo_fatura_html` "
			' The two template names are rows of modelo_fatura_html, so the layout is read from
			' the database each time an invoice is rendered.
			If clienteContribuintePisCofins Then
				strSql &=  "WHERE `modelo` = 'fatura_pis_cofins_end_entrega' "
			Else
				strSql &=  "WHERE `modelo` = 'fatura_end_entrega' "
			End If

			strErro = Consultar(Strsql, adoConsulta)
			If strErro = ""
			elseIf strErro = "-1"
				return "Modelo não encontrado!"
			Else
				return "Ocorreu um erro ao consultar o modelo da fatura!"
			End If

			' The template is copied into a string, and the recordset is closed so adoConsulta can
			' be reused for the history query.
			htmlFatura = adoConsulta.Fields("conteudo").Value
			adoConsulta.Close()

			' DADOS DA EMPRESA
			htmlFatura = Replace(htmlFatura, "[SISTEMA.EMPRESA_LOGO_WEB]", _
													 pLogotipo)
			' ToString on a DBNull column gives "", so an empty company field simply blanks its
			' placeholder.
			htmlFatura = Replace(htmlFatura, "[EMPRESA.RAZAO_SOCIAL]",       adoEmpresa.Fields("razao_social").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.ENDERECO]",           adoEmpresa.Fields("endereco").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.NUMERO]",             adoEmpresa.Fields("numero").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[EMPRESA.COMPLEMENTO]",        adoEmpresa.Fields("complemento").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.BAIRRO]",             adoEmpresa.Fields("bairro").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.CIDADE]",             adoEmpresa.Fields("cidade").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.UF]",                 adoEmpresa.Fields("uf").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.CEP]",                adoEmpresa.Fields("cep").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.TELEFONE]",           adoEmpresa.Fields("fone").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.FAX]",                adoEmpresa.Fields("fax").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.CNPJ]",               adoEmpresa.Fields("cnpj").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.IE]",         		     adoEmpresa.Fields("inscricao_estadual").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[EMPRESA.IM]",         		     adoEmpresa.Fields("inscricao_municipal").Value.ToString())

      ' An unknown tipo_fatura leaves [FATURA.TITULO] in the text.
      Select Case adoFatura.Fields("tipo_fatura").Value.ToString()
        Case "avc"
          htmlFatura = Replace(htmlFatura, "[FATURA.TITULO]", "FATURA DO ENCARGO DE USO DO SISTEMA DE TRANSMISSÃO REDE BÁSICA")
        Case "cct"
          htmlFatura = Replace(htmlFatura, "[FATURA.TITULO]", "CONTRATO DE CONEXÃO AO SISTEMA DE TRANSMISSÃO")
        Case "juros"
          htmlFatura = Replace(htmlFatura, "[FATURA.TITULO]", "FATURA DE JUROS / MORA NO ATRASO DE PAGAMENTO")
        Case "avulsa"
          htmlFatura = Replace(htmlFatura, "[FATURA.TITULO]", "FATURA AVULSA")
      End Select

			' The placeholder name contains its format literally, so the template must spell it
			' exactly as "[CABECALHO.COD_FATURA, '000000']"; invoice 42 prints as 000042.
			htmlFatura = Replace(htmlFatura, "[CABECALHO.COD_FATURA, '000000']",     Format(adoFatura.Fields("id_fatura").Value, "000000"))
			htmlFatura = Replace(htmlFatura, "[CABECALHO.MESANO]",     							 Format(adoFatura.Fields("mes_fatura").Value, "00") & "/" & Format(adoFatura.Fields("ano_fatura").Value, "0000"))
			htmlFatura = Replace(htmlFatura, "[CABECALHO.DAT_EMISSAO]",              Format(adoFatura.Fields("data_emissao").Value, "dd/MM/yyyy") & "")
      htmlFatura = Replace(htmlFatura, "[CABECALHO.COD_CLIENTE]",              adoCliente.Fields("codigo_ons").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.NOM_CLIENTE]",              adoCliente.Fields("razao_social").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.CNPJ_CLIENTE]",             adoCliente.Fields("cnpj").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.IE_CLIENTE]",               adoCliente.Fields("inscricao_estadual").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.END_FATURA]",               adoCliente.Fields("endereco").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.NUM_FATURA]",               adoCliente.Fields("numero").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.CEP_FATURA]",               adoCliente.Fields("cep").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.COM_FATURA]",       				 adoCliente.Fields("complemento").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.BAI_FATURA]",               adoCliente.Fields("bairro").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.CID_FATURA]",               adoCliente.Fields("cidade").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.UF_FATURA]",                adoCliente.Fields("uf").Value.ToString())

			' A client without a DOC contact gets the contact address left blank.
			If adoEndCliente.EOF Then
				For Each marcador As String In {"NOM_CONTATO", "END_CONTATO", "NUMERO", "COMPLEMENTO", "BAI_CONTATO", "CID_CONTATO", "UF_CONTATO", "CEP_CONTATO"}
					htmlFatura = Replace(htmlFatura, "[CABECALHO." & marcador & "]", "")
				Next
			Else
			htmlFatura = Replace(htmlFatura, "[CABECALHO.NOM_CONTATO]",              adoEndCliente.Fields("nome").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.END_CONTATO]",              adoEndCliente.Fields("endereco").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.NUMERO]",              		 adoEndCliente.Fields("numero").Value.ToString())
      htmlFatura = Replace(htmlFatura, "[CABECALHO.COMPLEMENTO]",              adoEndCliente.Fields("complemento").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.BAI_CONTATO]",              adoEndCliente.Fields("bairro").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.CID_CONTATO]",              adoEndCliente.Fields("cidade").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.UF_CONTATO]",               adoEndCliente.Fields("uf").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.CEP_CONTATO]",              adoEndCliente.Fields("cep").Value.ToString())
			htmlFatura = Replace(htmlFatura, "[CABECALHO.UF_CONTATO]",               adoEndCliente.Fields("uf").Value.ToString())
			End If

			' The revenue shown is the sum of six value columns of the invoice, formatted
			' "Standard" (thousands separators, two decimals). The PIS and COFINS rates are
			' inserted as stored.
			If clienteContribuintePisCofins Then
				htmlFatura = Replace(htmlFatura, "[SISTEMA.VLR_RECEITA]",          	 Format(adoFatura.Fields("valor_rede_basica").Value + _
				                                                                          adoFatura.Fields("valor_rede_fronteira").Value + _
			                                                                                    adoFatura.Fields("valor_quota_proinfa").Value + _
				                                                                                  adoFatura.Fields("valor_quota_ccc_interligado").Value + _
			                                                                                  		adoFatura.Fields("valor_quota_ccc_isolado").Value + _
			 	                                                                                      adoFatura.Fields("valor_quota_cde").Value, "Standard"))
				htmlFatura = Replace(htmlFatura, "[SISTEMA.ALIQ_PIS]", 							       adoFatura.Fields("aliquota_pis").Value)
				htmlFatura = Replace(htmlFatura, "[CABECALHO.VLR_PIS]",              	 Format(adoFatura.Fields("valor_pis").Value, "Standard"))
				htmlFatura = Replace(htmlFatura, "[SISTEMA.ALIQ_COF]", 							     adoFatura.Fields("aliquota_cofins").Value)
				htmlFatura = Replace(htmlFatura, "[CABECALHO.VLR_COFINS]",              Format(adoFatura.Fields("valor_cofins").Value, "Standard"))
			End If

			' The template has three row slots, and only counts of one or three are laid out.
			' Other counts match no Case and leave the ITENS placeholders as they are. This relies
			' on the recordset reporting a real RecordCount.
			Select Case adoParcelas.RecordCount
				Case 0
					' Não deve ocorrer, pois uma fatura, nesse estágio, contém pelo menos
					' uma parcela
				Case 1
					' For a withholding client, each tax is computed on the installment value and
					' subtracted to get the net. Otherwise the taxes stay 0 and the net equals the
					' value. Example: 1000 with taxes of 30, 10, 15 and 6.50 nets 938.50.
					If clienteAliquotaIrrf3 Then
						vRetencaoCofins = 		GetValorRetencaoCofins(adoParcelas.Fields("valor_parcela").Value)
						vRetencaoCsll 	= 		GetValorRetencaoCsll(adoParcelas.Fields("valor_parcela").Value)
						' Here the differentiated IRRF rate is used only when the client's rate is
						' exactly 9.45.
						vRetencaoIrrf 	= 		GetValorRetencaoIrrf(adoParcelas.Fields("valor_parcela").Value, _
		            								  							  IIf(adoCliente.Fields("aliquota_retencao").Value = 9.45, True, False))
						vRetencaoPis 		= 		GetValorRetencaoPis(adoParcelas.Fields("valor_parcela").Value)
						vParcLiquido 		= 	  adoParcelas.Fields("valor_parcela").Value - _
						                        (vRetencaoCofins + _
				                             vRetencaoCsll + _
				                             vRetencaoIrrf + _
				                             vRetencaoPis)
						vTotLiquido		 += vParcLiquido
					Else
						vParcLiquido 		= 	  adoParcelas.Fields("valor_parcela").Value
						vTotLiquido += 		vParcLiquido
					End If

					' With boleto.criarLinkFaturas on, each cell links to a PDF named
					' boleto.caminhoBoletos + client code + two-digit month + year + six-digit
					' invoice id + installment id + ".pdf". ExportaBoletoPdf writes files under
					' the same name. Example: client 123, month 4, invoice 42, installment 1 gives
					' "123" & "04" & year & "000042" & "1" & ".pdf".
					If CBool(GetConfig("boleto.criarLinkFaturas")) Then
						htmlFatura = Replace(htmlFatura, "[ITENS.SEQ_FATURA1]",            "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(adoParcelas.Fields("id_parcela").Value, "000") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.DAT_VENCTO1]",            "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(adoParcelas.Fields("data_vencimento").Value, "dd/MM/yyyy") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_FATURA1]",            "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(adoParcelas.Fields("valor_parcela").Value, "Standard") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_COFINS1]",            "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																												adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(vRetencaoCofins, "Standard") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_CSLL1]",              "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(vRetencaoCsll, "Standard") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_IRRF1]",              "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(vRetencaoIrrf, "Standard") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_PIS1]",        			 "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(vRetencaoPis, "Standard") & "</a>")
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_LIQUIDO1]",   					 "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																											 	  adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																											 	  Format(vParcLiquido, "Standard") & "</a>")
					Else
						htmlFatura = Replace(htmlFatura, "[ITENS.SEQ_FATURA1]",           Format(adoParcelas.Fields("id_parcela").Value, "000"))
						htmlFatura = Replace(htmlFatura, "[ITENS.DAT_VENCTO1]",           Format(adoParcelas.Fields("data_vencimento").Value, "dd/MM/yyyy"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_FATURA1]",           Format(adoParcelas.Fields("valor_parcela").Value, "Standard"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_COFINS1]",      			Format(vRetencaoCofins, "Standard"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_CSLL1]",      			  Format(vRetencaoCsll, "Standard"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_IRRF1]",         	  Format(vRetencaoIrrf, "Standard"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_PIS1]",             Format(vRetencaoPis, "Standard"))
						htmlFatura = Replace(htmlFatura, "[ITENS.VLR_LIQUIDO1]",  			  Format(vParcLiquido, "Standard"))
					End If

					' With a single installment, slots 2 and 3 are blanked so no raw placeholder
					' shows.
					For x As Integer = 2 To 3
							htmlFatura = Replace(htmlFatura, "[ITENS.SEQ_FATURA" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.DAT_VENCTO" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_FATURA" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_COFINS" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_CSLL" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_IRRF" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_PIS" & x & "]", "")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_LIQUIDO" & x & "]", "")
					Next

				' AbsolutePosition is 1, 2 or 3 for the current row, so rows ordered by id_parcela
				' fill slots 1 to 3 in that order.
				Case 3
					While Not adoParcelas.EOF
						If clienteAliquotaIrrf3 Then
							vRetencaoCofins = 		GetValorRetencaoCofins(adoParcelas.Fields("valor_parcela").Value)
							vRetencaoCsll 	= 		GetValorRetencaoCsll(adoParcelas.Fields("valor_parcela").Value)
							vRetencaoIrrf 	= 		GetValorRetencaoIrrf(adoParcelas.Fields("valor_parcela").Value, _
		              								  							  IIf(adoCliente.Fields("aliquota_retencao").Value = 9.45, True, False))
							vRetencaoPis 		= 		GetValorRetencaoPis(adoParcelas.Fields("valor_parcela").Value)
							vParcLiquido 		= 	  adoParcelas.Fields("valor_parcela").Value - _
							                        (vRetencaoCofins + _
				                               vRetencaoCsll + _
				                               vRetencaoIrrf + _
				                               vRetencaoPis)
							vTotLiquido		 += vParcLiquido
						Else
							vParcLiquido 		= 	  adoParcelas.Fields("valor_parcela").Value
							vTotLiquido += 		vParcLiquido
						End If

						If CBool(GetConfig("boleto.criarLinkFaturas")) Then
							htmlFatura = Replace(htmlFatura, "[ITENS.SEQ_FATURA" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(adoParcelas.Fields("id_parcela").Value, "000") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.DAT_VENCTO" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(adoParcelas.Fields("data_vencimento").Value, "dd/MM/yyyy") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_FATURA" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(adoParcelas.Fields("valor_parcela").Value, "Standard") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_COFINS" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(vRetencaoCofins, "Standard") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_CSLL" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(vRetencaoCsll, "Standard") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_IRRF" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(vRetencaoIrrf, "Standard") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_PIS" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(vRetencaoPis, "Standard") & "</a>")
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_LIQUIDO" & adoParcelas.AbsolutePosition & "]", "<a href=" & CHR(34) & GetConfig("boleto.caminhoBoletos") & _
																																					   adoCliente.Fields("codigo_ons").Value & Format(adoFatura.Fields("mes_fatura").Value, "00") & adoFatura.Fields("ano_fatura").Value & Format(pIdFatura, "000000") & adoParcelas.Fields("id_parcela").Value & ".pdf" & CHR(34) & ">" & _
																																					   Format(vParcLiquido, "Standard") & "</a>")
						Else
							htmlFatura = Replace(htmlFatura, "[ITENS.SEQ_FATURA" & adoParcelas.AbsolutePosition & "]", Format(adoParcelas.Fields("id_parcela").Value, "000"))
							htmlFatura = Replace(htmlFatura, "[ITENS.DAT_VENCTO" & adoParcelas.AbsolutePosition & "]", Format(adoParcelas.Fields("data_vencimento").Value, "dd/MM/yyyy"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_FATURA" & adoParcelas.AbsolutePosition & "]", Format(adoParcelas.Fields("valor_parcela").Value, "Standard"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_COFINS" & adoParcelas.AbsolutePosition & "]", Format(vRetencaoCofins, "Standard"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_CSLL" & adoParcelas.AbsolutePosition & "]", Format(vRetencaoCsll, "Standard"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_IRRF" & adoParcelas.AbsolutePosition & "]", Format(vRetencaoIrrf, "Standard"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_PIS" & adoParcelas.AbsolutePosition & "]", Format(vRetencaoPis, "Standard"))
							htmlFatura = Replace(htmlFatura, "[ITENS.VLR_LIQUIDO" & adoParcelas.AbsolutePosition & "]", Format(vParcLiquido, "Standard"))
						End If

						adoParcelas.MoveNext
					End While
			End Select

			' The total and its words use the net sum, so for a withholding client the printed
			' total is below the sum of the installment values.
			htmlFatura = Replace(htmlFatura, "[SISTEMA.TOTAL_FATURA]",    Format(vTotLiquido, "Standard"))
			' GetNumeroPorExtenso spells the amount in Portuguese; for example, 12.50 reads "Doze
			' Reais e Cinquenta centavos".
			htmlFatura = Replace(htmlFatura, "[SISTEMA.VALOR_EXTENSO]",   GetNumeroPorExtenso(vTotLiquido))

			' A second read of the invoice, joined to concessoes, brings the contract number and
			' the AVC and interest references used in the history message.
			strSql  = "SELECT `mes_fatura`, `ano_fatura`, `avc_numero`, `avc_data`, `contrato`, juros_id_fatura_ref, juros_id_parcela_ref, juros_id_sub_parcela_ref "
			strSql &= "FROM `faturas` `f`, `concessoes` `c` "
			strSql &= "WHERE `f`.`id_concessao` = `c`.`id` "
			strSql &= "AND `id_fatura` = " & pIdFatura & " "

			If Consultar(strSql, adoConsulta) = "" Then

				Select Case adoFatura.Fields("tipo_fatura").Value.ToString()
					Case "avc"
				  	' Four specific AVC numbers get fixed messages. Any other number uses the
				  	' configured template, whose [contrato], [avc_numero], [avc_data],
				  	' [mes_fatura] and [ano_fatura] tokens are replaced.
				  	Select Case adoConsulta.Fields("avc_numero").Value
				  	  Case "839602"
				  	  	mensagemHistorico = " - Aviso de Débito Complementar (AVD) Novembro/13 - Diferenças retroativas de PIS/PASEP e COFINS conforme CARTA ONS – 0580/220/2013.".ToUpper
				  	  Case "839603"
				  	  	mensagemHistorico = " - Aviso de Débito Complementar-2 (AVD) Novembro/13 - Ressarcimento de Indisponibilidade de Equipamento.".ToUpper
				  	  Case "839702"
				  	  	mensagemHistorico = " - Aviso de Débito Complementar (AVD) Novembro/13 - Diferenças retroativas de PIS/PASEP e COFINS conforme CARTA ONS – 0580/220/2013.".ToUpper
				  	  Case "839703"
				  	  	mensagemHistorico = " - Aviso de Débito Complementar-2 (AVD) Novembro/13 - Ressarcimento de Indisponibilidade de Equipamento.".ToUpper
				  	  Case Else
				  	  	mensagemHistorico = GetConfig("fatura.avc.historicoFaturamento")
				  	  	mensagemHistorico = Replace(mensagemHistorico, "[contrato]", 		  adoConsulta.Fields("contrato").Value.ToString)
				  	  	mensagemHistorico = Replace(mensagemHistorico, "[avc_numero]", 		adoConsulta.Fields("avc_numero").Value)
				  	  	mensagemHistorico = Replace(mensagemHistorico, "[avc_data]", 			Format(adoConsulta.Fields("avc_data").Value, "dd/MM/yyyy"))
				  	  	mensagemHistorico = Replace(mensagemHistorico, "[mes_fatura]", 		Format(adoConsulta.Fields("mes_fatura").Value, "00"))
				  	  	mensagemHistorico = Replace(mensagemHistorico, "[ano_fatura]",        adoConsulta.Fields("ano_fatura").Value)
				   	End Select
				   	' Extra configured paragraphs are appended after two <BR> tags: the PIS/COFINS
				   	' text for contributing clients, and the fiscal-note text whenever it is not
				   	' empty.
				   	If 	clienteContribuintePisCofins Then
							mensagemHistorico &= "<BR><BR>" & GetConfig("fatura.avc.historicoFaturamento.pisCofins")
						End If
						If 	GetConfig("fatura.avc.historicoFaturamento.notaFiscal") <> "" Then
							mensagemHistorico &= "<BR><BR>" & GetConfig("fatura.avc.historicoFaturamento.notaFiscal")
						End If
					Case "cct"
						' A client-specific CCT message from mensagens_cct, with [periodo]
						' replaced by MM/yyyy, takes priority. When the client has none, the
						' general fatura.cct.historicoFaturamento text is used.
						mensagemHistorico = Replace(GetHistoricoCctCliente(adoFatura.Fields("codigo_ons").Value), _
						                            "[periodo]",                                            _
						                            Format(adoFatura.Fields("mes_fatura").Value, "00") & "/" & Format(adoFatura.Fields("ano_fatura").Value, "0000"))
						If mensagemHistorico = "" Then
						  mensagemHistorico = GetConfig("fatura.cct.historicoFaturamento")
						End If
					Case "juros"
						mensagemHistorico = GetConfig("fatura.juros.historicoFaturamento")
						' A missing reference becomes 0 in the text instead of failing on DBNull.
						mensagemHistorico = Replace(mensagemHistorico, "[juros_id_fatura_ref]", IIf(IsDBNull(adoConsulta.Fields("juros_id_fatura_ref").Value),0,adoConsulta.Fields("juros_id_fatura_ref").Value))
						mensagemHistorico = Replace(mensagemHistorico, "[juros_id_parcela_ref]", IIf(IsDBNull(adoConsulta.Fields("juros_id_parcela_ref").Value),0,adoConsulta.Fields("juros_id_parcela_ref").Value))
						mensagemHistorico = Replace(mensagemHistorico, "[juros_id_sub_parcela_ref]", IIf(IsDBNull(adoConsulta.Fields("juros_id_sub_parcela_ref").Value),0,adoConsulta.Fields("juros_id_sub_parcela_ref").Value))
					Case "avulsa"
						mensagemHistorico = GetConfig("fatura.avulsa.historicoFaturamento")
				End Select

				' If the history query failed, this placeholder stays in the text.
				htmlFatura = Replace(htmlFatura, "[SISTEMA.MENSAGEM_HISTORICO_FATURAMENTO]", mensagemHistorico)
			End If

			'OBTEM DADOS BANCÁRIOS
			strSql  =  "SELECT `valor` "
			strSql &=  "FROM `configuracoes` "

			' Payment lines are non-empty settings named fatura.<tipo>.dadosPagamento.linha…,
			' ordered by name as text, so "linha10" sorts before "linha2".
			Select Case adoFatura.Fields("tipo_fatura").Value.ToString()
				Case "avc"
					strSql &= "WHERE `nome` LIKE ('fatura.avc.dadosPagamento.linha%') "
				Case "cct"
					strSql &= "WHERE `nome` LIKE ('fatura.cct.dadosPagamento.linha%') "
				Case "juros"
					strSql &= "WHERE `nome` LIKE ('fatura.juros.dadosPagamento.linha%') "
				Case "avulsa"
					strSql &= "WHERE `nome` LIKE ('fatura.avulsa.dadosPagamento.linha%') "
			End Select

			strSql &= "AND `valor` <> '' "
			strSql &=  "ORDER BY `nome` "

			strErro = Consultar(Strsql,adoDadosPagamento)
			If strErro = ""
			else
				' With no payment lines, or on error, the HTML is returned as it stands, with
				' [SISTEMA.MENSAGEM_DADOS_PAGAMENTO] still in it.
				Return htmlFatura
			End If

			While Not adoDadosPagamento.EOF
				' <BR> follows every line except the last: three lines give "L1<BR>L2<BR>L3".
				mensagemDadosPagamento &= adoDadosPagamento.Fields("valor").Value & IIf(adoDadosPagamento.AbsolutePosition < adoDadosPagamento.RecordCount,"<BR>","")
				adoDadosPagamento.MoveNext()
			End While

			htmlFatura = Replace(htmlFatura, "[SISTEMA.MENSAGEM_DADOS_PAGAMENTO]", mensagemDadosPagamento)

			Return htmlFatura
		Else
      Return ""
		End If

	End Function

	''' <summary>
	''' Returns the file length in bytes. A missing file raises FileNotFoundException rather than
	''' returning 0, and that also applies to the size check in FazerBackup.
	''' </summary>
	Function GetFileSize(ByVal pCaminhoArquivo As String) As Long
		Dim infoArquivo 	As FileInfo = New FileInfo(pCaminhoArquivo)
		Return infoArquivo.Length
	End Function

	''' <summary>
	''' Returns the boleto's status column, "Não existe" when no boleto row exists, or "Erro!" when
	''' the query fails, so callers compare the text.
	''' </summary>
	Function GetEstadoBoleto(ByVal pIdFatura 		As Integer, _
													 ByVal pIdParcela 	As Integer, _
													 ByVal pIdSubParcela As Integer) As String

		Dim Sql 			As String = ""
		Dim strErro 	As String = ""
		Dim adoBoleto As Recordset = New Recordset

		Sql  =  "SELECT `status` "
		Sql &=  "FROM `boletos` "
		Sql &=  "WHERE `id_fatura` = " & pIdFatura & " "
		Sql &=  "AND `id_parcela` = " & pIdParcela & " "
		Sql &=  "AND `id_sub_parcela` = " & pIdSubParcela & " "

		strErro = Consultar(Sql, adoBoleto)
		If strErro = "" Then
			Return adoBoleto.Fields("status").Value
		ElseIf strErro = "-1" Then
			Return "Não existe"
		Else
			Return "Erro!"
		End If

	End Function

	''' <summary>
	''' Expands a description template against the current row of Tabela. "[campo]" is replaced by
	''' that field's value and "[campo, formato]" by the value passed through Format; text outside
	''' brackets is copied. Example: "Fatura [id_fatura] parcela [id_parcela]" on a row holding 42
	''' and 3 gives "Fatura 42 parcela 3". Brackets do not nest, a literal "[" has no escape, and an
	''' unknown field name raises an error from Fields.
	''' </summary>
	Function LocalizaCampoDescricao(ByVal Descricao As String, _
																  ByRef Tabela 		As Recordset) As String

		Dim campo 				As String = ""
		Dim retorno 			As String = ""
		Dim caracter 			As String = ""
		Dim dentroCampo 	As Boolean = False
		Dim formato 			As String = ""
		Dim dentroFormato As Boolean = False

		For i As Integer = 1 To Descricao.Length
			caracter = Mid(Descricao, i, 1)

			If caracter = "[" Then
				dentroCampo = True
				caracter = ""
			End If

			' Only a comma inside brackets switches to the format part; a comma outside brackets
			' is ordinary text.
			If dentroCampo And caracter = "," Then
				dentroFormato = True
				caracter = ""
			End If

			If caracter = "]" Then
				dentroCampo = False
				dentroFormato = False
				' The field name is trimmed, so "[ id_fatura ]" works. The format text is passed
				' to Format untrimmed; trimming is used only to test whether it is empty.
				campo = Tabela.Fields(Trim(campo)).Value
				If Len(Trim(formato)) > 0 Then
					campo = Format(campo, formato)
				End If
				retorno &= campo
				campo = ""
				caracter = ""
				formato = ""
			End If

			If dentroCampo Then
				If dentroFormato Then
					formato &= caracter
				Else
					campo &= caracter
				End If
			Else
				retorno &= caracter
			End If
		Next

		Return retorno

	End Function

	''' <summary>
	''' LAST_INSERT_ID() returns the last auto-increment value generated on the current MySQL
	''' connection, whatever the table, so the insert must have run on the connection this query
	''' uses. FROM pTabela only supplies rows to select from: an empty table returns no row, and the
	''' function gives 0.
	''' </summary>
	Function GetLastInsertID(ByVal pTabela As String) As Integer

		Dim Sql 		As String = ""
		Dim strErro As String = ""
		Dim adoId 	As Recordset = New Recordset

		Sql  =  "SELECT LAST_INSERT_ID() AS `novo_id` "
		Sql &=  "FROM " & pTabela & " "

		strErro = Consultar(Sql, adoId)
		If strErro = "" Then
			Return adoId.Fields("novo_id").Value
		End If

		Return 0

	End Function

	''' <summary>
	''' Produces the logo reference for GetFaturaHtml: a base64 data URI when
	''' sistema.email.embedLogoEmpresa is true, otherwise the configured address itself. The file is
	''' fetched and encoded first in both cases.
	''' </summary>
	Function GetLogotipoFatura() As String

		Dim logotipoBase64 As String

		Try
			' File.Copy handles a local or network path. It raises for a URL, and also when the
			' temporary file already exists, since overwriting is not allowed. Either case falls
			' back to DownloadFile, which overwrites. DownloadFile's returned message is not
			' examined; if neither step produced the file, ReadAllBytes raises
			' FileNotFoundException to the caller.
			File.Copy(GetConfig("fatura.urlLogotipo"), My.Application.Info.DirectoryPath & "\qwerty.uio")
		Catch ex As Exception
			DownloadFile(GetConfig("fatura.urlLogotipo"), My.Application.Info.DirectoryPath & "\qwerty.uio", Nothing, Nothing, Nothing, _
									 GetProxyStatus(), GetProxyHost() & ":" & GetProxyPort(), GetProxyUser(), GetProxyPass())
		End Try

		logotipoBase64 = EncodeFile(My.Application.Info.DirectoryPath & "\qwerty.uio")
		' The temporary copy is deleted right after encoding.
		File.Delete(My.Application.Info.DirectoryPath & "\qwerty.uio")

		If GetConfig("sistema.email.embedLogoEmpresa") Then
			Return "data:image/gif;base64," & logotipoBase64
		Else
			Return GetConfig("fatura.urlLogotipo")
		End If

	End Function

	''' <summary>
	''' The content of a file as Base64 text.
	''' </summary>
	Function EncodeFile(ByVal pArquivo As String) As String
		Return Convert.ToBase64String(File.ReadAllBytes(pArquivo))
	End Function

	''' <summary>
	''' Lists each adapter that is up and has a hardware address, formatted as "[00:1A:2B:3C:4D:5E]
	''' " with a trailing space. Adapters without an address, such as loopback, are skipped, and a
	''' machine with no adapter up gives "".
	''' </summary>
	Function GetMacAddress() As String

		Dim interfaces() 	As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
		Dim macAddress 		As String = ""

		For Each adaptador As NetworkInterface In interfaces
			If adaptador.OperationalStatus = OperationalStatus.Up And adaptador.GetPhysicalAddress().ToString() <> "" Then
				macAddress &= "[" & FormatMacAddress(adaptador.GetPhysicalAddress().ToString()) & "] "
			End If
		Next

		Return macAddress

	End Function

	''' <summary>
	''' Keeps only the single characters that IsNumeric accepts, which are the digits: "12.345-6"
	''' gives "123456". Nothing gives "".
	''' </summary>
	Function GetNumericFromString(ByVal pTexto As String) As String

		Dim retorno As String = ""

		If pTexto Is Nothing Then
			Return ""
		Else
			For i As Integer = 1 To pTexto.Length
				If IsNumeric(Mid(pTexto, i, 1)) Then
					retorno &= Mid(pTexto, i, 1)
				End If
			Next

			Return retorno
		End If

	End Function

	''' <summary>
	''' Spells an amount in reais and centavos in Portuguese; any exception yields "" instead of
	''' propagating.
	''' </summary>
	Function GetNumeroPorExtenso(ByVal pNumero As Double) As String

		Try
			If pNumero = 0 Then
				Return "Zero Reais"
			End If

			' Centavos come from the fractional part times 100, rounded so that float error does
			' not drop a cent: 0.29 gives 28.999… before rounding and then 29. Example: 12.50
			' splits into 12 reais and 50 centavos.
			Dim centavos As Integer = CInt(Math.Round((pNumero - Int(pNumero)) * 100, MidpointRounding.ToEven))
			pNumero = Int(pNumero)

			If centavos > 0 Then
				' An amount of exactly 1 real takes the singular "Real", and 0 reais prints only
				' the centavos.
				If pNumero = 1 Then
					Return "Um Real e " & GetDecimal(CByte(centavos)) & "centavos"
				ElseIf pNumero = 0 Then
					Return GetDecimal(CByte(centavos)) & "centavos"
				Else
					Return GetInteger(pNumero) & "Reais e " & GetDecimal(CByte(centavos)) & "centavos"
				End If
			Else
				If pNumero = 1 Then
					Return "Um Real"
				Else
					Return GetInteger(pNumero) & "Reais"
				End If
			End If
		Catch ex As Exception
			Return ""
		End Try

	End Function

	''' <summary>
	''' Words for 0 to 99, each followed by a space, used for the centavos part; 0 and anything
	''' above 99 give "".
	''' </summary>
	Private Function GetDecimal(ByVal pNumero As Byte) As String

		Try
			Select Case pNumero
				Case 0
					Return ""
				Case 1 To 19
					Dim unidades() As String = {"Um", "Dois", "Três", "Quatro", "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", _
																		 "Onze", "Doze", "Treze", "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove"}
					Return unidades(pNumero - 1) & " "
				Case 20 To 99
					Dim dezenas() As String = {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta", "Oitenta", "Noventa"}
					If pNumero Mod 10 = 0 Then
						Return dezenas(pNumero \ 10 - 2) & " "
					Else
						' Tens and units are joined with " e ", so 45 gives "Quarenta e Cinco"
						' followed by spaces.
						Return dezenas(pNumero \ 10 - 2) & " e " & GetDecimal(pNumero Mod 10) & " "
					End If
				Case Else
					Return ""
			End Select
		Catch ex As Exception
			Return ""
		End Try

	End Function

	''' <summary>
	''' Returns the contract text: "" for a missing concession or a DBNull value, and "" after a
	''' message on a query error.
	''' </summary>
	Function GetContratoConcessao(ByVal pIdContrato As Integer) As String

		Dim Sql 						As String = ""
		Dim strErro 				As String = ""
		Dim adoConcessao 		As Recordset = New Recordset

		Sql  =  "SELECT `contrato` "
		Sql &=  "FROM `concessoes` "
		Sql &=  "WHERE `id` = " & pIdContrato & " "

		strErro = Consultar(Sql, adoConcessao)
		If strErro = "" Then
			Return adoConcessao.Fields("contrato").Value & ""
		ElseIf strErro = "-1" Then
			Return ""
		Else
			MsgBox("Ocorreu um erro ao consultar o número do contrato de concessão!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Return ""
		End If

	End Function

	''' <summary>
	''' Returns the index for the period string exactly as stored in igpm.mesano. A missing period
	''' or a query error returns 0 after a message.
	''' </summary>
	Function GetIndiceIgpm(ByVal pMesAno As String) As Double

		Dim Sql 			As String = ""
		Dim strErro 	As String = ""
		Dim adoIndice As Recordset = New Recordset

		Sql  =  "SELECT `indice` "
		Sql &=  "FROM `igpm` "
		Sql &=  "WHERE `mesano` = '" & SetStringMySql(pMesAno) & "' "

		strErro = Consultar(Sql, adoIndice)
		If strErro = "" Then
			Return adoIndice.Fields("indice").Value
		ElseIf strErro = "-1" Then
			MsgBox("O índice do período `" & pMesAno & "` não está cadastrado!", MsgBoxStyle.Exclamation)
			Return 0
		Else
			MsgBox("Ocorreu um erro ao consultar o índice do período especificado!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Return 0
		End If

	End Function

	''' <summary>
	''' Builds the Portuguese cardinal recursively, with every word followed by a space. Thousands,
	''' millions and billions are joined with "e" when the remainder is 100 or less, and with a
	''' comma otherwise. Examples: 2005 gives "Dois Mil e Cinco ", 1100 gives "Mil e Cem ", and 1234
	''' gives "Mil, Duzentos e Trinta e Quatro ". Any exception yields "".
	''' </summary>
	Private Function GetInteger(ByVal pNumero As Double) As String

		Try
			' Int drops any fraction so the Case ranges see only whole numbers;
			' GetNumeroPorExtenso handles the centavos separately.
			pNumero = Int(pNumero)

			Select Case pNumero
				' A negative value is spelled as its magnitude with a leading "-".
				Case Is < 0
					Return "-" & GetInteger(-pNumero)
				Case 0
					Return ""
				Case 1 To 19
					Dim unidades() As String = {"Um", "Dois", "Três", "Quatro", "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", _
																		 "Onze", "Doze", "Treze", "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove"}
					Return unidades(pNumero - 1) & " "
				Case 20 To 99
					Dim dezenas() As String = {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta", "Oitenta", "Noventa"}
					If pNumero Mod 10 = 0 Then
						Return dezenas(pNumero \ 10 - 2) & " "
					Else
						Return dezenas(pNumero \ 10 - 2) & " e " & GetInteger(pNumero Mod 10)
					End If
				' Exactly 100 is "Cem", while 101 to 199 use "Cento", as in "Cento e Um ".
				Case 100
					Return "Cem "
				Case 101 To 999
					Dim centenas() As String = {"Cento", "Duzentos", "Trezentos", "Quatrocentos", "Quinhentos", "Seiscentos", "Setecentos", "Oitocentos", "Novecentos"}
					If pNumero Mod 100 = 0 Then
						Return centenas(pNumero \ 100 - 1) & " "
					Else
						Return centenas(pNumero \ 100 - 1) & " e " & GetInteger(pNumero Mod 100)
					End If
				Case 1000 To 1999
					Select Case pNumero Mod 1000
						Case 0
							Return "Mil "
						Case Is <= 100
							Return "Mil e " & GetInteger(pNumero Mod 1000)
						Case Else
							Return "Mil, " & GetInteger(pNumero Mod 1000)
					End Select
				Case 2000 To 999999
					Select Case pNumero Mod 1000
						Case 0
							Return GetInteger(pNumero \ 1000) & "Mil "
						Case Is <= 100
							Return GetInteger(pNumero \ 1000) & "Mil e " & GetInteger(pNumero Mod 1000)
						Case Else
							Return GetInteger(pNumero \ 1000) & "Mil, " & GetInteger(pNumero Mod 1000)
					End Select
				' Exactly one million reads "Um Milhão de ", so "Reais" can follow directly. Above
				' one million, the quotient gives "Um " and "Milhão" is appended.
				Case 1000000 To 1999999
					Select Case pNumero Mod 1000000
						Case 0
							Return "Um Milhão de "
						Case Is <= 100
							Return GetInteger(pNumero \ 1000000) & "Milhão e " & GetInteger(pNumero Mod 1000000)
						Case Else
							Return GetInteger(pNumero \ 1000000) & "Milhão, " & GetInteger(pNumero Mod 1000000)
					End Select
				' From two million up, the plural "Milhões" is used, with the same "de", "e" and
				' comma rule.
				Case 2000000 To 999999999
					Select Case pNumero Mod 1000000
						Case 0
							Return GetInteger(pNumero \ 1000000) & "Milhões de "
						Case Is <= 100
							Return GetInteger(pNumero \ 1000000) & "Milhões e " & GetInteger(pNumero Mod 1000000)
						Case Else
							Return GetInteger(pNumero \ 1000000) & "Milhões, " & GetInteger(pNumero Mod 1000000)
					End Select
				Case 1000000000 To 1999999999
					Select Case pNumero Mod 1000000000
						Case 0
							Return "Um Bilhão de "
						Case Is <= 100
							Return GetInteger(pNumero \ 1000000000) & "Bilhão e " & GetInteger(pNumero Mod 1000000000)
						Case Else
							Return GetInteger(pNumero \ 1000000000) & "Bilhão, " & GetInteger(pNumero Mod 1000000000)
					End Select
				' From two billion up, the plural "Bilhões" is used. The integer division converts
				' pNumero to a Long, so a value beyond Long range ends in the Catch and gives "".
				Case Else
					Select Case pNumero Mod 1000000000
						Case 0
							Return GetInteger(pNumero \ 1000000000) & "Bilhões de "
						Case Is <= 100
							Return GetInteger(pNumero \ 1000000000) & "Bilhões e " & GetInteger(pNumero Mod 1000000000)
						Case Else
							Return GetInteger(pNumero \ 1000000000) & "Bilhões, " & GetInteger(pNumero Mod 1000000000)
					End Select
			End Select
		Catch ex As Exception
			Return ""
		End Try

	End Function

	''' <summary>
	''' Returns the client's CCT history text, or "" for no row or DBNull, in which case
	''' GetFaturaHtml falls back to the general setting. An error shows a message naming the client
	''' code.
	''' </summary>
	Private Function GetHistoricoCctCliente(ByVal pCodigoOns As Integer) As String

		Dim Sql 				As String = ""
		Dim strErro 		As String = ""
		Dim adoMensagem As Recordset = New Recordset

		Sql  =  "SELECT `mensagem` "
		Sql &=  "FROM `mensagens_cct` "
		Sql &=  "WHERE `codigo_ons` = " & pCodigoOns & " "

		strErro = Consultar(Sql, adoMensagem)
		If strErro = "" Then
			Return adoMensagem.Fields("mensagem").Value & ""
		ElseIf strErro = "-1" Then
			Return ""
		Else
			MsgBox("Ocorreu um erro ao consultar a mensagem da fatura de CCT para o cliente " & pCodigoOns & "!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Return ""
		End If

	End Function

#Region "BOLETO"

	''' <summary>
	''' Renders boleto data to a PDF stream with Crystal Reports. The query keeps unpaid installment
	''' rows of non-cancelled invoices that have a boleto row, filtered by invoice and installment,
	''' so each matching sub-installment of that installment becomes a report row.
	''' </summary>
	Function GetBoletoStream(pIdFatura     As Integer, _
		                       pIdParcela    As Integer, _
		                       pIdSubParcela As Integer) As System.IO.Stream

		Dim Sql              As String              = ""
		Dim strErro          As String              = ""
		Dim adoBoleto        As Recordset           = New Recordset
		Dim rptBoleto        As New ReportDocument

		Sql =  "SELECT p.nosso_numero, b.* "
		Sql &= "FROM faturas f, faturas_det p, boletos b "
		Sql &= "WHERE f.id_fatura = p.id_fatura "
		Sql &= "AND f.id_fatura = b.id_fatura "
		Sql &= "AND p.id_parcela = b.id_parcela "
		Sql &= "AND p.id_sub_parcela = b.id_sub_parcela "
		Sql &= "AND f.flag_cancelada = 'N' "
		Sql &= "AND p.valor_pago = 0 "
		Sql &= "AND p.id_fatura = " & pIdFatura & " "
    Sql &= "AND p.id_parcela = " & pIdParcela & " "

    ' No matching row (paid, cancelled, or no boleto) or a query error returns Nothing without a
    ' message.
    strErro = Consultar(Sql, adoBoleto)
    If strErro = ""
    Else
      Return Nothing
    End If

    Try
      ' The .rpt file name comes from boleto.arquivoRptExportacao, and the file must sit in the
      ' Report folder beside the executable.
      rptBoleto.Load(My.Application.Info.DirectoryPath & "\Report\" & GetConfig("boleto.arquivoRptExportacao"))
    Catch ex As Exception
      MsgBox("Não foi possível localizar o arquivo `" & GetConfig("boleto.arquivoRptExportacao") & "`!", MsgBoxStyle.Critical)
      Return Nothing
    End Try

    ' The ADO recordset is the report's data source, so the report's fields must match the query's
    ' column names.
    rptBoleto.SetDataSource(adoBoleto)

    ' Assigning to the function name instead of using Return lets the Close below run before the
    ' function exits.
    GetBoletoStream = rptBoleto.ExportToStream(ExportFormatType.PortableDocFormat)
    ' Closing releases the report's job and temporary files; the exported stream stays readable.
    rptBoleto.Close()

  End Function

  ''' <summary>
  ''' Uses the same query and report as GetBoletoStream, plus the client code, month and year needed
  ''' for the file name. The PDF is written to pCaminhoBoleto under the name GetFaturaHtml links to.
  ''' </summary>
  Sub ExportaBoletoPdf(pIdFatura      As Integer, _
  	                   pIdParcela     As Integer, _
  	                   pIdSubParcela  As Integer, _
  	                   pCaminhoBoleto As String)


    Dim Sql              As String          = ""
    Dim strErro          As String          = ""
    Dim adoBoleto        As Recordset       = New Recordset
    Dim rptBoleto        As New ReportDocument

    Sql =  "SELECT f.codigo_ons, f.mes_fatura, f.ano_fatura, p.nosso_numero, b.* "
    Sql &= "FROM faturas f, faturas_det p, boletos b "
    Sql &= "WHERE f.id_fatura = p.id_fatura "
    Sql &= "AND f.id_fatura = b.id_fatura "
    Sql &= "AND p.id_parcela = b.id_parcela "
    Sql &= "AND p.id_sub_parcela = b.id_sub_parcela "
    Sql &= "AND f.flag_cancelada = 'N' "
    Sql &= "AND p.valor_pago = 0 "
    Sql &= "AND p.id_fatura = " & pIdFatura & " "
    Sql &= "AND p.id_parcela = " & pIdParcela & " "

    strErro = Consultar(Sql, adoBoleto)
    If strErro = ""
    Else
      Exit Sub
    End If

    Try
      rptBoleto.Load(My.Application.Info.DirectoryPath & "\Report\" & GetConfig("boleto.arquivoRptExportacao"))
    Catch ex As Exception
      MsgBox("Não foi possível localizar o arquivo `" & GetConfig("boleto.arquivoRptExportacao") & "`!", MsgBoxStyle.Critical)
      Exit Sub
    End Try

    rptBoleto.SetDataSource(adoBoleto)

    ' Moves back to the first row so the file name is built from its fields.
    adoBoleto.MoveFirst()

    ' The name is client code + two-digit month + year + six-digit invoice id + installment id +
    ' ".pdf", placed directly inside pCaminhoBoleto, which must already exist.
    rptBoleto.ExportToDisk(ExportFormatType.PortableDocFormat, pCaminhoBoleto & "\" & _
                                                               adoBoleto.Fields("codigo_ons").Value & _
                                                               Format(adoBoleto.Fields("mes_fatura").Value, "00") & _
                                                               adoBoleto.Fields("ano_fatura").Value & _
                                                               Format(adoBoleto.Fields("id_fatura").Value, "000000") & _
                                                               adoBoleto.Fields("id_parcela").Value & ".pdf")
    ' Closing releases the report's job and temporary files.
    rptBoleto.Close()

  End Sub

#End Region

  ''' <summary>
  ''' Colours only the newest item, and only when the item count is odd, so calling it after each
  ''' Add shades the items at indexes 0, 2, 4 and so on. Calling it once after a bulk fill shades at
  ''' most the last item.
  ''' </summary>
  Sub EfeitoZebradoListView(ByRef 	pListView 			As ListView)
  	If pListView.Items.Count Mod 2 = 1
			pListView.Items(pListView.Items.Count - 1).BackColor = cor_zebra
		End If
	End Sub

End Module
