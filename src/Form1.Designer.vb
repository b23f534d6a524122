Partial Class Form1
	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ で生成されたコード "

	'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents Button3 As System.Windows.Forms.Button
	Friend WithEvents Button4 As System.Windows.Forms.Button
	Friend WithEvents Button5 As System.Windows.Forms.Button
	Friend WithEvents Button6 As System.Windows.Forms.Button
	Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents Button7 As System.Windows.Forms.Button
	Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
	Friend WithEvents Button9 As System.Windows.Forms.Button
	Friend WithEvents Button10 As System.Windows.Forms.Button
	Friend WithEvents Button11 As System.Windows.Forms.Button
	Friend WithEvents Button8 As System.Windows.Forms.Button
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.Button3 = New System.Windows.Forms.Button
		Me.Button4 = New System.Windows.Forms.Button
		Me.Button5 = New System.Windows.Forms.Button
		Me.Button6 = New System.Windows.Forms.Button
		Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.Button7 = New System.Windows.Forms.Button
		Me.ListBox1 = New System.Windows.Forms.ListBox
		Me.Button9 = New System.Windows.Forms.Button
		Me.Button10 = New System.Windows.Forms.Button
		Me.Button11 = New System.Windows.Forms.Button
		Me.Button8 = New System.Windows.Forms.Button
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Button1
		'
		Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button1.Location = New System.Drawing.Point(648, 88)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(168, 32)
		Me.Button1.TabIndex = 12
		Me.Button1.Text = "ホームページを見る"
		'
		'Button2
		'
		Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button2.Location = New System.Drawing.Point(8, 8)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(112, 32)
		Me.Button2.TabIndex = 1
		Me.Button2.Text = "戻る"
		'
		'Button3
		'
		Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button3.Location = New System.Drawing.Point(136, 8)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(112, 32)
		Me.Button3.TabIndex = 2
		Me.Button3.Text = "進む"
		'
		'Button4
		'
		Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button4.Location = New System.Drawing.Point(264, 8)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(112, 32)
		Me.Button4.TabIndex = 3
		Me.Button4.Text = "更新"
		'
		'Button5
		'
		Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button5.Location = New System.Drawing.Point(392, 8)
		Me.Button5.Name = "Button5"
		Me.Button5.Size = New System.Drawing.Size(112, 32)
		Me.Button5.TabIndex = 4
		Me.Button5.Text = "中止"
		'
		'Button6
		'
		Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button6.Location = New System.Drawing.Point(520, 8)
		Me.Button6.Name = "Button6"
		Me.Button6.Size = New System.Drawing.Size(112, 32)
		Me.Button6.TabIndex = 5
		Me.Button6.Text = "印刷"
		'
		'AxWebBrowser1
		'
		Me.AxWebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AxWebBrowser1.Enabled = True
		Me.AxWebBrowser1.Location = New System.Drawing.Point(0, 128)
		Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.AxWebBrowser1.Size = New System.Drawing.Size(560, 440)
		Me.AxWebBrowser1.TabIndex = 13
		'
		'TextBox1
		'
		Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TextBox1.Location = New System.Drawing.Point(8, 91)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(632, 26)
		Me.TextBox1.TabIndex = 11
		Me.TextBox1.Text = "TextBox1"
		'
		'Button7
		'
		Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button7.Location = New System.Drawing.Point(8, 48)
		Me.Button7.Name = "Button7"
		Me.Button7.Size = New System.Drawing.Size(176, 32)
		Me.Button7.TabIndex = 6
		Me.Button7.Text = "文字の大きさ"
		'
		'ListBox1
		'
		Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListBox1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ListBox1.ItemHeight = 19
		Me.ListBox1.Location = New System.Drawing.Point(568, 128)
		Me.ListBox1.Name = "ListBox1"
		Me.ListBox1.Size = New System.Drawing.Size(256, 422)
		Me.ListBox1.TabIndex = 14
		'
		'Button9
		'
		Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button9.Location = New System.Drawing.Point(392, 48)
		Me.Button9.Name = "Button9"
		Me.Button9.Size = New System.Drawing.Size(176, 32)
		Me.Button9.TabIndex = 7
		Me.Button9.Text = "お気に入りに追加"
		'
		'Button10
		'
		Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button10.Location = New System.Drawing.Point(584, 48)
		Me.Button10.Name = "Button10"
		Me.Button10.Size = New System.Drawing.Size(176, 32)
		Me.Button10.TabIndex = 8
		Me.Button10.Text = "お気に入りから削除"
		'
		'Button11
		'
		Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button11.Location = New System.Drawing.Point(648, 8)
		Me.Button11.Name = "Button11"
		Me.Button11.Size = New System.Drawing.Size(112, 32)
		Me.Button11.TabIndex = 10
		Me.Button11.Text = "終了"
		'
		'Button8
		'
		Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button8.Location = New System.Drawing.Point(200, 48)
		Me.Button8.Name = "Button8"
		Me.Button8.Size = New System.Drawing.Size(176, 32)
		Me.Button8.TabIndex = 9
		Me.Button8.Text = "文字が変なとき"
		'
		'StatusBar1
		'
		Me.StatusBar1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.StatusBar1.Location = New System.Drawing.Point(0, 545)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Size = New System.Drawing.Size(824, 24)
		Me.StatusBar1.TabIndex = 15
		Me.StatusBar1.Text = "StatusBar1"
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(824, 569)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.Button8)
		Me.Controls.Add(Me.Button11)
		Me.Controls.Add(Me.Button10)
		Me.Controls.Add(Me.Button9)
		Me.Controls.Add(Me.ListBox1)
		Me.Controls.Add(Me.Button7)
		Me.Controls.Add(Me.TextBox1)
		Me.Controls.Add(Me.AxWebBrowser1)
		Me.Controls.Add(Me.Button6)
		Me.Controls.Add(Me.Button5)
		Me.Controls.Add(Me.Button4)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.MinimumSize = New System.Drawing.Size(500, 300)
		Me.Name = "Form1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Form1"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
