<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.CheckBoxNoErrorStop = New System.Windows.Forms.CheckBox
        Me.TextBoxErrorLog = New System.Windows.Forms.TextBox
        Me.LabelErrorLog = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(152, 186)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'CheckBoxNoErrorStop
        '
        Me.CheckBoxNoErrorStop.AutoSize = True
        Me.CheckBoxNoErrorStop.Checked = True
        Me.CheckBoxNoErrorStop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxNoErrorStop.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxNoErrorStop.Name = "CheckBoxNoErrorStop"
        Me.CheckBoxNoErrorStop.Size = New System.Drawing.Size(230, 17)
        Me.CheckBoxNoErrorStop.TabIndex = 1
        Me.CheckBoxNoErrorStop.Text = "Bei Fehlern keine Fehlermeldung ausgeben"
        Me.CheckBoxNoErrorStop.UseVisualStyleBackColor = True
        '
        'TextBoxErrorLog
        '
        Me.TextBoxErrorLog.Location = New System.Drawing.Point(12, 48)
        Me.TextBoxErrorLog.Name = "TextBoxErrorLog"
        Me.TextBoxErrorLog.Size = New System.Drawing.Size(286, 20)
        Me.TextBoxErrorLog.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBoxErrorLog, "LinkeMausKlick öffnet die Auswahle des Verzeichnisses...")
        '
        'LabelErrorLog
        '
        Me.LabelErrorLog.AutoSize = True
        Me.LabelErrorLog.Location = New System.Drawing.Point(12, 32)
        Me.LabelErrorLog.Name = "LabelErrorLog"
        Me.LabelErrorLog.Size = New System.Drawing.Size(163, 13)
        Me.LabelErrorLog.TabIndex = 3
        Me.LabelErrorLog.Text = "Verzeichnis für die Error.log Datei"
        '
        'Optionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 227)
        Me.Controls.Add(Me.LabelErrorLog)
        Me.Controls.Add(Me.TextBoxErrorLog)
        Me.Controls.Add(Me.CheckBoxNoErrorStop)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Optionen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBoxNoErrorStop As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxErrorLog As System.Windows.Forms.TextBox
    Friend WithEvents LabelErrorLog As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
