Partial Class Form2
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

	Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
		CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'AxWebBrowser1
		'
		Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.AxWebBrowser1.Name = "AxWebBrowser1"
		Me.AxWebBrowser1.TabIndex = 0
		'
		'Form2
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(640, 480)
		Me.Controls.Add(Me.AxWebBrowser1)
		Me.Name = "Form2"
		Me.Text = "Form2"
		CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
