<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeViewProject = New PrjMng.ExTreeView()
        Me.BtnAllSelect = New System.Windows.Forms.Button()
        Me.BtnAllDeselect = New System.Windows.Forms.Button()
        Me.lblImportPath = New System.Windows.Forms.Label()
        Me.BtnImportPath = New System.Windows.Forms.Button()
        Me.TextImportPath = New PrjMng.ExTextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnImport
        '
        Me.BtnImport.Enabled = False
        Me.BtnImport.Location = New System.Drawing.Point(748, 100)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(130, 50)
        Me.BtnImport.TabIndex = 5
        Me.BtnImport.TabStop = False
        Me.BtnImport.Text = "インポート"
        Me.BtnImport.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(748, 336)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(130, 50)
        Me.BtnClose.TabIndex = 6
        Me.BtnClose.TabStop = False
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TreeViewProject)
        Me.Panel1.Location = New System.Drawing.Point(27, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(707, 388)
        Me.Panel1.TabIndex = 2
        '
        'TreeViewProject
        '
        Me.TreeViewProject.CheckBoxes = True
        Me.TreeViewProject.Location = New System.Drawing.Point(2, 2)
        Me.TreeViewProject.Name = "TreeViewProject"
        Me.TreeViewProject.Size = New System.Drawing.Size(701, 382)
        Me.TreeViewProject.TabIndex = 0
        '
        'BtnAllSelect
        '
        Me.BtnAllSelect.Location = New System.Drawing.Point(27, 17)
        Me.BtnAllSelect.Name = "BtnAllSelect"
        Me.BtnAllSelect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllSelect.TabIndex = 0
        Me.BtnAllSelect.TabStop = False
        Me.BtnAllSelect.Text = "すべて選択"
        Me.BtnAllSelect.UseVisualStyleBackColor = True
        '
        'BtnAllDeselect
        '
        Me.BtnAllDeselect.Location = New System.Drawing.Point(129, 17)
        Me.BtnAllDeselect.Name = "BtnAllDeselect"
        Me.BtnAllDeselect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllDeselect.TabIndex = 1
        Me.BtnAllDeselect.TabStop = False
        Me.BtnAllDeselect.Text = "すべて解除"
        Me.BtnAllDeselect.UseVisualStyleBackColor = True
        '
        'lblImportPath
        '
        Me.lblImportPath.Location = New System.Drawing.Point(32, 452)
        Me.lblImportPath.Name = "lblImportPath"
        Me.lblImportPath.Size = New System.Drawing.Size(100, 28)
        Me.lblImportPath.TabIndex = 7
        Me.lblImportPath.Text = "インポート元"
        Me.lblImportPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextImportPath
        '
        Me.TextImportPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextImportPath.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextImportPath.Location = New System.Drawing.Point(142, 452)
        Me.TextImportPath.Name = "TextImportPath"
        Me.TextImportPath.Size = New System.Drawing.Size(462, 28)
        Me.TextImportPath.TabIndex = 3
        Me.TextImportPath.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'BtnImportPath
        '
        Me.BtnImportPath.Location = New System.Drawing.Point(610, 452)
        Me.BtnImportPath.Name = "BtnImportPath"
        Me.BtnImportPath.Size = New System.Drawing.Size(60, 28)
        Me.BtnImportPath.TabIndex = 4
        Me.BtnImportPath.TabStop = False
        Me.BtnImportPath.Text = "参照"
        Me.BtnImportPath.UseVisualStyleBackColor = True
        '
        'FormImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.lblImportPath)
        Me.Controls.Add(Me.TextImportPath)
        Me.Controls.Add(Me.BtnImportPath)
        Me.Controls.Add(Me.BtnAllDeselect)
        Me.Controls.Add(Me.BtnAllSelect)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnImport)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.ShowIcon = False
        Me.MaximizeBox = False
        Me.Name = "FormImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "インポート"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnImport As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnAllSelect As System.Windows.Forms.Button
    Friend WithEvents BtnAllDeselect As System.Windows.Forms.Button
    Friend WithEvents TreeViewProject As PrjMng.ExTreeView
    Private WithEvents lblImportPath As System.Windows.Forms.Label
    Private WithEvents TextImportPath As PrjMng.ExTextBox
    Friend WithEvents BtnImportPath As System.Windows.Forms.Button
End Class
