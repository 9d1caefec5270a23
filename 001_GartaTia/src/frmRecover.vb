' Backs up and restores the application's data by copying files between the application folders
' and a folder the user picks. Backup copies the database from the startup folder, plus one
' price-list XML from AppResPath chosen by the global formstyle, into a fixed subfolder under the
' chosen folder. Restore looks for the database in the chosen folder or in that subfolder, then
' copies the files back over the live ones. Both buttons close the form afterwards, also when the
' dialog is cancelled.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmRecover

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.Description = "请指定一个文件夹来存放数据备份"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The subfolder is created on the first backup; later backups into the same folder
            ' replace its files, because every copy passes True for overwrite.
            If Not Directory.Exists(FolderBrowserDialog1.SelectedPath & "\\华康数据备份") Then
                Directory.CreateDirectory(FolderBrowserDialog1.SelectedPath & "\\华康数据备份")
            End If

            ' Only the current edition's price list is copied; any other formstyle value copies no
            ' price list, but the database is still copied below.
            Select Case formstyle
                Case AppNames.standard
                    File.Copy(AppResPath & "\\price.xml", FolderBrowserDialog1.SelectedPath & "\\华康数据备份\\price.xml", True)
                Case AppNames.westmedicine
                    File.Copy(AppResPath & "\\wPrice.xml", FolderBrowserDialog1.SelectedPath & "\\华康数据备份\\wPrice.xml", True)
            End Select

            File.Copy(Application.StartupPath & "\\bingl.db", FolderBrowserDialog1.SelectedPath & "\\华康数据备份\\bingl.db", True)
            MsgBox("数据备份完成！", MsgBoxStyle.Information)
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim strBackupPath As String

        FolderBrowserDialog1.Description = "请找到您存放数据备份的文件夹"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only bingl.db is looked for. The matching price list beside it is restored when the
            ' backup has one.
            If Not File.Exists(FolderBrowserDialog1.SelectedPath & "\\bingl.db") Then
                ' A database directly in the chosen folder is used first, and the subfolder is
                ' only tried when it is absent, so the user may pick either the backup subfolder
                ' itself or its parent.
                If Not File.Exists(FolderBrowserDialog1.SelectedPath & "\\华康数据备份\\bingl.db") Then
                    MsgBox("没有找到备份文件，恢复失败", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    strBackupPath = FolderBrowserDialog1.SelectedPath & "\\华康数据备份"
                End If
            Else
                strBackupPath = FolderBrowserDialog1.SelectedPath
            End If

            ' A missing price list is skipped without a message, so a backup taken under the other
            ' edition still restores the database.
            Select Case formstyle
                Case AppNames.standard
                    If File.Exists(strBackupPath & "\\price.xml") Then File.Copy(strBackupPath & "\\price.xml", AppResPath & "\\price.xml", True)
                Case AppNames.westmedicine
                    If File.Exists(strBackupPath & "\\wPrice.xml") Then File.Copy(strBackupPath & "\\wPrice.xml", AppResPath & "\\wPrice.xml", True)
            End Select

            ' The database is copied last, after the price list, and replaces the live file in the
            ' startup folder.
            File.Copy(strBackupPath & "\\bingl.db", Application.StartupPath & "\\bingl.db", True)
            MsgBox("数据恢复完成！", MsgBoxStyle.Information)
        End If
        Me.Close()
    End Sub

    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Label1.Text = "请找到您备份数据的文件夹，然后点【确定】即可。"
    End Sub 'Button2_MouseEnter

    Private Sub Button1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter
        Label1.Text = "请指定一个文件夹备份数据。"
    End Sub 'Button1_MouseEnter
End Class
