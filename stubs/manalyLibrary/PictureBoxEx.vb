' Stand-in for manalyLibrary.PictureBoxEx, a library the program uses but does not ship; written
' from its callers (FormMain and FormQuickView and their designers).

Namespace Global.manalyLibrary

    ''' <summary>A control that draws Image, placed and scaled by its alignment settings.</summary>
    Public Class PictureBoxEx
        Inherits Control

        Public Enum ImageHorizonAlign As Integer
            Center
            Fill
        End Enum

        Public Enum ImageVerticalAlign As Integer
            Center
            Fill
        End Enum

        Public Event DoWndProc(ByRef m As Message)

        Private iImage As Image
        Private iImageLocation As String
        Private iAutoRedraw As Boolean = True
        Private iDrawEnabled As Boolean = True
        Private iImageAlign As ImageHorizonAlign = ImageHorizonAlign.Center
        Private iImageVAlign As ImageVerticalAlign = ImageVerticalAlign.Center
        Private iSaveAspectRatio As Boolean = True
        Private iUseAnimation As Boolean = False
        Private iZoomRatio As Single = 0

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property Image() As Image
            Get
                Return iImage
            End Get
            Set(ByVal value As Image)
                StopAnimation()
                iImage = value
                StartAnimation()
                Redraw()
            End Set
        End Property

        ''' <summary>A path to load Image from; Nothing or empty leaves Image as it is.</summary>
        Public Property ImageLocation() As String
            Get
                Return iImageLocation
            End Get
            Set(ByVal value As String)
                iImageLocation = value
                If Not String.IsNullOrEmpty(value) Then
                    Me.Image = Image.FromFile(value)
                End If
            End Set
        End Property

        ''' <summary>Repaints on every change of size or setting.</summary>
        Public Property AutoRedraw() As Boolean
            Get
                Return iAutoRedraw
            End Get
            Set(ByVal value As Boolean)
                iAutoRedraw = value
                Me.ResizeRedraw = value
            End Set
        End Property

        ''' <summary>When False, the image is not drawn.</summary>
        Public Property DrawEnabled() As Boolean
            Get
                Return iDrawEnabled
            End Get
            Set(ByVal value As Boolean)
                iDrawEnabled = value
                Redraw()
            End Set
        End Property

        Public Property ImageAlign() As ImageHorizonAlign
            Get
                Return iImageAlign
            End Get
            Set(ByVal value As ImageHorizonAlign)
                iImageAlign = value
                Redraw()
            End Set
        End Property

        Public Property ImageVAlign() As ImageVerticalAlign
            Get
                Return iImageVAlign
            End Get
            Set(ByVal value As ImageVerticalAlign)
                iImageVAlign = value
                Redraw()
            End Set
        End Property

        ''' <summary>Keeps the image's width to height ratio when Fill stretches it.</summary>
        Public Property SaveAspectRatio() As Boolean
            Get
                Return iSaveAspectRatio
            End Get
            Set(ByVal value As Boolean)
                iSaveAspectRatio = value
                Redraw()
            End Set
        End Property

        ''' <summary>Plays an animated image (GIF) frame by frame.</summary>
        Public Property UseAnimation() As Boolean
            Get
                Return iUseAnimation
            End Get
            Set(ByVal value As Boolean)
                StopAnimation()
                iUseAnimation = value
                StartAnimation()
            End Set
        End Property

        ''' <summary>Scale of the image at Center alignment; 0 or less draws it at its own size.</summary>
        Public Property ZoomRatio() As Single
            Get
                Return iZoomRatio
            End Get
            Set(ByVal value As Single)
                iZoomRatio = value
                Redraw()
            End Set
        End Property

        ''' <summary>The rectangle the image is drawn into.</summary>
        Private Function GetImageBounds() As Rectangle
            Dim lArea As Rectangle = Me.ClientRectangle
            Dim lZoom As Single = 1
            If iZoomRatio > 0 Then lZoom = iZoomRatio
            Dim lWidth As Single = iImage.Width * lZoom
            Dim lHeight As Single = iImage.Height * lZoom
            Dim lFillWidth As Boolean = iImageAlign = ImageHorizonAlign.Fill
            Dim lFillHeight As Boolean = iImageVAlign = ImageVerticalAlign.Fill
            If iSaveAspectRatio AndAlso (lFillWidth OrElse lFillHeight) Then
                Dim lScale As Single
                If lFillWidth AndAlso lFillHeight Then
                    lScale = Math.Min(lArea.Width / lWidth, lArea.Height / lHeight)
                ElseIf lFillWidth Then
                    lScale = lArea.Width / lWidth
                Else
                    lScale = lArea.Height / lHeight
                End If
                lWidth *= lScale
                lHeight *= lScale
            Else
                If lFillWidth Then lWidth = lArea.Width
                If lFillHeight Then lHeight = lArea.Height
            End If
            Return New Rectangle(CInt((lArea.Width - lWidth) / 2), CInt((lArea.Height - lHeight) / 2), CInt(lWidth), CInt(lHeight))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If iDrawEnabled AndAlso iImage IsNot Nothing Then
                If iUseAnimation Then ImageAnimator.UpdateFrames(iImage)
                e.Graphics.DrawImage(iImage, GetImageBounds())
            End If
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            RaiseEvent DoWndProc(m)
        End Sub

        Private Sub Redraw()
            If iAutoRedraw Then Me.Invalidate()
        End Sub

        Private Sub StartAnimation()
            If iUseAnimation AndAlso iImage IsNot Nothing AndAlso ImageAnimator.CanAnimate(iImage) Then
                ImageAnimator.Animate(iImage, AddressOf OnFrameChanged)
            End If
        End Sub

        Private Sub StopAnimation()
            If iUseAnimation AndAlso iImage IsNot Nothing AndAlso ImageAnimator.CanAnimate(iImage) Then
                ImageAnimator.StopAnimate(iImage, AddressOf OnFrameChanged)
            End If
        End Sub

        Private Sub OnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.Invalidate()
        End Sub

    End Class

End Namespace
