<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ClickChk = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TxtNowBPM = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnSetBpm = New System.Windows.Forms.Button
        Me.TxtStatusArtist = New System.Windows.Forms.Label
        Me.TxtStatusTrack = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TxtStatusAlbum = New System.Windows.Forms.Label
        Me.TxtStatusSys = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.PictImage1 = New System.Windows.Forms.PictureBox
        Me.PictImage2 = New System.Windows.Forms.PictureBox
        Me.PictImage3 = New System.Windows.Forms.PictureBox
        Me.PictImage4 = New System.Windows.Forms.PictureBox
        Me.PictImage5 = New System.Windows.Forms.PictureBox
        Me.LinkGoogle = New System.Windows.Forms.PictureBox
        Me.LinkYoutube = New System.Windows.Forms.PictureBox
        Me.LinkAmazon = New System.Windows.Forms.PictureBox
        Me.LinkLyrics = New System.Windows.Forms.PictureBox
        Me.CmbArtistAlbum1 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TxtReleaseDate = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.PictImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictImage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictImage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictImage5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkGoogle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkYoutube, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkAmazon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkLyrics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClickChk
        '
        Me.ClickChk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClickChk.Location = New System.Drawing.Point(11, 12)
        Me.ClickChk.Name = "ClickChk"
        Me.ClickChk.Size = New System.Drawing.Size(121, 55)
        Me.ClickChk.TabIndex = 0
        Me.ClickChk.Text = "Check BPM"
        Me.ClickChk.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(13, 330)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(121, 12)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.tempo-db.example/"
        '
        'TxtNowBPM
        '
        Me.TxtNowBPM.AutoSize = True
        Me.TxtNowBPM.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNowBPM.Location = New System.Drawing.Point(31, 72)
        Me.TxtNowBPM.Name = "TxtNowBPM"
        Me.TxtNowBPM.Size = New System.Drawing.Size(39, 19)
        Me.TxtNowBPM.TabIndex = 2
        Me.TxtNowBPM.Text = "BPM"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(73, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "bpm"
        '
        'BtnSetBpm
        '
        Me.BtnSetBpm.Location = New System.Drawing.Point(47, 97)
        Me.BtnSetBpm.Name = "BtnSetBpm"
        Me.BtnSetBpm.Size = New System.Drawing.Size(49, 27)
        Me.BtnSetBpm.TabIndex = 4
        Me.BtnSetBpm.Text = "SET"
        Me.BtnSetBpm.UseVisualStyleBackColor = True
        '
        'TxtStatusArtist
        '
        Me.TxtStatusArtist.AutoSize = True
        Me.TxtStatusArtist.Location = New System.Drawing.Point(6, 6)
        Me.TxtStatusArtist.Name = "TxtStatusArtist"
        Me.TxtStatusArtist.Size = New System.Drawing.Size(69, 12)
        Me.TxtStatusArtist.TabIndex = 5
        Me.TxtStatusArtist.Text = "アーティスト名"
        '
        'TxtStatusTrack
        '
        Me.TxtStatusTrack.AutoSize = True
        Me.TxtStatusTrack.Location = New System.Drawing.Point(6, 24)
        Me.TxtStatusTrack.Name = "TxtStatusTrack"
        Me.TxtStatusTrack.Size = New System.Drawing.Size(29, 12)
        Me.TxtStatusTrack.TabIndex = 6
        Me.TxtStatusTrack.Text = "曲名"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TxtStatusTrack)
        Me.Panel1.Controls.Add(Me.TxtStatusArtist)
        Me.Panel1.Location = New System.Drawing.Point(12, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(123, 45)
        Me.Panel1.TabIndex = 6
        '
        'TxtStatusAlbum
        '
        Me.TxtStatusAlbum.AutoSize = True
        Me.TxtStatusAlbum.Location = New System.Drawing.Point(10, 420)
        Me.TxtStatusAlbum.Name = "TxtStatusAlbum"
        Me.TxtStatusAlbum.Size = New System.Drawing.Size(56, 12)
        Me.TxtStatusAlbum.TabIndex = 8
        Me.TxtStatusAlbum.Text = "アルバム名"
        '
        'TxtStatusSys
        '
        Me.TxtStatusSys.AutoSize = True
        Me.TxtStatusSys.Location = New System.Drawing.Point(11, 398)
        Me.TxtStatusSys.Name = "TxtStatusSys"
        Me.TxtStatusSys.Size = New System.Drawing.Size(101, 12)
        Me.TxtStatusSys.TabIndex = 7
        Me.TxtStatusSys.Text = "iBPMカウンター起動"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 97)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 27)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "<<"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(103, 97)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 27)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = ">>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(11, 304)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(123, 23)
        Me.Button4.TabIndex = 10
        Me.Button4.Text = "オプション設定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PictImage1
        '
        Me.PictImage1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictImage1.Location = New System.Drawing.Point(12, 207)
        Me.PictImage1.Name = "PictImage1"
        Me.PictImage1.Size = New System.Drawing.Size(60, 60)
        Me.PictImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictImage1.TabIndex = 15
        Me.PictImage1.TabStop = False
        '
        'PictImage2
        '
        Me.PictImage2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictImage2.Location = New System.Drawing.Point(13, 273)
        Me.PictImage2.Name = "PictImage2"
        Me.PictImage2.Size = New System.Drawing.Size(25, 25)
        Me.PictImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictImage2.TabIndex = 16
        Me.PictImage2.TabStop = False
        '
        'PictImage3
        '
        Me.PictImage3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictImage3.Location = New System.Drawing.Point(44, 273)
        Me.PictImage3.Name = "PictImage3"
        Me.PictImage3.Size = New System.Drawing.Size(25, 25)
        Me.PictImage3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictImage3.TabIndex = 20
        Me.PictImage3.TabStop = False
        '
        'PictImage4
        '
        Me.PictImage4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictImage4.Location = New System.Drawing.Point(77, 273)
        Me.PictImage4.Name = "PictImage4"
        Me.PictImage4.Size = New System.Drawing.Size(25, 25)
        Me.PictImage4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictImage4.TabIndex = 21
        Me.PictImage4.TabStop = False
        '
        'PictImage5
        '
        Me.PictImage5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictImage5.Location = New System.Drawing.Point(109, 273)
        Me.PictImage5.Name = "PictImage5"
        Me.PictImage5.Size = New System.Drawing.Size(25, 25)
        Me.PictImage5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictImage5.TabIndex = 22
        Me.PictImage5.TabStop = False
        '
        'LinkGoogle
        '
        Me.LinkGoogle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkGoogle.Image = CType(resources.GetObject("LinkGoogle.Image"), System.Drawing.Image)
        Me.LinkGoogle.InitialImage = Nothing
        Me.LinkGoogle.Location = New System.Drawing.Point(97, 251)
        Me.LinkGoogle.Name = "LinkGoogle"
        Me.LinkGoogle.Size = New System.Drawing.Size(16, 16)
        Me.LinkGoogle.TabIndex = 24
        Me.LinkGoogle.TabStop = False
        '
        'LinkYoutube
        '
        Me.LinkYoutube.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkYoutube.Image = CType(resources.GetObject("LinkYoutube.Image"), System.Drawing.Image)
        Me.LinkYoutube.InitialImage = Nothing
        Me.LinkYoutube.Location = New System.Drawing.Point(75, 251)
        Me.LinkYoutube.Name = "LinkYoutube"
        Me.LinkYoutube.Size = New System.Drawing.Size(16, 16)
        Me.LinkYoutube.TabIndex = 25
        Me.LinkYoutube.TabStop = False
        '
        'LinkAmazon
        '
        Me.LinkAmazon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkAmazon.Image = CType(resources.GetObject("LinkAmazon.Image"), System.Drawing.Image)
        Me.LinkAmazon.InitialImage = Nothing
        Me.LinkAmazon.Location = New System.Drawing.Point(75, 229)
        Me.LinkAmazon.Name = "LinkAmazon"
        Me.LinkAmazon.Size = New System.Drawing.Size(16, 16)
        Me.LinkAmazon.TabIndex = 26
        Me.LinkAmazon.TabStop = False
        '
        'LinkLyrics
        '
        Me.LinkLyrics.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLyrics.Image = CType(resources.GetObject("LinkLyrics.Image"), System.Drawing.Image)
        Me.LinkLyrics.InitialImage = Nothing
        Me.LinkLyrics.Location = New System.Drawing.Point(97, 229)
        Me.LinkLyrics.Name = "LinkLyrics"
        Me.LinkLyrics.Size = New System.Drawing.Size(16, 16)
        Me.LinkLyrics.TabIndex = 27
        Me.LinkLyrics.TabStop = False
        '
        'CmbArtistAlbum1
        '
        Me.CmbArtistAlbum1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbArtistAlbum1.FormattingEnabled = True
        Me.CmbArtistAlbum1.Location = New System.Drawing.Point(12, 181)
        Me.CmbArtistAlbum1.Name = "CmbArtistAlbum1"
        Me.CmbArtistAlbum1.Size = New System.Drawing.Size(121, 20)
        Me.CmbArtistAlbum1.TabIndex = 28
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(119, 251)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'TxtReleaseDate
        '
        Me.TxtReleaseDate.AutoSize = True
        Me.TxtReleaseDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReleaseDate.Location = New System.Drawing.Point(74, 207)
        Me.TxtReleaseDate.Name = "TxtReleaseDate"
        Me.TxtReleaseDate.Size = New System.Drawing.Size(68, 14)
        Me.TxtReleaseDate.TabIndex = 30
        Me.TxtReleaseDate.Text = "ReleaseDate"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(144, 354)
        Me.Controls.Add(Me.TxtStatusAlbum)
        Me.Controls.Add(Me.TxtReleaseDate)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CmbArtistAlbum1)
        Me.Controls.Add(Me.TxtStatusSys)
        Me.Controls.Add(Me.LinkGoogle)
        Me.Controls.Add(Me.LinkLyrics)
        Me.Controls.Add(Me.LinkAmazon)
        Me.Controls.Add(Me.LinkYoutube)
        Me.Controls.Add(Me.PictImage5)
        Me.Controls.Add(Me.PictImage4)
        Me.Controls.Add(Me.PictImage3)
        Me.Controls.Add(Me.PictImage2)
        Me.Controls.Add(Me.PictImage1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnSetBpm)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtNowBPM)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.ClickChk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0.95
        Me.Text = "iBPMCounter"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictImage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictImage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictImage5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkGoogle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkYoutube, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkAmazon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkLyrics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClickChk As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtNowBPM As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnSetBpm As System.Windows.Forms.Button
    Friend WithEvents TxtStatusArtist As System.Windows.Forms.Label
    Friend WithEvents TxtStatusTrack As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TxtStatusSys As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TxtStatusAlbum As System.Windows.Forms.Label
    Friend WithEvents PictImage1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictImage3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictImage4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictImage5 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkGoogle As System.Windows.Forms.PictureBox
    Friend WithEvents LinkYoutube As System.Windows.Forms.PictureBox
    Friend WithEvents LinkAmazon As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLyrics As System.Windows.Forms.PictureBox
    Friend WithEvents CmbArtistAlbum1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TxtReleaseDate As System.Windows.Forms.Label

End Class
