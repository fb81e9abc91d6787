Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetting))
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboPaperSize = New System.Windows.Forms.ComboBox()
        Me.RadioPaperYoko = New System.Windows.Forms.RadioButton()
        Me.RadioPaperTate = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboFontNameField = New System.Windows.Forms.ComboBox()
        Me.ComboFontNameTitle = New System.Windows.Forms.ComboBox()
        Me.TextFontSizeField = New Global.PrjMng.ExTextBox()
        Me.LabelFontSizeFieldU = New System.Windows.Forms.Label()
        Me.LabelFontSizeField = New System.Windows.Forms.Label()
        Me.TextFontSizeTitle = New Global.PrjMng.ExTextBox()
        Me.LabelFontSizeTitleU = New System.Windows.Forms.Label()
        Me.LabelFontSizeTitle = New System.Windows.Forms.Label()
        Me.lblPfeDataDir = New System.Windows.Forms.Label()
        Me.BtnPfeDataDir = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelVer10 = New System.Windows.Forms.Panel()
        Me.CheckVer10 = New System.Windows.Forms.CheckBox()
        Me.RadioOR10 = New System.Windows.Forms.RadioButton()
        Me.RadioEX10 = New System.Windows.Forms.RadioButton()
        Me.RadioLT10 = New System.Windows.Forms.RadioButton()
        Me.RadioPR10 = New System.Windows.Forms.RadioButton()
        Me.TextPfeExePath10 = New Global.PrjMng.ExTextBox()
        Me.BtnPfeExePath10 = New System.Windows.Forms.Button()
        Me.PanelVer11 = New System.Windows.Forms.Panel()
        Me.CheckVer11 = New System.Windows.Forms.CheckBox()
        Me.RadioOR11 = New System.Windows.Forms.RadioButton()
        Me.RadioEX11 = New System.Windows.Forms.RadioButton()
        Me.RadioLT11 = New System.Windows.Forms.RadioButton()
        Me.RadioPR11 = New System.Windows.Forms.RadioButton()
        Me.TextPfeExePath11 = New Global.PrjMng.ExTextBox()
        Me.BtnPfeExePath11 = New System.Windows.Forms.Button()
        Me.PanelVer12 = New System.Windows.Forms.Panel()
        Me.CheckVer12 = New System.Windows.Forms.CheckBox()
        Me.RadioOR12 = New System.Windows.Forms.RadioButton()
        Me.RadioEX12 = New System.Windows.Forms.RadioButton()
        Me.RadioLT12 = New System.Windows.Forms.RadioButton()
        Me.RadioPR12 = New System.Windows.Forms.RadioButton()
        Me.TextPfeExePath12 = New Global.PrjMng.ExTextBox()
        Me.BtnPfeExePath12 = New System.Windows.Forms.Button()
        Me.TextPfeDataDir = New Global.PrjMng.ExTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelVer10.SuspendLayout()
        Me.PanelVer11.SuspendLayout()
        Me.PanelVer12.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(487, 415)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(120, 48)
        Me.BtnOK.TabIndex = 8
        Me.BtnOK.TabStop = False
        Me.BtnOK.Text = "設定する"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(84, 415)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(120, 48)
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.TabStop = False
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(645, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.ComboPaperSize)
        Me.GroupBox3.Controls.Add(Me.RadioPaperYoko)
        Me.GroupBox3.Controls.Add(Me.RadioPaperTate)
        Me.GroupBox3.Location = New System.Drawing.Point(30, 20)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(585, 60)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "用紙"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(285, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 25)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "用紙向き"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "用紙サイズ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboPaperSize
        '
        Me.ComboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPaperSize.FormattingEnabled = True
        Me.ComboPaperSize.Location = New System.Drawing.Point(90, 20)
        Me.ComboPaperSize.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboPaperSize.Name = "ComboPaperSize"
        Me.ComboPaperSize.Size = New System.Drawing.Size(100, 26)
        Me.ComboPaperSize.TabIndex = 1
        '
        'RadioPaperYoko
        '
        Me.RadioPaperYoko.Checked = True
        Me.RadioPaperYoko.Location = New System.Drawing.Point(425, 22)
        Me.RadioPaperYoko.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioPaperYoko.Name = "RadioPaperYoko"
        Me.RadioPaperYoko.Size = New System.Drawing.Size(49, 26)
        Me.RadioPaperYoko.TabIndex = 4
        Me.RadioPaperYoko.TabStop = True
        Me.RadioPaperYoko.Text = "横"
        Me.RadioPaperYoko.UseVisualStyleBackColor = True
        '
        'RadioPaperTate
        '
        Me.RadioPaperTate.Location = New System.Drawing.Point(375, 22)
        Me.RadioPaperTate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioPaperTate.Name = "RadioPaperTate"
        Me.RadioPaperTate.Size = New System.Drawing.Size(49, 26)
        Me.RadioPaperTate.TabIndex = 3
        Me.RadioPaperTate.Text = "縦"
        Me.RadioPaperTate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboFontNameField)
        Me.GroupBox2.Controls.Add(Me.ComboFontNameTitle)
        Me.GroupBox2.Controls.Add(Me.TextFontSizeField)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeFieldU)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeField)
        Me.GroupBox2.Controls.Add(Me.TextFontSizeTitle)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeTitleU)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeTitle)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 85)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(585, 60)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "文字"
        '
        'ComboFontNameField
        '
        Me.ComboFontNameField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFontNameField.FormattingEnabled = True
        Me.ComboFontNameField.Location = New System.Drawing.Point(365, 19)
        Me.ComboFontNameField.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboFontNameField.Name = "ComboFontNameField"
        Me.ComboFontNameField.Size = New System.Drawing.Size(100, 26)
        Me.ComboFontNameField.TabIndex = 5
        '
        'ComboFontNameTitle
        '
        Me.ComboFontNameTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFontNameTitle.FormattingEnabled = True
        Me.ComboFontNameTitle.Location = New System.Drawing.Point(90, 20)
        Me.ComboFontNameTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboFontNameTitle.Name = "ComboFontNameTitle"
        Me.ComboFontNameTitle.Size = New System.Drawing.Size(100, 26)
        Me.ComboFontNameTitle.TabIndex = 1
        '
        'TextFontSizeField
        '
        Me.TextFontSizeField.BackColor = System.Drawing.SystemColors.Window
        Me.TextFontSizeField.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextFontSizeField.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextFontSizeField.Location = New System.Drawing.Point(475, 19)
        Me.TextFontSizeField.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextFontSizeField.MaxLength = 2
        Me.TextFontSizeField.Name = "TextFontSizeField"
        Me.TextFontSizeField.Size = New System.Drawing.Size(35, 25)
        Me.TextFontSizeField.TabIndex = 6
        Me.TextFontSizeField.Text = "10"
        Me.TextFontSizeField.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextFontSizeField.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'LabelFontSizeFieldU
        '
        Me.LabelFontSizeFieldU.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeFieldU.Location = New System.Drawing.Point(515, 19)
        Me.LabelFontSizeFieldU.Name = "LabelFontSizeFieldU"
        Me.LabelFontSizeFieldU.Size = New System.Drawing.Size(50, 26)
        Me.LabelFontSizeFieldU.TabIndex = 7
        Me.LabelFontSizeFieldU.Text = "pt"
        Me.LabelFontSizeFieldU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFontSizeField
        '
        Me.LabelFontSizeField.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeField.Location = New System.Drawing.Point(285, 19)
        Me.LabelFontSizeField.Name = "LabelFontSizeField"
        Me.LabelFontSizeField.Size = New System.Drawing.Size(70, 26)
        Me.LabelFontSizeField.TabIndex = 4
        Me.LabelFontSizeField.Text = "項目"
        Me.LabelFontSizeField.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextFontSizeTitle
        '
        Me.TextFontSizeTitle.BackColor = System.Drawing.SystemColors.Window
        Me.TextFontSizeTitle.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextFontSizeTitle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextFontSizeTitle.Location = New System.Drawing.Point(200, 20)
        Me.TextFontSizeTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextFontSizeTitle.MaxLength = 2
        Me.TextFontSizeTitle.Name = "TextFontSizeTitle"
        Me.TextFontSizeTitle.Size = New System.Drawing.Size(35, 25)
        Me.TextFontSizeTitle.TabIndex = 2
        Me.TextFontSizeTitle.Text = "14"
        Me.TextFontSizeTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextFontSizeTitle.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'LabelFontSizeTitleU
        '
        Me.LabelFontSizeTitleU.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeTitleU.Location = New System.Drawing.Point(240, 20)
        Me.LabelFontSizeTitleU.Name = "LabelFontSizeTitleU"
        Me.LabelFontSizeTitleU.Size = New System.Drawing.Size(50, 26)
        Me.LabelFontSizeTitleU.TabIndex = 3
        Me.LabelFontSizeTitleU.Text = "pt"
        Me.LabelFontSizeTitleU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFontSizeTitle
        '
        Me.LabelFontSizeTitle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeTitle.Location = New System.Drawing.Point(5, 20)
        Me.LabelFontSizeTitle.Name = "LabelFontSizeTitle"
        Me.LabelFontSizeTitle.Size = New System.Drawing.Size(70, 26)
        Me.LabelFontSizeTitle.TabIndex = 0
        Me.LabelFontSizeTitle.Text = "タイトル"
        Me.LabelFontSizeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPfeDataDir
        '
        Me.lblPfeDataDir.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPfeDataDir.Location = New System.Drawing.Point(30, 185)
        Me.lblPfeDataDir.Name = "lblPfeDataDir"
        Me.lblPfeDataDir.Size = New System.Drawing.Size(100, 28)
        Me.lblPfeDataDir.TabIndex = 9
        Me.lblPfeDataDir.Text = "データ保存先"
        Me.lblPfeDataDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnPfeDataDir
        '
        Me.BtnPfeDataDir.Location = New System.Drawing.Point(615, 185)
        Me.BtnPfeDataDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeDataDir.Name = "BtnPfeDataDir"
        Me.BtnPfeDataDir.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeDataDir.TabIndex = 11
        Me.BtnPfeDataDir.TabStop = False
        Me.BtnPfeDataDir.Text = "参照"
        Me.BtnPfeDataDir.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(535, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Version "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelVer10
        '
        Me.PanelVer10.Controls.Add(Me.CheckVer10)
        Me.PanelVer10.Controls.Add(Me.RadioOR10)
        Me.PanelVer10.Controls.Add(Me.RadioEX10)
        Me.PanelVer10.Controls.Add(Me.RadioLT10)
        Me.PanelVer10.Controls.Add(Me.RadioPR10)
        Me.PanelVer10.Controls.Add(Me.TextPfeExePath10)
        Me.PanelVer10.Controls.Add(Me.BtnPfeExePath10)
        Me.PanelVer10.Location = New System.Drawing.Point(25, 225)
        Me.PanelVer10.Name = "PanelVer10"
        Me.PanelVer10.Size = New System.Drawing.Size(655, 45)
        Me.PanelVer10.TabIndex = 25
        '
        'CheckVer10
        '
        Me.CheckVer10.AutoSize = True
        Me.CheckVer10.Location = New System.Drawing.Point(5, -4)
        Me.CheckVer10.Name = "CheckVer10"
        Me.CheckVer10.Size = New System.Drawing.Size(64, 22)
        Me.CheckVer10.TabIndex = 30
        Me.CheckVer10.Text = "Ver 10"
        Me.CheckVer10.UseVisualStyleBackColor = True
        '
        'RadioOR10
        '
        Me.RadioOR10.AutoSize = True
        Me.RadioOR10.Location = New System.Drawing.Point(175, 19)
        Me.RadioOR10.Name = "RadioOR10"
        Me.RadioOR10.Size = New System.Drawing.Size(14, 13)
        Me.RadioOR10.TabIndex = 29
        Me.RadioOR10.TabStop = True
        Me.RadioOR10.UseVisualStyleBackColor = True
        '
        'RadioEX10
        '
        Me.RadioEX10.AutoSize = True
        Me.RadioEX10.Location = New System.Drawing.Point(80, 15)
        Me.RadioEX10.Name = "RadioEX10"
        Me.RadioEX10.Size = New System.Drawing.Size(41, 22)
        Me.RadioEX10.TabIndex = 28
        Me.RadioEX10.TabStop = True
        Me.RadioEX10.Text = "EX"
        Me.RadioEX10.UseVisualStyleBackColor = True
        '
        'RadioLT10
        '
        Me.RadioLT10.AutoSize = True
        Me.RadioLT10.Location = New System.Drawing.Point(125, 15)
        Me.RadioLT10.Name = "RadioLT10"
        Me.RadioLT10.Size = New System.Drawing.Size(40, 22)
        Me.RadioLT10.TabIndex = 27
        Me.RadioLT10.TabStop = True
        Me.RadioLT10.Text = "LT"
        Me.RadioLT10.UseVisualStyleBackColor = True
        '
        'RadioPR10
        '
        Me.RadioPR10.AutoSize = True
        Me.RadioPR10.Location = New System.Drawing.Point(30, 15)
        Me.RadioPR10.Name = "RadioPR10"
        Me.RadioPR10.Size = New System.Drawing.Size(45, 22)
        Me.RadioPR10.TabIndex = 26
        Me.RadioPR10.TabStop = True
        Me.RadioPR10.Text = "Pro"
        Me.RadioPR10.UseVisualStyleBackColor = True
        '
        'TextPfeExePath10
        '
        Me.TextPfeExePath10.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeExePath10.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeExePath10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeExePath10.Location = New System.Drawing.Point(195, 11)
        Me.TextPfeExePath10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeExePath10.Name = "TextPfeExePath10"
        Me.TextPfeExePath10.Size = New System.Drawing.Size(390, 28)
        Me.TextPfeExePath10.TabIndex = 24
        Me.TextPfeExePath10.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'BtnPfeExePath10
        '
        Me.BtnPfeExePath10.Location = New System.Drawing.Point(590, 10)
        Me.BtnPfeExePath10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeExePath10.Name = "BtnPfeExePath10"
        Me.BtnPfeExePath10.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeExePath10.TabIndex = 25
        Me.BtnPfeExePath10.TabStop = False
        Me.BtnPfeExePath10.Text = "参照"
        Me.BtnPfeExePath10.UseVisualStyleBackColor = True
        '
        'PanelVer11
        '
        Me.PanelVer11.Controls.Add(Me.CheckVer11)
        Me.PanelVer11.Controls.Add(Me.RadioOR11)
        Me.PanelVer11.Controls.Add(Me.RadioEX11)
        Me.PanelVer11.Controls.Add(Me.RadioLT11)
        Me.PanelVer11.Controls.Add(Me.RadioPR11)
        Me.PanelVer11.Controls.Add(Me.TextPfeExePath11)
        Me.PanelVer11.Controls.Add(Me.BtnPfeExePath11)
        Me.PanelVer11.Location = New System.Drawing.Point(25, 270)
        Me.PanelVer11.Name = "PanelVer11"
        Me.PanelVer11.Size = New System.Drawing.Size(655, 45)
        Me.PanelVer11.TabIndex = 25
        '
        'CheckVer11
        '
        Me.CheckVer11.AutoSize = True
        Me.CheckVer11.Location = New System.Drawing.Point(5, -4)
        Me.CheckVer11.Name = "CheckVer11"
        Me.CheckVer11.Size = New System.Drawing.Size(64, 22)
        Me.CheckVer11.TabIndex = 30
        Me.CheckVer11.Text = "Ver 11"
        Me.CheckVer11.UseVisualStyleBackColor = True
        '
        'RadioOR11
        '
        Me.RadioOR11.AutoSize = True
        Me.RadioOR11.Location = New System.Drawing.Point(175, 19)
        Me.RadioOR11.Name = "RadioOR11"
        Me.RadioOR11.Size = New System.Drawing.Size(14, 13)
        Me.RadioOR11.TabIndex = 29
        Me.RadioOR11.TabStop = True
        Me.RadioOR11.UseVisualStyleBackColor = True
        '
        'RadioEX11
        '
        Me.RadioEX11.AutoSize = True
        Me.RadioEX11.Location = New System.Drawing.Point(80, 15)
        Me.RadioEX11.Name = "RadioEX11"
        Me.RadioEX11.Size = New System.Drawing.Size(41, 22)
        Me.RadioEX11.TabIndex = 28
        Me.RadioEX11.TabStop = True
        Me.RadioEX11.Text = "EX"
        Me.RadioEX11.UseVisualStyleBackColor = True
        '
        'RadioLT11
        '
        Me.RadioLT11.AutoSize = True
        Me.RadioLT11.Location = New System.Drawing.Point(125, 15)
        Me.RadioLT11.Name = "RadioLT11"
        Me.RadioLT11.Size = New System.Drawing.Size(40, 22)
        Me.RadioLT11.TabIndex = 27
        Me.RadioLT11.TabStop = True
        Me.RadioLT11.Text = "LT"
        Me.RadioLT11.UseVisualStyleBackColor = True
        '
        'RadioPR11
        '
        Me.RadioPR11.AutoSize = True
        Me.RadioPR11.Location = New System.Drawing.Point(30, 15)
        Me.RadioPR11.Name = "RadioPR11"
        Me.RadioPR11.Size = New System.Drawing.Size(45, 22)
        Me.RadioPR11.TabIndex = 26
        Me.RadioPR11.TabStop = True
        Me.RadioPR11.Text = "Pro"
        Me.RadioPR11.UseVisualStyleBackColor = True
        '
        'TextPfeExePath11
        '
        Me.TextPfeExePath11.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeExePath11.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeExePath11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeExePath11.Location = New System.Drawing.Point(195, 11)
        Me.TextPfeExePath11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeExePath11.Name = "TextPfeExePath11"
        Me.TextPfeExePath11.Size = New System.Drawing.Size(390, 28)
        Me.TextPfeExePath11.TabIndex = 24
        Me.TextPfeExePath11.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'BtnPfeExePath11
        '
        Me.BtnPfeExePath11.Location = New System.Drawing.Point(590, 10)
        Me.BtnPfeExePath11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeExePath11.Name = "BtnPfeExePath11"
        Me.BtnPfeExePath11.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeExePath11.TabIndex = 25
        Me.BtnPfeExePath11.TabStop = False
        Me.BtnPfeExePath11.Text = "参照"
        Me.BtnPfeExePath11.UseVisualStyleBackColor = True
        '
        'PanelVer12
        '
        Me.PanelVer12.Controls.Add(Me.CheckVer12)
        Me.PanelVer12.Controls.Add(Me.RadioOR12)
        Me.PanelVer12.Controls.Add(Me.RadioEX12)
        Me.PanelVer12.Controls.Add(Me.RadioLT12)
        Me.PanelVer12.Controls.Add(Me.RadioPR12)
        Me.PanelVer12.Controls.Add(Me.TextPfeExePath12)
        Me.PanelVer12.Controls.Add(Me.BtnPfeExePath12)
        Me.PanelVer12.Location = New System.Drawing.Point(25, 315)
        Me.PanelVer12.Name = "PanelVer12"
        Me.PanelVer12.Size = New System.Drawing.Size(655, 45)
        Me.PanelVer12.TabIndex = 25
        '
        'CheckVer12
        '
        Me.CheckVer12.AutoSize = True
        Me.CheckVer12.Location = New System.Drawing.Point(5, -4)
        Me.CheckVer12.Name = "CheckVer12"
        Me.CheckVer12.Size = New System.Drawing.Size(64, 22)
        Me.CheckVer12.TabIndex = 30
        Me.CheckVer12.Text = "Ver 12"
        Me.CheckVer12.UseVisualStyleBackColor = True
        '
        'RadioOR12
        '
        Me.RadioOR12.AutoSize = True
        Me.RadioOR12.Location = New System.Drawing.Point(175, 18)
        Me.RadioOR12.Name = "RadioOR12"
        Me.RadioOR12.Size = New System.Drawing.Size(14, 13)
        Me.RadioOR12.TabIndex = 29
        Me.RadioOR12.TabStop = True
        Me.RadioOR12.UseVisualStyleBackColor = True
        '
        'RadioEX12
        '
        Me.RadioEX12.AutoSize = True
        Me.RadioEX12.Location = New System.Drawing.Point(80, 14)
        Me.RadioEX12.Name = "RadioEX12"
        Me.RadioEX12.Size = New System.Drawing.Size(41, 22)
        Me.RadioEX12.TabIndex = 28
        Me.RadioEX12.TabStop = True
        Me.RadioEX12.Text = "EX"
        Me.RadioEX12.UseVisualStyleBackColor = True
        '
        'RadioLT12
        '
        Me.RadioLT12.AutoSize = True
        Me.RadioLT12.Location = New System.Drawing.Point(125, 14)
        Me.RadioLT12.Name = "RadioLT12"
        Me.RadioLT12.Size = New System.Drawing.Size(40, 22)
        Me.RadioLT12.TabIndex = 27
        Me.RadioLT12.TabStop = True
        Me.RadioLT12.Text = "LT"
        Me.RadioLT12.UseVisualStyleBackColor = True
        '
        'RadioPR12
        '
        Me.RadioPR12.AutoSize = True
        Me.RadioPR12.Location = New System.Drawing.Point(30, 14)
        Me.RadioPR12.Name = "RadioPR12"
        Me.RadioPR12.Size = New System.Drawing.Size(45, 22)
        Me.RadioPR12.TabIndex = 26
        Me.RadioPR12.TabStop = True
        Me.RadioPR12.Text = "Pro"
        Me.RadioPR12.UseVisualStyleBackColor = True
        '
        'TextPfeExePath12
        '
        Me.TextPfeExePath12.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeExePath12.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeExePath12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeExePath12.Location = New System.Drawing.Point(195, 11)
        Me.TextPfeExePath12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeExePath12.Name = "TextPfeExePath12"
        Me.TextPfeExePath12.Size = New System.Drawing.Size(390, 28)
        Me.TextPfeExePath12.TabIndex = 24
        Me.TextPfeExePath12.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'BtnPfeExePath12
        '
        Me.BtnPfeExePath12.Location = New System.Drawing.Point(590, 10)
        Me.BtnPfeExePath12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeExePath12.Name = "BtnPfeExePath12"
        Me.BtnPfeExePath12.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeExePath12.TabIndex = 25
        Me.BtnPfeExePath12.TabStop = False
        Me.BtnPfeExePath12.Text = "参照"
        Me.BtnPfeExePath12.UseVisualStyleBackColor = True
        '
        'TextPfeDataDir
        '
        Me.TextPfeDataDir.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeDataDir.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeDataDir.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeDataDir.Location = New System.Drawing.Point(140, 185)
        Me.TextPfeDataDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeDataDir.Name = "TextPfeDataDir"
        Me.TextPfeDataDir.Size = New System.Drawing.Size(470, 28)
        Me.TextPfeDataDir.TabIndex = 10
        Me.TextPfeDataDir.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'FormSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(705, 477)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PanelVer12)
        Me.Controls.Add(Me.PanelVer11)
        Me.Controls.Add(Me.PanelVer10)
        Me.Controls.Add(Me.lblPfeDataDir)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextPfeDataDir)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnPfeDataDir)
        Me.Controls.Add(Me.BtnOK)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "FormSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelVer10.ResumeLayout(False)
        Me.PanelVer10.PerformLayout()
        Me.PanelVer11.ResumeLayout(False)
        Me.PanelVer11.PerformLayout()
        Me.PanelVer12.ResumeLayout(False)
        Me.PanelVer12.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioPaperYoko As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPaperTate As System.Windows.Forms.RadioButton
    Friend WithEvents ComboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents Label8 As Label
    Private WithEvents Label1 As Label
    Private WithEvents TextFontSizeField As ExTextBox
    Private WithEvents LabelFontSizeFieldU As Label
    Private WithEvents LabelFontSizeField As Label
    Private WithEvents TextFontSizeTitle As ExTextBox
    Private WithEvents LabelFontSizeTitleU As Label
    Private WithEvents LabelFontSizeTitle As Label
    Friend WithEvents ComboFontNameTitle As ComboBox
    Friend WithEvents ComboFontNameField As ComboBox
    Private WithEvents lblPfeDataDir As Label
    Private WithEvents TextPfeDataDir As ExTextBox
    Friend WithEvents BtnPfeDataDir As Button
    Private WithEvents Label2 As Label
    Friend WithEvents PanelVer10 As Panel
    Friend WithEvents CheckVer10 As CheckBox
    Friend WithEvents RadioOR10 As RadioButton
    Friend WithEvents RadioEX10 As RadioButton
    Friend WithEvents RadioLT10 As RadioButton
    Friend WithEvents RadioPR10 As RadioButton
    Private WithEvents TextPfeExePath10 As ExTextBox
    Friend WithEvents BtnPfeExePath10 As Button
    Friend WithEvents PanelVer11 As Panel
    Friend WithEvents CheckVer11 As CheckBox
    Friend WithEvents RadioOR11 As RadioButton
    Friend WithEvents RadioEX11 As RadioButton
    Friend WithEvents RadioLT11 As RadioButton
    Friend WithEvents RadioPR11 As RadioButton
    Private WithEvents TextPfeExePath11 As ExTextBox
    Friend WithEvents BtnPfeExePath11 As Button
    Friend WithEvents PanelVer12 As Panel
    Friend WithEvents CheckVer12 As CheckBox
    Friend WithEvents RadioOR12 As RadioButton
    Friend WithEvents RadioEX12 As RadioButton
    Friend WithEvents RadioLT12 As RadioButton
    Friend WithEvents RadioPR12 As RadioButton
    Private WithEvents TextPfeExePath12 As ExTextBox
    Friend WithEvents BtnPfeExePath12 As Button
End Class
