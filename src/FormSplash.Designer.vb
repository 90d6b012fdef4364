<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSplash
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSplash))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Message = New System.Windows.Forms.Label
        Me.AppVer = New System.Windows.Forms.Label
        Me.Copyright1 = New System.Windows.Forms.Label
        Me.AppName = New System.Windows.Forms.Label
        Me.AppLogo = New System.Windows.Forms.PictureBox
        Me.TimerBoot = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.AppLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.AppVer)
        Me.Panel1.Controls.Add(Me.Copyright1)
        Me.Panel1.Controls.Add(Me.AppName)
        Me.Panel1.Controls.Add(Me.AppLogo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 44)
        Me.Panel1.TabIndex = 0
        '
        'Message
        '
        Me.Message.AutoSize = True
        Me.Message.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Message.Location = New System.Drawing.Point(36, 51)
        Me.Message.Name = "Message"
        Me.Message.Size = New System.Drawing.Size(172, 14)
        Me.Message.TabIndex = 23
        Me.Message.Text = "アプリケーションを起動しています ..."
        Me.Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AppVer
        '
        Me.AppVer.AutoSize = True
        Me.AppVer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppVer.Location = New System.Drawing.Point(152, 7)
        Me.AppVer.Name = "AppVer"
        Me.AppVer.Size = New System.Drawing.Size(92, 14)
        Me.AppVer.TabIndex = 22
        Me.AppVer.Text = "ver.99.99.9999"
        Me.AppVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Copyright1
        '
        Me.Copyright1.AutoSize = True
        Me.Copyright1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright1.Location = New System.Drawing.Point(60, 21)
        Me.Copyright1.Name = "Copyright1"
        Me.Copyright1.Size = New System.Drawing.Size(184, 14)
        Me.Copyright1.TabIndex = 21
        Me.Copyright1.Text = "Copyright (c) 2007-2009 selrifen"
        Me.Copyright1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AppName
        '
        Me.AppName.AutoSize = True
        Me.AppName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppName.Location = New System.Drawing.Point(41, 3)
        Me.AppName.Name = "AppName"
        Me.AppName.Size = New System.Drawing.Size(105, 19)
        Me.AppName.TabIndex = 19
        Me.AppName.Text = "Cliplister.NET"
        '
        'AppLogo
        '
        Me.AppLogo.Image = CType(resources.GetObject("AppLogo.Image"), System.Drawing.Image)
        Me.AppLogo.Location = New System.Drawing.Point(3, 3)
        Me.AppLogo.Name = "AppLogo"
        Me.AppLogo.Size = New System.Drawing.Size(32, 32)
        Me.AppLogo.TabIndex = 20
        Me.AppLogo.TabStop = False
        '
        'TimerBoot
        '
        Me.TimerBoot.Interval = 10
        '
        'FormSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(244, 74)
        Me.ControlBox = False
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormStart"
        Me.Opacity = 0.8
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.AppLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AppVer As System.Windows.Forms.Label
    Friend WithEvents Copyright1 As System.Windows.Forms.Label
    Friend WithEvents AppName As System.Windows.Forms.Label
    Friend WithEvents AppLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Message As System.Windows.Forms.Label
    Friend WithEvents TimerBoot As System.Windows.Forms.Timer
End Class
