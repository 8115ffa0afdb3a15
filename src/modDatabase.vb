Imports MySqlConnector

''' <summary>
''' The program's one connection to the MySQL/MariaDB server. Its default database is the company
''' database (strBancoDados); shared tables are qualified with strPrefixoTabelas.
''' </summary>
Module modDatabase

	Public Enum status
		Desconectado = ADODB.ObjectStateEnum.adStateClosed
		Conectado = ADODB.ObjectStateEnum.adStateOpen
	End Enum

	Private conexao As MySqlConnection

	''' <summary>
	''' The server, port, user and password saved in the registry, where the proxy settings live
	''' too. A value that is missing points at this machine. The password is kept through Crypt, as
	''' the proxy password is.
	''' </summary>
	Public Function GetParametrosConexao() As String()
		Dim chave As String = "HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & "\Conexao"
		Return {CStr(If(My.Computer.Registry.GetValue(chave, "Servidor", Nothing), "127.0.0.1")),
				CStr(If(My.Computer.Registry.GetValue(chave, "Porta", Nothing), "3306")),
				CStr(If(My.Computer.Registry.GetValue(chave, "Usuario", Nothing), "root")),
				Crypt(If(My.Computer.Registry.GetValue(chave, "Senha", Nothing), ""))}
	End Function

	''' <summary>
	''' Saves what GetParametrosConexao reads (frmParametrosConexao); the next login connects with it.
	''' </summary>
	Public Sub SetParametrosConexao(ByVal pServidor As String, ByVal pPorta As String, ByVal pUsuario As String, ByVal pSenha As String)
		Dim chave As String = "HKEY_CURRENT_USER\Software\CalvaBex\" & nomeSistema & "\Conexao"
		My.Computer.Registry.SetValue(chave, "Servidor", pServidor)
		My.Computer.Registry.SetValue(chave, "Porta", pPorta)
		My.Computer.Registry.SetValue(chave, "Usuario", pUsuario)
		My.Computer.Registry.SetValue(chave, "Senha", Crypt(pSenha))
	End Sub

	''' <summary>
	''' Fills the mySql* values from GetParametrosConexao.
	''' </summary>
	Public Sub LerParametrosConexao()
		Dim valores() As String = GetParametrosConexao()
		mySqlHostName = valores(0)
		mySqlPort = valores(1)
		mySqlUserName = valores(2)
		mySqlPassWord = valores(3)
	End Sub

	''' <summary>
	''' Opens the connection with the mySql* values on pBancoDados. Returns "" or the error text.
	''' </summary>
	Public Function Conectar(ByVal pBancoDados As String) As String
		Desconectar()
		Try
			Dim dados As New MySqlConnectionStringBuilder
			dados.Server = mySqlHostName
			dados.Port = CUInt(mySqlPort)
			dados.UserID = mySqlUserName
			dados.Password = mySqlPassWord
			dados.Database = pBancoDados
			dados.AllowUserVariables = True
			dados.ConvertZeroDateTime = True
			conexao = New MySqlConnection(dados.ConnectionString)
			conexao.Open()
			Return ""
		Catch ex As Exception
			conexao = Nothing
			Return ex.Message
		End Try
	End Function

	Public Sub Desconectar()
		If conexao IsNot Nothing Then conexao.Close()
		conexao = Nothing
	End Sub

	Public Function getEstadoConexao() As status
		If conexao IsNot Nothing AndAlso conexao.State = ConnectionState.Open Then Return status.Conectado
		Return status.Desconectado
	End Function

	Private Function NovoComando(ByVal sql As String, ByVal parametros() As Object) As MySqlCommand
		Dim cmd As New MySqlCommand(sql, conexao)
		For Each valor As Object In parametros
			cmd.Parameters.Add(New MySqlParameter With {.Value = If(valor, DBNull.Value)})
		Next
		Return cmd
	End Function

	''' <summary>
	''' Runs a query into rs. Returns "" when rows came back (rs on the first row), "-1" when none
	''' (rs open and empty), otherwise the error text. Each "?" in sql takes the next value of
	''' parametros.
	''' </summary>
	Public Function Consultar(ByVal sql As String, ByVal rs As ADODB.Recordset, ByVal ParamArray parametros() As Object) As String
		Try
			rs.Open(NovoComando(sql, parametros))
			Return If(rs.RecordCount > 0, "", "-1")
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function

	''' <summary>
	''' Runs one or more statements. Returns "" or the error text.
	''' </summary>
	Public Function Executar(ByVal sql As String, ByVal ParamArray parametros() As Object) As String
		Try
			Using cmd As MySqlCommand = NovoComando(sql, parametros)
				cmd.ExecuteNonQuery()
			End Using
			Return ""
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function

End Module
