''' <summary>
''' Renders a staggered brick pattern into the host image's red, green and blue planes. main creates
''' the GUI and host objects and sizes three module-level byte buffers to the image. It saves an
''' undo point, builds a panel with brick and mortar colour and size controls, and renders once. It
''' then re-renders after each event whose code is non-negative; a negative code ends the loop, and
''' -2 also restores the undo. BrickTexture splits the rows into four bands that Brick_threaded
''' fills at the same time, then sends the buffers to the host; Old_BrickTexture does the same work
''' on one thread.
''' </summary>
Module Module2
    Public GUI_Server, Dogwaffle
    Public tw, th As Integer
    Public MainRbuffer(0, 0), MainGbuffer(0, 0), MainBbuffer(0, 0) As Byte
    Sub main()
        GUI_Server = CreateObject("GUI_Server.GUIServer")
        Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")

        th = Dogwaffle.Dog_BufferHeight
        tw = Dogwaffle.Dog_BufferWidth
        ' ReDim gives bounds 0 to tw and 0 to th inclusive, which covers the indices tw-1 and th-1
        ' the render loops write. It must run before any render, since the buffers start at 1x1.
        ReDim MainRbuffer(tw, th)
        ReDim MainGbuffer(tw, th)
        ReDim MainBbuffer(tw, th)
        ' The undo point is taken before the first render so that the -2 exit path can restore the
        ' untouched image.
        Dogwaffle.Dog_SaveUndo()

        Dim brickColorBox, brickSizeScroller, mortarColorBox, mortarSizeScroller, brickColor, brickSize, mortarColor, mortarSize, act As Integer

        GUI_Server.SetCaption("Brick texture")
        GUI_Server.AddControl("TextLabel", "Brick color", 0, 0, 0, True)
        brickColorBox = GUI_Server.AddControl("Colorbox", "", 2245872, 0, 0, True)

        brickSizeScroller = GUI_Server.AddControl("Scroller", "Brick size", 100, 2, 200, True)
        GUI_Server.AddControl("Line", "", 0, 0, 0, False)
        GUI_Server.AddControl("TextLabel", "Morter Color", 0, 0, 0, False)
        mortarColorBox = GUI_Server.AddControl("Colorbox", "", 16777215, 0, 0, True)
        mortarSizeScroller = GUI_Server.AddControl("Scroller", "Mortar size", 8, 1, 50, True)

        GUI_Server.OpenPanel()

        Dim controlText As String = ""
        'set the default values of the controls!

        GUI_Server.GetSettings(brickColorBox, brickColor, controlText)
        ' After OpenPanel, GetSettings fills each ByRef variable with the control's current value,
        ' so the first render uses the panel defaults.
        GUI_Server.GetSettings(brickSizeScroller, brickSize, controlText)
        GUI_Server.GetSettings(mortarColorBox, mortarColor, controlText)
        GUI_Server.GetSettings(mortarSizeScroller, mortarSize, controlText)
        'execute everything once

        BrickTexture(brickSize, mortarSize, brickColor, mortarColor)

        Dim actentry As Integer
        Do
            ' WaitOnEvent blocks until the user acts. Every control is re-read after each event,
            ' whichever one changed.
            act = GUI_Server.WaitOnEvent(actentry, controlText)
            GUI_Server.GetSettings(brickColorBox, brickColor, controlText)
            GUI_Server.GetSettings(brickSizeScroller, brickSize, controlText)
            GUI_Server.GetSettings(mortarColorBox, mortarColor, controlText)
            GUI_Server.GetSettings(mortarSizeScroller, mortarSize, controlText)
            ' Only non-negative codes redraw; a negative code ends the loop without rendering
            ' again.
            If act >= 0 Then
                BrickTexture(brickSize, mortarSize, brickColor, mortarColor)
            End If
        Loop Until act < 0
        ' -2 reverts to the image saved by Dog_SaveUndo; any other negative code keeps the last
        ' render.
        If act = -2 Then
            'undo function
            Dogwaffle.Dog_RestoreUndo()
            Dogwaffle.Dog_Refresh()
        End If
        GUI_Server.ClosePanel()
    End Sub


    Public Sub Old_BrickTexture(ByVal bricks As Single, ByVal morters As Single, ByVal gr1 As Integer, ByVal gr2 As Integer)
        Dim brickR, brickG, brickB, morR, morG, morB As Integer
        Dim curR, curG, curB As Integer
        Dim l As Integer
        Dim offset As Single = bricks / 2
        Dim curoffset As Single
        Dim i As Single

        ' A packed colour holds red in the low byte, green in the next and blue in the third. For
        ' example, 16777215 unpacks to 255, 255, 255.
        brickR = (gr1 And 255L)
        brickG = (gr1 And 65280L) \ 256L
        brickB = (gr1 And 16711680L) \ 65536L
        morR = (gr2 And 255L)
        morG = (gr2 And 65280L) \ 256L
        morB = (gr2 And 16711680L) \ 65536L


        Dim j, k, rowpos As Single
        For j = 0 To th - 1
            ' Each course is bricks/2 rows high, and alternate courses are shifted. With
            ' bricks=100, j=30 gives k=30 and rowpos=30, so there is no shift. j=70 gives k=20 and
            ' rowpos=70, so columns shift by 50.
            k = j Mod (bricks / 2)
            rowpos = j Mod bricks
            For i = 0 To tw - 1
                Dim brick2 As Single
                brick2 = i Mod bricks
                If rowpos > k Then
                    brick2 = (i + offset) Mod bricks
                    curoffset = offset
                Else
                    brick2 = i Mod bricks
                    curoffset = 0
                End If

                ' A pixel is mortar if it lies in the last morters columns of a brick or the last
                ' morters rows of a course. Here morters is used as given in pixels, not scaled
                ' like in BrickTexture.
                If brick2 > bricks - morters Or k > offset - morters Then
                    'find out what color this pixel is!
                    curR = morR
                    curG = morG
                    curB = morB
                Else
                    curR = brickR
                    curG = brickG
                    curB = brickB
                End If
                'to is eigenlijk voor i...maakt niet uit rechtsom of linksom :)
                MainRbuffer(i, j) = curR
                MainGbuffer(i, j) = curG
                MainBbuffer(i, j) = curB

            Next

            ' l starts at 0, so progress is reported about every eleventh row.
            If l > 10 Then
                Dogwaffle.dog_SetProgress(j / th * 100)
                l = 0
            End If
            l = l + 1
        Next
        Dogwaffle.Dog_SetRbuffer(MainRbuffer)
        Dogwaffle.Dog_SetGbuffer(MainGbuffer)
        Dogwaffle.Dog_SetBbuffer(MainBbuffer)
        Dogwaffle.Dog_Refresh()

        ' Resets the host progress display once the image is pushed.
        Dogwaffle.dog_SetProgress(0)

    End Sub

    ''' <summary>
    ''' Carries one band's settings. Being a structure, it is boxed as a copy when handed to
    ''' Thread.Start.
    ''' </summary>
    Structure BrickInfo
        Dim top, bottom As Integer
        Dim bricks As Single
        Dim morters As Single
        Dim gr1 As Integer
        Dim gr2 As Integer
    End Structure

    Public Sub BrickTexture(ByVal bricks As Single, ByVal morters As Single, ByVal gr1 As Integer, ByVal gr2 As Integer)
        Dim info As BrickInfo
        Dim t1 As New System.Threading.Thread(AddressOf Brick_threaded)
        Dim t2 As New System.Threading.Thread(AddressOf Brick_threaded)
        Dim t3 As New System.Threading.Thread(AddressOf Brick_threaded)
        Dim t4 As New System.Threading.Thread(AddressOf Brick_threaded)

        ' Integer division leaves any remainder to the last band. For th=403, d4=100 and the bands
        ' are 0-99, 100-199, 200-299 and 300-402. If th is below 4, d4 is 0, so the first three
        ' bands are empty and t4 draws every row.
        Dim d4 As Integer = th \ 4
        info.top = 0
        info.bottom = d4 - 1
        info.gr1 = gr1
        info.gr2 = gr2
        info.bricks = bricks
        ' The scroller value becomes a percentage of brick size. For example, 8 with bricks=100
        ' gives 8 pixels.
        info.morters = (morters / 100) * bricks

        ' The boxed copy lets info be changed for the next thread without affecting this one.
        t1.Start(info)
        info.top = d4
        info.bottom = (d4 * 2) - 1
        t2.Start(info)

        info.top = (d4 * 2)
        info.bottom = (d4 * 3) - 1
        t3.Start(info)

        info.top = (d4 * 3)
        info.bottom = th - 1
        t4.Start(info)

        ' All four joins must finish before the buffers are sent, or the host could receive partly
        ' written rows.
        t1.Join()
        t2.Join()
        t3.Join()
        t4.Join()

        Dogwaffle.Dog_SetRbuffer(MainRbuffer)
        Dogwaffle.Dog_SetGbuffer(MainGbuffer)
        Dogwaffle.Dog_SetBbuffer(MainBbuffer)
        Dogwaffle.Dog_Refresh()
        Dogwaffle.dog_SetProgress(0)
    End Sub


    ''' <summary>
    ''' Each call writes only rows top to bottom of the shared buffers, so bands from different
    ''' threads never overlap. tw and the buffers are read from module state.
    ''' </summary>
    Public Sub Brick_threaded(ByVal MyBrickInfo As BrickInfo)
        Dim bricks As Single = MyBrickInfo.bricks
        Dim brickR, brickG, brickB, morR, morG, morB As Integer
        Dim curR, curG, curB As Integer
        Dim gr1, gr2 As Integer
        Dim morters As Single = MyBrickInfo.morters
        gr1 = MyBrickInfo.gr1
        gr2 = MyBrickInfo.gr2
        Dim top As Integer = MyBrickInfo.top
        Dim bottom As Integer = MyBrickInfo.bottom
        Dim offset As Single = bricks / 2
        Dim curoffset As Single
        Dim i As Single
        brickR = (gr1 And 255L)
        brickG = (gr1 And 65280L) \ 256L
        brickB = (gr1 And 16711680L) \ 65536L
        morR = (gr2 And 255L)
        morG = (gr2 And 65280L) \ 256L
        morB = (gr2 And 16711680L) \ 65536L
        Dim j, k, rowpos As Single

        For j = top To bottom
            k = j Mod (bricks / 2)
            rowpos = j Mod bricks
            For i = 0 To tw - 1
                Dim brick2 As Single
                brick2 = i Mod bricks
                ' Applies the same half-brick stagger as Old_BrickTexture.
                If rowpos > k Then
                    brick2 = (i + offset) Mod bricks
                    curoffset = offset
                Else
                    brick2 = i Mod bricks
                    curoffset = 0
                End If

                ' Here morters is already in pixels. With bricks=100 and morters=8, columns past
                ' 92 or course rows past 42 become mortar.
                If brick2 > bricks - morters Or k > offset - morters Then
                    'find out what color this pixel is!
                    curR = morR
                    curG = morG
                    curB = morB
                Else
                    curR = brickR
                    curG = brickG
                    curB = brickB
                End If
                'to is eigenlijk voor i...maakt niet uit rechtsom of linksom :)
                MainRbuffer(i, j) = curR
                MainGbuffer(i, j) = curG
                MainBbuffer(i, j) = curB

            Next

        Next

    End Sub
End Module
