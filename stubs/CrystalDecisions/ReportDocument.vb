' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine.ReportDocument and
' CrystalDecisions.Shared.ExportFormatType and SummaryInfo): the .rpt layout is not rendered. The report is
' the title (SummaryInfo.ReportTitle, at first the .rpt file name) and one line per data source row, the
' column values separated by " | ".
Imports System.IO
Imports System.Text

Namespace CrystalDecisions.Shared

	Public Enum ExportFormatType
		PortableDocFormat = 5
	End Enum

	''' <summary>The report's document properties; the title heads the report.</summary>
	Public Class SummaryInfo
		Public Property ReportTitle As String = ""
	End Class

End Namespace

Namespace CrystalDecisions.ReportSource
	' Only imported by the program; nothing of it is used.
	Friend Module modReportSource
	End Module
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

	Public Class ReportDocument
		Public ReadOnly Property SummaryInfo As New CrystalDecisions.Shared.SummaryInfo
		Friend Colunas As New List(Of String)
		Friend Linhas As New List(Of String())

		''' <summary>Keeps the report's file name as its title. The file itself is not read and need not exist.</summary>
		Public Sub Load(ByVal path As String)
			Dim partes() As String = path.Split("\"c, "/"c)
			SummaryInfo.ReportTitle = IO.Path.GetFileNameWithoutExtension(partes(partes.Length - 1))
		End Sub

		''' <summary>
		''' Copies the rows of an ADODB.Recordset, read late-bound, and leaves it on its first row again.
		''' </summary>
		Public Sub SetDataSource(ByVal source As Object)
			Colunas.Clear()
			Linhas.Clear()
			Dim campos As Object = source.Fields
			For i As Integer = 0 To campos.Count - 1
				Colunas.Add(campos.Item(i).Name)
			Next
			source.MoveFirst()
			Do While Not source.EOF
				Dim linha(Colunas.Count - 1) As String
				For i As Integer = 0 To Colunas.Count - 1
					linha(i) = Texto(source.Fields.Item(i).Value)
				Next
				Linhas.Add(linha)
				source.MoveNext()
			Loop
			source.MoveFirst()
		End Sub

		Private Shared Function Texto(ByVal valor As Object) As String
			If valor Is Nothing OrElse TypeOf valor Is DBNull OrElse TypeOf valor Is Byte() Then Return ""
			Return CStr(valor)
		End Function

		''' <summary>The report as text lines: the title first (when there is one), then one line per row.</summary>
		Friend Function LinhasTexto() As List(Of String)
			Dim texto As New List(Of String)
			If SummaryInfo.ReportTitle <> "" Then texto.Add(SummaryInfo.ReportTitle)
			For Each linha As String() In Linhas
				texto.Add(String.Join(" | ", linha))
			Next
			Return texto
		End Function

		Public Function ExportToStream(ByVal formato As CrystalDecisions.Shared.ExportFormatType) As Stream
			Return New MemoryStream(GerarPdf(LinhasTexto()))
		End Function

		Public Sub ExportToDisk(ByVal formato As CrystalDecisions.Shared.ExportFormatType, ByVal path As String)
			File.WriteAllBytes(path, GerarPdf(LinhasTexto()))
		End Sub

		''' <summary>Releases the report's job and temporary files; the stand-in holds none.</summary>
		Public Sub Close()
		End Sub

		''' <summary>
		''' Builds a minimal PDF by hand: A4 pages, Courier 9pt, 80 lines a page, long lines wrapped at 95
		''' characters. Text is written as Latin-1 (WinAnsiEncoding covers the Portuguese letters).
		''' </summary>
		Private Shared Function GerarPdf(ByVal texto As List(Of String)) As Byte()
			Const porLinha As Integer = 95, porPagina As Integer = 80
			Dim quebradas As New List(Of String)
			For Each linha As String In texto
				Do
					quebradas.Add(Left(linha, porLinha))
					linha = Mid(linha, porLinha + 1)
				Loop While linha <> ""
			Next
			Dim paginas As Integer = Math.Max(1, CInt(Math.Ceiling(quebradas.Count / porPagina)))

			' Objects: 1 catalog, 2 page tree, 3 font, then a page and its content stream for each page.
			Dim objetos As New List(Of String)
			Dim kids As New StringBuilder
			For p As Integer = 0 To paginas - 1
				kids.Append(4 + 2 * p & " 0 R ")
			Next
			objetos.Add("<< /Type /Catalog /Pages 2 0 R >>")
			objetos.Add("<< /Type /Pages /Kids [" & kids.ToString & "] /Count " & paginas & " >>")
			objetos.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
			For p As Integer = 0 To paginas - 1
				Dim conteudo As New StringBuilder("BT /F1 9 Tf 11 TL 40 800 Td" & vbLf)
				For i As Integer = p * porPagina To Math.Min(quebradas.Count, (p + 1) * porPagina) - 1
					conteudo.Append("(" & quebradas(i).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
				Next
				conteudo.Append("ET")
				objetos.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & 5 + 2 * p & " 0 R >>")
				objetos.Add("<< /Length " & conteudo.Length & " >>" & vbLf & "stream" & vbLf & conteudo.ToString & vbLf & "endstream")
			Next

			Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
			Dim posicoes As New List(Of Integer)
			For i As Integer = 0 To objetos.Count - 1
				posicoes.Add(pdf.Length)
				pdf.Append(i + 1 & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
			Next
			Dim xref As Integer = pdf.Length
			pdf.Append("xref" & vbLf & "0 " & objetos.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
			For Each posicao As Integer In posicoes
				pdf.Append(posicao.ToString("0000000000") & " 00000 n " & vbLf)
			Next
			pdf.Append("trailer" & vbLf & "<< /Size " & objetos.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)

			' One byte per character, so the offsets above are byte offsets.
			Dim bytes(pdf.Length - 1) As Byte
			For i As Integer = 0 To pdf.Length - 1
				bytes(i) = If(AscW(pdf(i)) < 256, CByte(AscW(pdf(i))), CByte(AscW("?"c)))
			Next
			Return bytes
		End Function
	End Class

End Namespace
