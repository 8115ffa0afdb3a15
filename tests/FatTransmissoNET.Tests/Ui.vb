Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with its own message loop, as the program does,
''' answers the message boxes they open and logs in through frmLogin.
''' </summary>
Public Module Ui
	Private ReadOnly pronto As New ManualResetEvent(False)
	Private janela As Form
	Private ReadOnly tipoCaixa As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic)

	''' <summary>Texts of the message boxes shown since the last Limpar.</summary>
	Public ReadOnly Mensagens As New List(Of String)
	''' <summary>Exceptions thrown by handlers on the UI thread.</summary>
	Public ReadOnly Erros As New List(Of Exception)
	''' <summary>Answers for the next message boxes; when empty, OK or Yes.</summary>
	Public ReadOnly Respostas As New Queue(Of DialogResult)
	''' <summary>Called for any other modal window (file dialogs and the like) that opens.</summary>
	Public AoAbrirDialogo As Action(Of Form)

	''' <summary>Starts the UI thread on first use (not in the module's constructor, which that thread would wait for).</summary>
	Private Sub Iniciar()
		If janela IsNot Nothing Then Return
		Dim t As New Thread(AddressOf Laco)
		t.SetApartmentState(ApartmentState.STA)
		t.IsBackground = True
		t.Start()
		pronto.WaitOne()
	End Sub

	Private Sub Laco()
		' An exception in a handler is kept here instead of opening Mono's error dialog, which would wait for a click.
		AddHandler Application.ThreadException, Sub(s, e) Erros.Add(e.Exception)
		Dim f As New Form With {.ShowInTaskbar = False}
		Dim h = f.Handle
		janela = f
		Dim relogio As New System.Windows.Forms.Timer With {.Interval = 50}
		AddHandler relogio.Tick, AddressOf ResponderCaixas
		relogio.Start()
		pronto.Set()
		Application.Run()
	End Sub

	Private Sub ResponderCaixas(ByVal sender As Object, ByVal e As EventArgs)
		For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
			If f.GetType() Is tipoCaixa AndAlso f.Visible Then
				SyncLock Mensagens
					Mensagens.Add(tipoCaixa.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
				End SyncLock
				Dim botoes As MessageBoxButtons = tipoCaixa.GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
				f.DialogResult = If(Respostas.Count > 0, Respostas.Dequeue(), If(botoes = MessageBoxButtons.YesNo Or botoes = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK))
			ElseIf f.Modal AndAlso f.Visible AndAlso AoAbrirDialogo IsNot Nothing Then
				AoAbrirDialogo(f)
			End If
		Next
	End Sub

	''' <summary>Runs acao on the UI thread and waits for it; its exception is thrown here.</summary>
	Public Sub Rodar(ByVal acao As Action)
		Dim erro As Exception = Nothing
		Iniciar()
		janela.Invoke(New Action(Sub()
									 Try
										 acao()
									 Catch ex As Exception
										 erro = ex
									 End Try
								 End Sub))
		If erro IsNot Nothing Then Throw New Exception(erro.Message, erro)
	End Sub

	Public Function Rodar(Of T)(ByVal funcao As Func(Of T)) As T
		Dim r As T
		Rodar(Sub() r = funcao())
		Return r
	End Function

	''' <summary>Lets the UI thread handle its pending messages and timers for a while.</summary>
	Public Sub Esperar(Optional ByVal ms As Integer = 300)
		Thread.Sleep(ms)
		Rodar(Sub() Application.DoEvents())
	End Sub

	Public Sub Limpar()
		SyncLock Mensagens
			Mensagens.Clear()
		End SyncLock
		Respostas.Clear()
		Erros.Clear()
		AoAbrirDialogo = Nothing
	End Sub

	''' <summary>The main window, or Nothing when it is closed.</summary>
	Public ReadOnly Property Principal As frmPrincipal
		Get
			Return Aberto(Of frmPrincipal)()
		End Get
	End Property

	''' <summary>Clicks an item of the main menu and returns the form it opened.</summary>
	Public Function Abrir(Of T As Form)(ByVal item As Func(Of frmPrincipal, ToolStripMenuItem)) As T
		Rodar(Sub() item(Principal).PerformClick())
		Return Aberto(Of T)()
	End Function

	''' <summary>Opens the search window through abrirPesquisa, types texto and chooses the one row it lists,
	''' which calls its caller back with that row's first column.</summary>
	Public Sub Escolher(ByVal abrirPesquisa As Action, ByVal texto As String)
		Rodar(abrirPesquisa)
		Dim p As frmPesquisaSimples = Aberto(Of frmPesquisaSimples)()
		Rodar(Sub()
				  p.txtPesquisa.Text = texto
				  Assert.Equal(1, p.ListView1.Items.Count)
				  p.btSelecionar.PerformClick()
			  End Sub)
		Assert.Null(Aberto(Of frmPesquisaSimples)())
	End Sub

	''' <summary>The last open form of type T, or Nothing.</summary>
	Public Function Aberto(Of T As Form)() As T
		Return Rodar(Function() Application.OpenForms.OfType(Of T)().LastOrDefault())
	End Function

	''' <summary>
	''' Reloads the databases from src/sql, then logs in as the seeded administrator through frmLogin,
	''' which opens frmPrincipal. Closes every form left open by an earlier test first. sqlAntes runs in the
	''' company database before the login (settings that frmPrincipal_Load reads).
	''' </summary>
	Public Sub Entrar(Optional ByVal login As String = "admin", Optional ByVal senha As String = "admin", Optional ByVal sqlAntes As String = "")
		FecharTudo()
		Banco.Recriar()
		If sqlAntes <> "" Then Banco.Mysql(sqlAntes, Banco.Empresa)
		Limpar()
		Logar(login, senha)
	End Sub

	''' <summary>Shows frmLogin (the program's own instance) and logs in on the test company.</summary>
	Public Sub Logar(Optional ByVal login As String = "admin", Optional ByVal senha As String = "admin")
		Rodar(Sub()
					 Dim f As frmLogin = Global.FatTransmissão.NET.My.MyProject.Forms.frmLogin
					 f.Show()
					 f.txtUsuario.Text = login
					 f.txtSenha.Text = senha
					 f.cbEmpresa.SelectedItem = Banco.Empresa
					 f.btEntrar.PerformClick()
				 End Sub)
		Esperar()
	End Sub

	Public Sub FecharTudo()
		Rodar(Sub()
					 ' The newest first, so owned windows close before their owner.
					 For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
						 If f IsNot janela AndAlso Not f.IsDisposed Then f.Close()
					 Next
				 End Sub)
	End Sub
End Module
