'--懸浮訊息視窗:由螢幕右下角升起,停留後落下再隱藏
Public Class ShowMessage
    ''' <summary>
    ''' FormHide is raised only from HidePopup, so it fires both when the fall ends and when the
    ''' close image is clicked; TextClick fires only on a mouse-up inside TextRectangle while
    ''' TextClickEnabled is True.
    ''' </summary>
    Public Event FormHide As EventHandler
    Public Event TextClick As EventHandler

    Public Property TitleRectangle As Rectangle
    Public Property TextRectangle As Rectangle
    Public Property TextClickEnabled As Boolean = True
    Public Property DrawTextFocusRect As Boolean = True
    ''' <summary>
    ''' Keeping the popup visible holds it in the stay state for as long as the pointer is over it;
    ''' ReShowOnMouseOver instead lets a hover during the fall send it back to rising.
    ''' </summary>
    Public Property KeepVisibleOnMouseOver As Boolean = True
    Public Property ReShowOnMouseOver As Boolean = False

    '--狀態:0 隱藏 1 升起 2 停留 3 落下
    Private mintState As Integer = 0
    Private mbmpBackground As Bitmap
    Private mbmpClose As Bitmap
    Private mobjCloseAttr As New Imaging.ImageAttributes
    Private mptClose As Point
    Private mstrTitle As String = ""
    Private maryItem As New ArrayList
    Private mintTimeShow As Integer
    Private mintTimeStay As Integer
    Private mintTimeHide As Integer
    Private mobjWatch As New Stopwatch
    ''' <summary>
    ''' Height at which the current state began. Rising interpolates from it, so a rise restarted
    ''' mid-fall carries on from the current height instead of jumping back to 1.
    ''' </summary>
    Private mintStartHeight As Integer
    Private mblnMouseOver As Boolean = False
    Private mblnMouseOverText As Boolean = False

    ''' <summary>
    ''' Returning True lets Show display the popup without taking focus from the window the user is
    ''' working in.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    '--背景圖:視窗取圖的大小,透明色的點不屬於視窗
    Public Sub SetBackgroundBitmap(ByVal bmpBackground As Image, ByVal clrTransparency As Color)
        ' Builds the region row by row, turning each run of pixels whose ARGB differs from the key
        ' into a 1-pixel-high rectangle, so key-colored pixels are neither drawn nor part of the
        ' window. Example: a row at y=5 reading key, A, A, key, B adds (1,5,2,1) and (4,5,1,1).
        Dim objPath As New Drawing2D.GraphicsPath
        Dim x As Integer, y As Integer, intStart As Integer
        mbmpBackground = New Bitmap(bmpBackground)
        For y = 0 To mbmpBackground.Height - 1
            x = 0
            While x < mbmpBackground.Width
                While x < mbmpBackground.Width AndAlso mbmpBackground.GetPixel(x, y).ToArgb = clrTransparency.ToArgb
                    x += 1
                End While
                intStart = x
                While x < mbmpBackground.Width AndAlso mbmpBackground.GetPixel(x, y).ToArgb <> clrTransparency.ToArgb
                    x += 1
                End While
                If x > intStart Then objPath.AddRectangle(New Rectangle(intStart, y, x - intStart, 1))
            End While
        Next
        Me.Region = New Region(objPath)
        Me.ClientSize = mbmpBackground.Size
    End Sub

    '--關閉鈕圖
    Public Sub SetCloseBitmap(ByVal bmpClose As Image, ByVal clrTransparency As Color, ByVal ptPosition As Point)
        mbmpClose = New Bitmap(bmpClose)
        ' Giving the same color as the low and high key leaves out only that exact color when
        ' Paint draws the close image.
        mobjCloseAttr.SetColorKey(clrTransparency, clrTransparency)
        mptClose = ptPosition
    End Sub

    '--顯示:標題,項目(objItem),升起/停留/落下毫秒數
    Public Overloads Sub Show(ByVal strTitle As String, ByVal aryItem As ArrayList, ByVal intTimeShow As Integer, ByVal intTimeStay As Integer, ByVal intTimeHide As Integer)
        mstrTitle = strTitle
        maryItem = aryItem
        ' Times are milliseconds, compared with the stopwatch. A zero time ends its state on the
        ' first tick because lngPass >= 0 holds at once, so Tick never divides by zero.
        mintTimeShow = intTimeShow
        mintTimeStay = intTimeStay
        mintTimeHide = intTimeHide
        ' The state is set before MyBase.Show, so the window first appears on the working-area
        ' bottom 1 pixel high rather than at its previous bounds.
        StartState(1, 0)
        MyBase.Show()
        TM_Move.Start()
    End Sub

    Private Sub StartState(ByVal intState As Integer, ByVal intHeight As Integer)
        mintState = intState
        mintStartHeight = intHeight
        mobjWatch.Restart()
        SetHeight(intHeight)
    End Sub

    '--視窗底部貼齊工作區底部
    Private Sub SetHeight(ByVal intHeight As Integer)
        Dim rectArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim intFull As Integer = FullHeight()
        intHeight = Math.Max(1, Math.Min(intFull, intHeight))
        ' The right and bottom edges stay on the working area's edges and only the top moves. For
        ' example, a bottom of 1040 and a height of 60 put the top at 980.
        Me.SetBounds(rectArea.Right - Me.Width, rectArea.Bottom - intHeight, Me.Width, intHeight)
    End Sub

    Private Function FullHeight() As Integer
        If mbmpBackground Is Nothing Then Return Me.ClientSize.Height
        Return mbmpBackground.Height
    End Function

    ''' <summary>
    ''' Progress comes from elapsed time, not from the tick count. Rising from 0 to a full 130 over
    ''' 100 ms gives 0 + 130*50/100 = 65 after 50 ms. Falling over 100 ms gives 130 - CInt(32.5) =
    ''' 98 after 25 ms, because CInt rounds halves to even.
    ''' </summary>
    Private Sub TM_Move_Tick(sender As Object, e As EventArgs) Handles TM_Move.Tick
        Dim intFull As Integer = FullHeight()
        Dim lngPass As Long = mobjWatch.ElapsedMilliseconds
        Select Case mintState
            Case 1
                If lngPass >= mintTimeShow Then
                    StartState(2, intFull)
                Else
                    SetHeight(mintStartHeight + CInt((intFull - mintStartHeight) * lngPass / mintTimeShow))
                End If
            Case 2
                ' With KeepVisibleOnMouseOver set, a hover that never ends keeps the popup in this
                ' state indefinitely.
                If lngPass >= mintTimeStay AndAlso Not (KeepVisibleOnMouseOver AndAlso mblnMouseOver) Then
                    StartState(3, intFull)
                End If
            Case 3
                If ReShowOnMouseOver AndAlso mblnMouseOver Then
                    ' Rising restarts from the current height with the full show time, so the
                    ' shorter remaining distance is covered more slowly.
                    StartState(1, Me.Height)
                ElseIf lngPass >= mintTimeHide Then
                    HidePopup()
                Else
                    SetHeight(intFull - CInt(intFull * lngPass / mintTimeHide))
                End If
        End Select
    End Sub

    Private Sub HidePopup()
        ' The timer stops first, so no later tick can move the hidden window.
        TM_Move.Stop()
        mintState = 0
        Me.Hide()
        RaiseEvent FormHide(Me, EventArgs.Empty)
    End Sub

    Private Function CloseRectangle() As Rectangle
        ' Rectangle.Empty has zero size, so Contains is False for every point.
        If mbmpClose Is Nothing Then Return Rectangle.Empty
        Return New Rectangle(mptClose, mbmpClose.Size)
    End Function

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        If mbmpBackground Is Nothing Then MyBase.OnPaintBackground(e)
    End Sub

    Private Sub ShowMessage_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        Dim objItem As objItem
        Dim intY As Integer
        Dim intX As Integer
        Dim intLine As Integer
        If mbmpBackground IsNot Nothing Then g.DrawImage(mbmpBackground, 0, 0, mbmpBackground.Width, mbmpBackground.Height)
        If mbmpClose IsNot Nothing Then
            g.DrawImage(mbmpClose, CloseRectangle, 0, 0, mbmpClose.Width, mbmpClose.Height, GraphicsUnit.Pixel, mobjCloseAttr)
        End If
        If maryItem.Count = 0 Then Exit Sub
        '--標題(使用者名稱)
        objItem = maryItem(0)
        Using brsTitle As New SolidBrush(objItem.TitleColor)
            g.DrawString(mstrTitle, ItemFont(objItem.TitleFont), brsTitle, TitleRectangle)
        End Using
        '--第一行為說明,之後每行為 標題 + 內容
        intY = TextRectangle.Top
        ' Content starts right after the measured title width. The next line moves down by the
        ' taller font height plus 4 pixels, so fonts 19 pixels high put it 23 pixels lower.
        For Each objItem In maryItem
            intX = TextRectangle.Left
            Using brsTitle As New SolidBrush(objItem.TitleColor)
                g.DrawString(objItem.Title, ItemFont(objItem.TitleFont), brsTitle, intX, intY)
            End Using
            intX += CInt(g.MeasureString(objItem.Title, ItemFont(objItem.TitleFont)).Width)
            intLine = ItemFont(objItem.TitleFont).Height
            ' In VB a Nothing string equals "", so missing content is skipped just like empty
            ' content.
            If objItem.ConTent <> "" Then
                Using brsContent As New SolidBrush(objItem.ConTentColor)
                    g.DrawString(objItem.ConTent, ItemFont(objItem.ConTentFont), brsContent, intX, intY)
                End Using
                intLine = Math.Max(intLine, ItemFont(objItem.ConTentFont).Height)
            End If
            intY += intLine + 4
        Next
        If DrawTextFocusRect AndAlso mblnMouseOverText Then
            ControlPaint.DrawFocusRectangle(g, TextRectangle)
        End If
    End Sub

    Private Function ItemFont(ByVal objFont As Font) As Font
        If objFont Is Nothing Then Return Me.Font
        Return objFont
    End Function

    Private Sub ShowMessage_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        mblnMouseOver = True
    End Sub

    Private Sub ShowMessage_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        mblnMouseOver = False
        mblnMouseOverText = False
        Me.Cursor = Cursors.Default
        Me.Invalidate()
    End Sub

    Private Sub ShowMessage_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Dim blnOverText As Boolean = TextClickEnabled AndAlso TextRectangle.Contains(e.Location)
        mblnMouseOver = True
        Me.Cursor = If(blnOverText OrElse CloseRectangle.Contains(e.Location), Cursors.Hand, Cursors.Default)
        If blnOverText <> mblnMouseOverText Then
            mblnMouseOverText = blnOverText
            Me.Invalidate()
        End If
    End Sub

    Private Sub ShowMessage_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        ' The close image is tested first, so where it overlaps TextRectangle the click closes the
        ' popup rather than raising TextClick.
        If CloseRectangle.Contains(e.Location) Then
            HidePopup()
        ElseIf TextClickEnabled AndAlso TextRectangle.Contains(e.Location) Then
            RaiseEvent TextClick(Me, EventArgs.Empty)
        End If
    End Sub
End Class
