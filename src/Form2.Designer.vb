<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblMyName = New System.Windows.Forms.Label
        Me.TxtMyName = New System.Windows.Forms.TextBox
        Me.LblPostMain = New System.Windows.Forms.Label
        Me.TxtPostMain = New System.Windows.Forms.TextBox
        Me.LblPostSub = New System.Windows.Forms.Label
        Me.TxtPostSub = New System.Windows.Forms.TextBox
        Me.LblYear = New System.Windows.Forms.Label
        Me.TxtYear = New System.Windows.Forms.TextBox
        Me.LblMonth = New System.Windows.Forms.Label
        Me.TxtMonth = New System.Windows.Forms.TextBox
        Me.LblDay = New System.Windows.Forms.Label
        Me.TxtDay = New System.Windows.Forms.TextBox
        Me.LblSex = New System.Windows.Forms.Label
        Me.TxtSex = New System.Windows.Forms.TextBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblMyName
        '
        Me.LblMyName.AutoSize = True
        Me.LblMyName.Location = New System.Drawing.Point(12, 15)
        Me.LblMyName.Name = "LblMyName"
        Me.LblMyName.TabIndex = 0
        Me.LblMyName.Text = "名前"
        '
        'TxtMyName
        '
        Me.TxtMyName.Location = New System.Drawing.Point(110, 12)
        Me.TxtMyName.Name = "TxtMyName"
        Me.TxtMyName.Size = New System.Drawing.Size(150, 19)
        Me.TxtMyName.TabIndex = 1
        '
        'LblPostMain
        '
        Me.LblPostMain.AutoSize = True
        Me.LblPostMain.Location = New System.Drawing.Point(12, 42)
        Me.LblPostMain.Name = "LblPostMain"
        Me.LblPostMain.TabIndex = 2
        Me.LblPostMain.Text = "郵便番号(上3桁)"
        '
        'TxtPostMain
        '
        Me.TxtPostMain.Location = New System.Drawing.Point(110, 39)
        Me.TxtPostMain.Name = "TxtPostMain"
        Me.TxtPostMain.Size = New System.Drawing.Size(150, 19)
        Me.TxtPostMain.TabIndex = 3
        '
        'LblPostSub
        '
        Me.LblPostSub.AutoSize = True
        Me.LblPostSub.Location = New System.Drawing.Point(12, 69)
        Me.LblPostSub.Name = "LblPostSub"
        Me.LblPostSub.TabIndex = 4
        Me.LblPostSub.Text = "郵便番号(下4桁)"
        '
        'TxtPostSub
        '
        Me.TxtPostSub.Location = New System.Drawing.Point(110, 66)
        Me.TxtPostSub.Name = "TxtPostSub"
        Me.TxtPostSub.Size = New System.Drawing.Size(150, 19)
        Me.TxtPostSub.TabIndex = 5
        '
        'LblYear
        '
        Me.LblYear.AutoSize = True
        Me.LblYear.Location = New System.Drawing.Point(12, 96)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.TabIndex = 6
        Me.LblYear.Text = "生年"
        '
        'TxtYear
        '
        Me.TxtYear.Location = New System.Drawing.Point(110, 93)
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.Size = New System.Drawing.Size(150, 19)
        Me.TxtYear.TabIndex = 7
        '
        'LblMonth
        '
        Me.LblMonth.AutoSize = True
        Me.LblMonth.Location = New System.Drawing.Point(12, 123)
        Me.LblMonth.Name = "LblMonth"
        Me.LblMonth.TabIndex = 8
        Me.LblMonth.Text = "月"
        '
        'TxtMonth
        '
        Me.TxtMonth.Location = New System.Drawing.Point(110, 120)
        Me.TxtMonth.Name = "TxtMonth"
        Me.TxtMonth.Size = New System.Drawing.Size(150, 19)
        Me.TxtMonth.TabIndex = 9
        '
        'LblDay
        '
        Me.LblDay.AutoSize = True
        Me.LblDay.Location = New System.Drawing.Point(12, 150)
        Me.LblDay.Name = "LblDay"
        Me.LblDay.TabIndex = 10
        Me.LblDay.Text = "日"
        '
        'TxtDay
        '
        Me.TxtDay.Location = New System.Drawing.Point(110, 147)
        Me.TxtDay.Name = "TxtDay"
        Me.TxtDay.Size = New System.Drawing.Size(150, 19)
        Me.TxtDay.TabIndex = 11
        '
        'LblSex
        '
        Me.LblSex.AutoSize = True
        Me.LblSex.Location = New System.Drawing.Point(12, 177)
        Me.LblSex.Name = "LblSex"
        Me.LblSex.TabIndex = 12
        Me.LblSex.Text = "性別"
        '
        'TxtSex
        '
        Me.TxtSex.Location = New System.Drawing.Point(110, 174)
        Me.TxtSex.Name = "TxtSex"
        Me.TxtSex.Size = New System.Drawing.Size(150, 19)
        Me.TxtSex.TabIndex = 13
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(104, 207)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 14
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(185, 207)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 15
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(272, 242)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TxtSex)
        Me.Controls.Add(Me.LblSex)
        Me.Controls.Add(Me.TxtDay)
        Me.Controls.Add(Me.LblDay)
        Me.Controls.Add(Me.TxtMonth)
        Me.Controls.Add(Me.LblMonth)
        Me.Controls.Add(Me.TxtYear)
        Me.Controls.Add(Me.LblYear)
        Me.Controls.Add(Me.TxtPostSub)
        Me.Controls.Add(Me.LblPostSub)
        Me.Controls.Add(Me.TxtPostMain)
        Me.Controls.Add(Me.LblPostMain)
        Me.Controls.Add(Me.TxtMyName)
        Me.Controls.Add(Me.LblMyName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblMyName As System.Windows.Forms.Label
    Friend WithEvents TxtMyName As System.Windows.Forms.TextBox
    Friend WithEvents LblPostMain As System.Windows.Forms.Label
    Friend WithEvents TxtPostMain As System.Windows.Forms.TextBox
    Friend WithEvents LblPostSub As System.Windows.Forms.Label
    Friend WithEvents TxtPostSub As System.Windows.Forms.TextBox
    Friend WithEvents LblYear As System.Windows.Forms.Label
    Friend WithEvents TxtYear As System.Windows.Forms.TextBox
    Friend WithEvents LblMonth As System.Windows.Forms.Label
    Friend WithEvents TxtMonth As System.Windows.Forms.TextBox
    Friend WithEvents LblDay As System.Windows.Forms.Label
    Friend WithEvents TxtDay As System.Windows.Forms.TextBox
    Friend WithEvents LblSex As System.Windows.Forms.Label
    Friend WithEvents TxtSex As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button

End Class
