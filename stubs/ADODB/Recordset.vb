' Stand-in for the ADODB library (ADO recordsets): only the members that Fat-T calls.
' A Recordset is a client-side, scrollable copy of the rows of one MySQL/MariaDB query,
' read through MySqlConnector. NULL reads as DBNull and a BLOB as Byte().
Imports System.Collections.Generic
Imports MySqlConnector

Namespace ADODB

	Public Enum ObjectStateEnum
		adStateClosed = 0
		adStateOpen = 1
	End Enum

	Public Class Field
		Private ReadOnly rs As Recordset
		Private ReadOnly indice As Integer

		Friend Sub New(ByVal pRs As Recordset, ByVal pIndice As Integer)
			rs = pRs
			indice = pIndice
		End Sub

		Public ReadOnly Property Name() As String
			Get
				Return rs.Nomes(indice)
			End Get
		End Property

		Public ReadOnly Property Value() As Object
			Get
				Dim valor As Object = rs.Linhas(rs.AbsolutePosition - 1)(indice)
				' ADO hands TIME columns over as Date values.
				If TypeOf valor Is TimeSpan Then Return Date.MinValue.Add(CType(valor, TimeSpan))
				Return valor
			End Get
		End Property
	End Class

	Public Class Fields
		Private ReadOnly rs As Recordset

		Friend Sub New(ByVal pRs As Recordset)
			rs = pRs
		End Sub

		Public ReadOnly Property Count() As Integer
			Get
				Return rs.Nomes.Length
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal index As Object) As Field
			Get
				If TypeOf index Is String Then
					Dim i As Integer = Array.FindIndex(rs.Nomes, Function(n) String.Equals(n, CStr(index), StringComparison.OrdinalIgnoreCase))
					If i < 0 Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & index)
					Return New Field(rs, i)
				End If
				Return New Field(rs, CInt(index))
			End Get
		End Property
	End Class

	Public Class Recordset
		Friend Nomes() As String
		Friend Linhas As List(Of Object())
		Private posicao As Integer

		Public ReadOnly Property Fields() As Fields
			Get
				Return New Fields(Me)
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal index As Object) As Field
			Get
				Return Fields(index)
			End Get
		End Property

		''' <summary>
		''' Runs the query on the given connection and keeps all its rows, positioned on the first one.
		''' </summary>
		Public Sub Open(ByVal cmd As MySqlCommand)
			Dim dados As New List(Of Object())
			Using cmd
				Using leitor As MySqlDataReader = cmd.ExecuteReader()
					Nomes = New String(leitor.FieldCount - 1) {}
					For i As Integer = 0 To leitor.FieldCount - 1
						Nomes(i) = leitor.GetName(i)
					Next
					While leitor.Read()
						Dim linha(leitor.FieldCount - 1) As Object
						leitor.GetValues(linha)
						dados.Add(linha)
					End While
				End Using
			End Using
			Linhas = dados
			posicao = If(dados.Count > 0, 1, 0)
		End Sub

		Public ReadOnly Property State() As ObjectStateEnum
			Get
				Return If(Linhas Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
			End Get
		End Property

		Public ReadOnly Property RecordCount() As Integer
			Get
				Return Linhas.Count
			End Get
		End Property

		''' <summary>1-based number of the current row.</summary>
		Public ReadOnly Property AbsolutePosition() As Integer
			Get
				Return posicao
			End Get
		End Property

		Public ReadOnly Property EOF() As Boolean
			Get
				Return posicao > Linhas.Count OrElse Linhas.Count = 0
			End Get
		End Property

		Public ReadOnly Property BOF() As Boolean
			Get
				Return posicao < 1
			End Get
		End Property

		Public Sub MoveFirst()
			posicao = If(Linhas.Count > 0, 1, 0)
		End Sub

		Public Sub MoveNext()
			If posicao <= Linhas.Count Then posicao += 1
		End Sub

		Public Sub MovePrevious()
			If posicao > 0 Then posicao -= 1
		End Sub

		Public Sub Close()
			Linhas = Nothing
			posicao = 0
		End Sub
	End Class

End Namespace
