<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbout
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.AppVer = New System.Windows.Forms.Label
        Me.Copyright1 = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.AppName = New System.Windows.Forms.Label
        Me.LinkMailCaption = New System.Windows.Forms.Label
        Me.LinkWebCaption = New System.Windows.Forms.Label
        Me.AppLogo = New System.Windows.Forms.PictureBox
        Me.LinkMail = New System.Windows.Forms.LinkLabel
        Me.LinkWeb = New System.Windows.Forms.LinkLabel
        CType(Me.AppLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AppVer
        '
        Me.AppVer.AutoSize = True
        Me.AppVer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppVer.Location = New System.Drawing.Point(211, 28)
        Me.AppVer.Name = "AppVer"
        Me.AppVer.Size = New System.Drawing.Size(92, 14)
        Me.AppVer.TabIndex = 18
        Me.AppVer.Text = "ver.99.99.9999"
        Me.AppVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Copyright1
        '
        Me.Copyright1.AutoSize = True
        Me.Copyright1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright1.Location = New System.Drawing.Point(65, 67)
        Me.Copyright1.Name = "Copyright1"
        Me.Copyright1.Size = New System.Drawing.Size(184, 14)
        Me.Copyright1.TabIndex = 12
        Me.Copyright1.Text = "Copyright (c) 2007-2009 Example Author"
        Me.Copyright1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(223, 156)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 9
        Me.ButtonOK.Text = "OK"
        '
        'AppName
        '
        Me.AppName.AutoSize = True
        Me.AppName.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppName.Location = New System.Drawing.Point(63, 16)
        Me.AppName.Name = "AppName"
        Me.AppName.Size = New System.Drawing.Size(151, 29)
        Me.AppName.TabIndex = 10
        Me.AppName.Text = "Cliplister.NET"
        '
        'LinkMailCaption
        '
        Me.LinkMailCaption.AutoSize = True
        Me.LinkMailCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkMailCaption.Location = New System.Drawing.Point(75, 124)
        Me.LinkMailCaption.Name = "LinkMailCaption"
        Me.LinkMailCaption.Size = New System.Drawing.Size(34, 14)
        Me.LinkMailCaption.TabIndex = 16
        Me.LinkMailCaption.Text = "Mail :"
        Me.LinkMailCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkWebCaption
        '
        Me.LinkWebCaption.AutoSize = True
        Me.LinkWebCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkWebCaption.Location = New System.Drawing.Point(68, 104)
        Me.LinkWebCaption.Name = "LinkWebCaption"
        Me.LinkWebCaption.Size = New System.Drawing.Size(41, 14)
        Me.LinkWebCaption.TabIndex = 14
        Me.LinkWebCaption.Text = "Web :"
        Me.LinkWebCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AppLogo
        '
        Me.AppLogo.Image = CType(resources.GetObject("AppLogo.Image"), System.Drawing.Image)
        Me.AppLogo.Location = New System.Drawing.Point(15, 16)
        Me.AppLogo.Name = "AppLogo"
        Me.AppLogo.Size = New System.Drawing.Size(32, 32)
        Me.AppLogo.TabIndex = 11
        Me.AppLogo.TabStop = False
        '
        'LinkMail
        '
        Me.LinkMail.AutoSize = True
        Me.LinkMail.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkMail.Location = New System.Drawing.Point(109, 124)
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.Size = New System.Drawing.Size(111, 14)
        Me.LinkMail.TabIndex = 17
        Me.LinkMail.TabStop = True
        Me.LinkMail.Text = "author@cliptool.example"
        Me.LinkMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkWeb
        '
        Me.LinkWeb.AutoSize = True
        Me.LinkWeb.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkWeb.Location = New System.Drawing.Point(109, 104)
        Me.LinkWeb.Name = "LinkWeb"
        Me.LinkWeb.Size = New System.Drawing.Size(148, 14)
        Me.LinkWeb.TabIndex = 15
        Me.LinkWeb.TabStop = True
        Me.LinkWeb.Text = "http://cliptool.example/author/"
        Me.LinkWeb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormAbout
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(314, 194)
        Me.ControlBox = False
        Me.Controls.Add(Me.AppVer)
        Me.Controls.Add(Me.Copyright1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.AppName)
        Me.Controls.Add(Me.LinkMailCaption)
        Me.Controls.Add(Me.LinkWebCaption)
        Me.Controls.Add(Me.AppLogo)
        Me.Controls.Add(Me.LinkMail)
        Me.Controls.Add(Me.LinkWeb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.AppLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AppVer As System.Windows.Forms.Label
    Friend WithEvents Copyright1 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents AppName As System.Windows.Forms.Label
    Friend WithEvents LinkMailCaption As System.Windows.Forms.Label
    Friend WithEvents LinkWebCaption As System.Windows.Forms.Label
    Friend WithEvents AppLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LinkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkWeb As System.Windows.Forms.LinkLabel

End Class
