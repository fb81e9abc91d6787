<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNameList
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
        Me.LabelShu = New System.Windows.Forms.Label()
        Me.ListShu = New System.Windows.Forms.ListBox()
        Me.BtnShuUp = New System.Windows.Forms.Button()
        Me.BtnShuDown = New System.Windows.Forms.Button()
        Me.LabelKou = New System.Windows.Forms.Label()
        Me.ListKou = New System.Windows.Forms.ListBox()
        Me.BtnKouUp = New System.Windows.Forms.Button()
        Me.BtnKouDown = New System.Windows.Forms.Button()
        Me.LabelBui = New System.Windows.Forms.Label()
        Me.ListBui = New System.Windows.Forms.ListBox()
        Me.BtnBuiUp = New System.Windows.Forms.Button()
        Me.BtnBuiDown = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelShu
        '
        Me.LabelShu.Location = New System.Drawing.Point(20, 15)
        Me.LabelShu.Name = "LabelShu"
        Me.LabelShu.Size = New System.Drawing.Size(190, 24)
        Me.LabelShu.TabIndex = 0
        Me.LabelShu.Text = "枠種"
        '
        'ListShu
        '
        Me.ListShu.Location = New System.Drawing.Point(20, 40)
        Me.ListShu.Name = "ListShu"
        Me.ListShu.Size = New System.Drawing.Size(190, 310)
        Me.ListShu.TabIndex = 1
        Me.ListShu.IntegralHeight = False
        '
        'BtnShuUp
        '
        Me.BtnShuUp.Location = New System.Drawing.Point(20, 356)
        Me.BtnShuUp.Name = "BtnShuUp"
        Me.BtnShuUp.Size = New System.Drawing.Size(92, 32)
        Me.BtnShuUp.TabIndex = 2
        Me.BtnShuUp.Text = "上へ"
        Me.BtnShuUp.UseVisualStyleBackColor = True
        '
        'BtnShuDown
        '
        Me.BtnShuDown.Location = New System.Drawing.Point(118, 356)
        Me.BtnShuDown.Name = "BtnShuDown"
        Me.BtnShuDown.Size = New System.Drawing.Size(92, 32)
        Me.BtnShuDown.TabIndex = 3
        Me.BtnShuDown.Text = "下へ"
        Me.BtnShuDown.UseVisualStyleBackColor = True
        '
        'LabelKou
        '
        Me.LabelKou.Location = New System.Drawing.Point(230, 15)
        Me.LabelKou.Name = "LabelKou"
        Me.LabelKou.Size = New System.Drawing.Size(190, 24)
        Me.LabelKou.TabIndex = 4
        Me.LabelKou.Text = "工区"
        '
        'ListKou
        '
        Me.ListKou.Location = New System.Drawing.Point(230, 40)
        Me.ListKou.Name = "ListKou"
        Me.ListKou.Size = New System.Drawing.Size(190, 310)
        Me.ListKou.TabIndex = 5
        Me.ListKou.IntegralHeight = False
        '
        'BtnKouUp
        '
        Me.BtnKouUp.Location = New System.Drawing.Point(230, 356)
        Me.BtnKouUp.Name = "BtnKouUp"
        Me.BtnKouUp.Size = New System.Drawing.Size(92, 32)
        Me.BtnKouUp.TabIndex = 6
        Me.BtnKouUp.Text = "上へ"
        Me.BtnKouUp.UseVisualStyleBackColor = True
        '
        'BtnKouDown
        '
        Me.BtnKouDown.Location = New System.Drawing.Point(328, 356)
        Me.BtnKouDown.Name = "BtnKouDown"
        Me.BtnKouDown.Size = New System.Drawing.Size(92, 32)
        Me.BtnKouDown.TabIndex = 7
        Me.BtnKouDown.Text = "下へ"
        Me.BtnKouDown.UseVisualStyleBackColor = True
        '
        'LabelBui
        '
        Me.LabelBui.Location = New System.Drawing.Point(440, 15)
        Me.LabelBui.Name = "LabelBui"
        Me.LabelBui.Size = New System.Drawing.Size(190, 24)
        Me.LabelBui.TabIndex = 8
        Me.LabelBui.Text = "部位"
        '
        'ListBui
        '
        Me.ListBui.Location = New System.Drawing.Point(440, 40)
        Me.ListBui.Name = "ListBui"
        Me.ListBui.Size = New System.Drawing.Size(190, 310)
        Me.ListBui.TabIndex = 9
        Me.ListBui.IntegralHeight = False
        '
        'BtnBuiUp
        '
        Me.BtnBuiUp.Location = New System.Drawing.Point(440, 356)
        Me.BtnBuiUp.Name = "BtnBuiUp"
        Me.BtnBuiUp.Size = New System.Drawing.Size(92, 32)
        Me.BtnBuiUp.TabIndex = 10
        Me.BtnBuiUp.Text = "上へ"
        Me.BtnBuiUp.UseVisualStyleBackColor = True
        '
        'BtnBuiDown
        '
        Me.BtnBuiDown.Location = New System.Drawing.Point(538, 356)
        Me.BtnBuiDown.Name = "BtnBuiDown"
        Me.BtnBuiDown.Size = New System.Drawing.Size(92, 32)
        Me.BtnBuiDown.TabIndex = 11
        Me.BtnBuiDown.Text = "下へ"
        Me.BtnBuiDown.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(356, 410)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(130, 40)
        Me.BtnOK.TabIndex = 12
        Me.BtnOK.Text = "ＯＫ"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(500, 410)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(130, 40)
        Me.BtnCancel.TabIndex = 13
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'FormNameList
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(650, 465)
        Me.Controls.Add(Me.LabelShu)
        Me.Controls.Add(Me.ListShu)
        Me.Controls.Add(Me.BtnShuUp)
        Me.Controls.Add(Me.BtnShuDown)
        Me.Controls.Add(Me.LabelKou)
        Me.Controls.Add(Me.ListKou)
        Me.Controls.Add(Me.BtnKouUp)
        Me.Controls.Add(Me.BtnKouDown)
        Me.Controls.Add(Me.LabelBui)
        Me.Controls.Add(Me.ListBui)
        Me.Controls.Add(Me.BtnBuiUp)
        Me.Controls.Add(Me.BtnBuiDown)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNameList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "出力順設定"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelShu As System.Windows.Forms.Label
    Private WithEvents ListShu As System.Windows.Forms.ListBox
    Private WithEvents BtnShuUp As System.Windows.Forms.Button
    Private WithEvents BtnShuDown As System.Windows.Forms.Button
    Private WithEvents LabelKou As System.Windows.Forms.Label
    Private WithEvents ListKou As System.Windows.Forms.ListBox
    Private WithEvents BtnKouUp As System.Windows.Forms.Button
    Private WithEvents BtnKouDown As System.Windows.Forms.Button
    Private WithEvents LabelBui As System.Windows.Forms.Label
    Private WithEvents ListBui As System.Windows.Forms.ListBox
    Private WithEvents BtnBuiUp As System.Windows.Forms.Button
    Private WithEvents BtnBuiDown As System.Windows.Forms.Button
    Private WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents BtnCancel As System.Windows.Forms.Button
End Class
