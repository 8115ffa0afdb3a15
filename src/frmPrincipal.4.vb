Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports Microsoft.VisualBasic.Strings
Imports GemBox.Spreadsheet
Imports System.Net.Mail
Imports System.Threading.Thread
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.Odbc

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Menu Ajuda - Solicitar Assistência Remota"

    Private Sub MenuAjudaSolicitarAssistenciaRemota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strsFile As String = My.Application.Info.DirectoryPath + "\TeamViewerQS_pt-CONFIG_ID.exe"

        If File.Exists(strsFile) = False Then
            If MsgBox("O arquivo necessário para realização da assistência remota não existe na pasta do sistema!" + vbCrLf + vbCrLf + _
                      "Deseja fazer o download do arquivo agora?", vbCritical + vbYesNo + vbApplicationModal + vbDefaultButton1 + vbQuestion, Nothing) = MsgBoxResult.Yes Then
                Dim frmDownload As New frmDownload : frmDownload.Show(Me)
                DownloadFile("http://www.downloads.example/update/TeamViewerQS/TeamViewerQS_pt-CONFIG_ID.exe", strsFile, frmDownload.ProgressBarEx1, frmDownload.Label1, frmDownload.Label2, GetProxyStatus(), GetProxyHost() + ":" + GetProxyPort(), GetProxyUser(), GetProxyPass())
                frmDownload.Close()
            End If
        End If

        If File.Exists(strsFile) = True Then
            Dim frmMsg As New frmAguarde("Aguarde! Carregando o TeamViewer...") : frmMsg.Show(Me)
            Shell(strsFile, AppWinStyle.NormalFocus, False, -1)
            frmMsg.Close() : Exit Sub
        Else
            MsgBox("Ocorreu um erro ao iniciar a assistência remota!" + vbCrLf + vbCrLf + _
                   "Entre em contato com o administrador do sistema.", MsgBoxStyle.Critical, Nothing) : Exit Sub
        End If
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
