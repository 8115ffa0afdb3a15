''' <summary>
''' The test databases: the port from FATT_DB_PORT goes into the program's connection setting, and
''' Recriar loads src/sql afresh through the mysql client.
''' </summary>
Public Module Banco
	Public Const Empresa As String = "fatt_empresa"
	Public ReadOnly Porta As String = If(Environment.GetEnvironmentVariable("FATT_DB_PORT"), "3306")

	Sub New()
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\Fat-T\Conexao", "Porta", Porta)
	End Sub

	Public Sub Mysql(ByVal sql As String, Optional ByVal banco As String = "")
		Dim p As New Process
		p.StartInfo = New ProcessStartInfo("mysql", "-h127.0.0.1 -P" & Porta & " -uroot " & banco) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True}
		p.Start()
		p.StandardInput.Write(sql)
		p.StandardInput.Close()
		Dim erro As String = p.StandardError.ReadToEnd()
		p.WaitForExit()
		If p.ExitCode <> 0 Then Throw New Exception(erro)
	End Sub

	Public Sub Recriar()
		Dim pasta As String = Environment.GetEnvironmentVariable("FATT_SQL")
		Mysql("DROP DATABASE IF EXISTS fatt; DROP DATABASE IF EXISTS " & Empresa & "; CREATE DATABASE " & Empresa & ";")
		Mysql(File.ReadAllText(Path.Combine(pasta, "fatt.sql")))
		Mysql(File.ReadAllText(Path.Combine(pasta, "empresa.sql")), Empresa)
		Mysql(File.ReadAllText(Path.Combine(pasta, "municipios.sql")), Empresa)
		Mysql(File.ReadAllText(Path.Combine(pasta, "seed.sql")), Empresa)
	End Sub

	''' <summary>First column of the first row of a query on the company database, or Nothing. It uses a
	''' connection of its own, so the program's connection is left as it is.</summary>
	Public Function Valor(ByVal sql As String, ByVal ParamArray parametros() As Object) As Object
		Using conexao As New MySqlConnector.MySqlConnection("Server=127.0.0.1;Port=" & Porta & ";User ID=root;Database=" & Empresa)
			conexao.Open()
			Using cmd As New MySqlConnector.MySqlCommand(sql, conexao)
				For Each p As Object In parametros
					cmd.Parameters.Add(New MySqlConnector.MySqlParameter With {.Value = p})
				Next
				Dim r As Object = cmd.ExecuteScalar()
				Return If(TypeOf r Is DBNull, Nothing, r)
			End Using
		End Using
	End Function
End Module
