<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントをクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExport))
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeViewProject = New PrjMng.ExTreeView()
        Me.BtnAllSelect = New System.Windows.Forms.Button()
        Me.BtnAllDeselect = New System.Windows.Forms.Button()
        Me.lblExportDir = New System.Windows.Forms.Label()
        Me.lblExportPath = New System.Windows.Forms.Label()
        Me.BtnExportPath = New System.Windows.Forms.Button()
        Me.LabelExportFolder = New System.Windows.Forms.Label()
        Me.TextExportPath = New PrjMng.ExTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnExport
        '
        Me.BtnExport.Enabled = false
        Me.BtnExport.Font = New System.Drawing.Font("メイリオ", 9!)
        Me.BtnExport.Location = New System.Drawing.Point(748, 100)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(130, 50)
        Me.BtnExport.TabIndex = 9
        Me.BtnExport.TabStop = false
        Me.BtnExport.Text = "エクスポート"
        Me.BtnExport.UseVisualStyleBackColor = true
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("メイリオ", 9!)
        Me.BtnClose.Location = New System.Drawing.Point(748, 336)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(130, 50)
        Me.BtnClose.TabIndex = 10
        Me.BtnClose.TabStop = false
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = true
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
        Me.TreeViewProject.CheckBoxes = true
        Me.TreeViewProject.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TreeViewProject.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TreeViewProject.Location = New System.Drawing.Point(2, 2)
        Me.TreeViewProject.Name = "TreeViewProject"
        Me.TreeViewProject.Size = New System.Drawing.Size(701, 382)
        Me.TreeViewProject.TabIndex = 0
        '
        'BtnAllSelect
        '
        Me.BtnAllSelect.Font = New System.Drawing.Font("メイリオ", 9!)
        Me.BtnAllSelect.Location = New System.Drawing.Point(27, 17)
        Me.BtnAllSelect.Name = "BtnAllSelect"
        Me.BtnAllSelect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllSelect.TabIndex = 0
        Me.BtnAllSelect.TabStop = false
        Me.BtnAllSelect.Text = "すべて選択"
        Me.BtnAllSelect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAllSelect.UseVisualStyleBackColor = true
        '
        'BtnAllDeselect
        '
        Me.BtnAllDeselect.Font = New System.Drawing.Font("メイリオ", 9!)
        Me.BtnAllDeselect.Location = New System.Drawing.Point(129, 17)
        Me.BtnAllDeselect.Name = "BtnAllDeselect"
        Me.BtnAllDeselect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllDeselect.TabIndex = 1
        Me.BtnAllDeselect.TabStop = false
        Me.BtnAllDeselect.Text = "すべて解除"
        Me.BtnAllDeselect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAllDeselect.UseVisualStyleBackColor = true
        '
        'lblExportDir
        '
        Me.lblExportDir.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lblExportDir.Location = New System.Drawing.Point(32, 488)
        Me.lblExportDir.Name = "lblExportDir"
        Me.lblExportDir.Size = New System.Drawing.Size(100, 28)
        Me.lblExportDir.TabIndex = 6
        Me.lblExportDir.Text = "フォルダ"
        Me.lblExportDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExportPath
        '
        Me.lblExportPath.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lblExportPath.Location = New System.Drawing.Point(32, 452)
        Me.lblExportPath.Name = "lblExportPath"
        Me.lblExportPath.Size = New System.Drawing.Size(100, 28)
        Me.lblExportPath.TabIndex = 3
        Me.lblExportPath.Text = "エクスポート先"
        Me.lblExportPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnExportPath
        '
        Me.BtnExportPath.Location = New System.Drawing.Point(610, 452)
        Me.BtnExportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnExportPath.Name = "BtnExportPath"
        Me.BtnExportPath.Size = New System.Drawing.Size(60, 28)
        Me.BtnExportPath.TabIndex = 5
        Me.BtnExportPath.TabStop = false
        Me.BtnExportPath.Text = "参照"
        Me.BtnExportPath.UseVisualStyleBackColor = true
        '
        'LabelExportFolder
        '
        Me.LabelExportFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelExportFolder.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.LabelExportFolder.Location = New System.Drawing.Point(142, 488)
        Me.LabelExportFolder.Name = "LabelExportFolder"
        Me.LabelExportFolder.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelExportFolder.Size = New System.Drawing.Size(461, 28)
        Me.LabelExportFolder.TabIndex = 11
        Me.LabelExportFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextExportPath
        '
        Me.TextExportPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextExportPath.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextExportPath.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.TextExportPath.Location = New System.Drawing.Point(142, 452)
        Me.TextExportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextExportPath.Name = "TextExportPath"
        Me.TextExportPath.Size = New System.Drawing.Size(462, 28)
        Me.TextExportPath.TabIndex = 4
        Me.TextExportPath.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = true
        Me.CheckBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox1.Location = New System.Drawing.Point(598, 28)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(133, 16)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.Text = "完了分を非表示にする"
        Me.CheckBox1.UseVisualStyleBackColor = true
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = true
        Me.CheckBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox2.Location = New System.Drawing.Point(755, 29)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.Text = "分類を出力する"
        Me.CheckBox2.UseVisualStyleBackColor = true
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Info
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("メイリオ", 9!)
        Me.ComboBox1.FormattingEnabled = true
        Me.ComboBox1.Location = New System.Drawing.Point(341, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(203, 26)
        Me.ComboBox1.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label1.Location = New System.Drawing.Point(235, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 28)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "分類フィルタ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FormExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(900, 534)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.LabelExportFolder)
        Me.Controls.Add(Me.lblExportPath)
        Me.Controls.Add(Me.TextExportPath)
        Me.Controls.Add(Me.BtnExportPath)
        Me.Controls.Add(Me.lblExportDir)
        Me.Controls.Add(Me.BtnAllDeselect)
        Me.Controls.Add(Me.BtnAllSelect)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnExport)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.Name = "FormExport"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "エクスポート"
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnAllSelect As System.Windows.Forms.Button
    Friend WithEvents BtnAllDeselect As System.Windows.Forms.Button
    Friend WithEvents TreeViewProject As PrjMng.ExTreeView
    Private WithEvents lblExportDir As System.Windows.Forms.Label
    Private WithEvents lblExportPath As System.Windows.Forms.Label
    Private WithEvents TextExportPath As PrjMng.ExTextBox
    Friend WithEvents BtnExportPath As System.Windows.Forms.Button
    Private WithEvents LabelExportFolder As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents Label1 As System.Windows.Forms.Label
End Class
