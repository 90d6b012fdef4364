<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormQuickView
    Inherits System.Windows.Forms.Form

#Region " ウインドウズフォームデザイナで生成されたコード "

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmuQuickView = New System.Windows.Forms.ContextMenu
        Me.mnuQuickViewTopMost = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewWindowState = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewSpliter1 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewOpacity = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewOpacity25 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewOpacity50 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewOpacity75 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewOpacity100 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewSpliter2 = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewShowMain = New System.Windows.Forms.MenuItem
        Me.mnuQuickViewClose = New System.Windows.Forms.MenuItem
        Me.ImageView = New manalyLibrary.PictureBoxEx
        Me.TextView = New manalyLibrary.LabelWithWndProc
        Me.SuspendLayout()
        '
        'cmuQuickView
        '
        Me.cmuQuickView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickViewTopMost, Me.mnuQuickViewWindowState, Me.mnuQuickViewSpliter1, Me.mnuQuickViewOpacity, Me.mnuQuickViewSpliter2, Me.mnuQuickViewShowMain, Me.mnuQuickViewClose})
        '
        'mnuQuickViewTopMost
        '
        Me.mnuQuickViewTopMost.Index = 0
        Me.mnuQuickViewTopMost.Text = "常に手前に表示"
        '
        'mnuQuickViewWindowState
        '
        Me.mnuQuickViewWindowState.Index = 1
        Me.mnuQuickViewWindowState.Text = "最大化/元へ戻す"
        '
        'mnuQuickViewSpliter1
        '
        Me.mnuQuickViewSpliter1.Index = 2
        Me.mnuQuickViewSpliter1.Text = "-"
        '
        'mnuQuickViewOpacity
        '
        Me.mnuQuickViewOpacity.Index = 3
        Me.mnuQuickViewOpacity.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickViewOpacity25, Me.mnuQuickViewOpacity50, Me.mnuQuickViewOpacity75, Me.mnuQuickViewOpacity100})
        Me.mnuQuickViewOpacity.Text = "透過率を指定"
        '
        'mnuQuickViewOpacity25
        '
        Me.mnuQuickViewOpacity25.Index = 0
        Me.mnuQuickViewOpacity25.Text = "25"
        '
        'mnuQuickViewOpacity50
        '
        Me.mnuQuickViewOpacity50.Index = 1
        Me.mnuQuickViewOpacity50.Text = "50"
        '
        'mnuQuickViewOpacity75
        '
        Me.mnuQuickViewOpacity75.Index = 2
        Me.mnuQuickViewOpacity75.Text = "75"
        '
        'mnuQuickViewOpacity100
        '
        Me.mnuQuickViewOpacity100.Index = 3
        Me.mnuQuickViewOpacity100.Text = "100 (透過なし)"
        '
        'mnuQuickViewSpliter2
        '
        Me.mnuQuickViewSpliter2.Index = 4
        Me.mnuQuickViewSpliter2.Text = "-"
        '
        'mnuQuickViewShowMain
        '
        Me.mnuQuickViewShowMain.Index = 5
        Me.mnuQuickViewShowMain.Text = "メインウィンドウを表示"
        '
        'mnuQuickViewClose
        '
        Me.mnuQuickViewClose.Index = 6
        Me.mnuQuickViewClose.Text = "閉じる"
        '
        'ImageView
        '
        Me.ImageView.AutoRedraw = True
        Me.ImageView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImageView.DrawEnabled = True
        Me.ImageView.Image = Nothing
        Me.ImageView.ImageAlign = manalyLibrary.PictureBoxEx.ImageHorizonAlign.Fill
        Me.ImageView.ImageLocation = Nothing
        Me.ImageView.ImageVAlign = manalyLibrary.PictureBoxEx.ImageVerticalAlign.Fill
        Me.ImageView.Location = New System.Drawing.Point(0, 0)
        Me.ImageView.Name = "ImageView"
        Me.ImageView.SaveAspectRatio = True
        Me.ImageView.Size = New System.Drawing.Size(384, 224)
        Me.ImageView.TabIndex = 0
        Me.ImageView.Text = "PictureBoxEx1"
        Me.ImageView.UseAnimation = False
        Me.ImageView.ZoomRatio = 0.0!
        '
        'TextView
        '
        Me.TextView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextView.Location = New System.Drawing.Point(0, 0)
        Me.TextView.Name = "TextView"
        Me.TextView.Size = New System.Drawing.Size(384, 224)
        Me.TextView.TabIndex = 1
        '
        'FormQuickView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 224)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextView)
        Me.Controls.Add(Me.ImageView)
        Me.Name = "FormQuickView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents cmuQuickView As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuQuickViewTopMost As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewWindowState As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewSpliter1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewOpacity As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewOpacity25 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewOpacity50 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewOpacity75 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewOpacity100 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewSpliter2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewShowMain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickViewClose As System.Windows.Forms.MenuItem
    Friend WithEvents ImageView As manalyLibrary.PictureBoxEx
    Friend WithEvents TextView As manalyLibrary.LabelWithWndProc

End Class
