' Lets the user edit two settings held on Form1: the My_ErrorLog flag, shown as the
' CheckBoxNoErrorStop checkbox, and the folder for the Error.log file. On showing, Form1's current
' values are copied into the controls. The checkbox enables or disables the folder box. OK writes
' both values back only if the folder exists.
Imports System.IO

Public Class Optionen

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The folder is checked even when the checkbox is cleared, so an invalid path keeps the
        ' dialog open and neither setting is saved.
        If Directory.Exists(TextBoxErrorLog.Text) Then
            Form1.My_ErrorLogFolder = TextBoxErrorLog.Text
        Else
            MsgBox("Der angegebene Pfad """ & TextBoxErrorLog.Text & """ für die Error.log Datei konnte nicht gefunden werden!", MsgBoxStyle.Critical, "Fehler")
            Exit Sub
        End If
        If CheckBoxNoErrorStop.Checked Then
            Form1.My_ErrorLog = True
        Else
            Form1.My_ErrorLog = False
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub Optionen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Form1.My_ErrorLog Then
            CheckBoxNoErrorStop.Checked = True
            TextBoxErrorLog.Enabled = True
            LabelErrorLog.Enabled = True
        Else
            CheckBoxNoErrorStop.Checked = False
            TextBoxErrorLog.Enabled = False
            LabelErrorLog.Enabled = False
        End If
        ' Setting Checked above may raise CheckedChanged, which only toggles Enabled, so the order
        ' of these lines does not matter.
        TextBoxErrorLog.Text = Form1.My_ErrorLogFolder
    End Sub

    Private Sub TextBoxErrorLog_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxErrorLog.MouseClick
        Dim FolderDialog As New FolderBrowserDialog
        ' A missing or empty path makes the picker start in the application's own directory.
        If Directory.Exists(TextBoxErrorLog.Text) Then
            FolderDialog.SelectedPath = TextBoxErrorLog.Text
        Else
            FolderDialog.SelectedPath = My.Application.Info.DirectoryPath
        End If
        ' Cancelling leaves the existing text unchanged.
        If FolderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxErrorLog.Text = FolderDialog.SelectedPath
            FolderDialog.Dispose()
        Else
            FolderDialog.Dispose()
            Exit Sub
        End If

    End Sub

    Private Sub CheckBoxNoErrorStop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxNoErrorStop.CheckedChanged
        If CheckBoxNoErrorStop.Checked Then
            TextBoxErrorLog.Enabled = True
            LabelErrorLog.Enabled = True
        Else
            TextBoxErrorLog.Enabled = False
            LabelErrorLog.Enabled = False
        End If
    End Sub
End Class
