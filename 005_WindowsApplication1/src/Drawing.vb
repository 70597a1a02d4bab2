''' <summary>
''' Draws a filled, anti-aliased circle into the three byte buffers mainrbuffer2, maingbuffer2 and
''' mainbbuffer2, indexed (x, y), which must be at least bufferw by bufferh. Since radius is halved
''' everywhere, it acts as the diameter. Pixels inside that edge take the given colour. Pixels in a
''' band of width feather beyond the edge fade from that colour to the stored pixel. Alpha a,
''' clamped to 0–1, then mixes the result with the stored pixel.
''' </summary>
Module Drawing
    Public MainRBuffer(0, 0) As Byte, MainGBuffer(0, 0) As Byte, MainBBuffer(0, 0) As Byte
    Public mainrbuffer2(0, 0) As Byte, maingbuffer2(0, 0) As Byte, mainbbuffer2(0, 0) As Byte
    Public Dogwaffle
    Sub drawcircle(ByVal cx As Single, ByVal cy As Single, ByVal radius As Single, ByVal feather As Single, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single, ByVal bufferw As Integer, ByVal bufferh As Integer) 'Clean that sucker up
        Dim obr As Single, obg As Single, obb As Single, nr As Single, ng As Single, nb As Single
        Dim t As Single, c As Single
        Dim dist As Single, xi As Single, yi As Single
        If a > 1.0! Then a = 1.0!
        If a < 0 Then a = 0.0!
        Dim startx As Single, starty As Single, endx As Single, endy As Single, x As Single, y As Single
        ' The box reaches half the radius plus the feather on each side. Pixels outside the buffer
        ' are skipped by the bounds test below.
        startx = Int(cx - radius / 2 - feather)
        starty = Int(cy - radius / 2 - feather)
        endx = Int(cx + radius / 2 + feather) + 1
        endy = Int(cy + radius / 2 + feather) + 1

        For y = starty To endy
            For x = startx To endx
                If x >= 0 And x < bufferw And y >= 0 And y < bufferh Then 'Outer bounds of buffer...
                    xi = x - cx : yi = y - cy : dist = Math.Sqrt(xi * xi + yi * yi)
                    If dist <= radius / 2 Then
                        nr = r : ng = g : nb = b
                    Else
                        nr = mainrbuffer2(x, y) : ng = maingbuffer2(x, y) : nb = mainbbuffer2(x, y)
                    End If

                    If dist > radius / 2 And dist < radius / 2 + feather Then 'AA...
                        ' c falls linearly from 1 at the edge to 0 at the outer rim. For example,
                        ' feather 4 and a pixel 1 past the edge gives c = 0.75.
                        c = (feather - (dist - radius / 2)) / feather
                        nr = r * c + nr * (1 - c)
                        ng = g * c + ng * (1 - c)
                        nb = b * c + nb * (1 - c)
                    End If

                    ' The stored pixel is read again, so with partial alpha a feathered pixel
                    ' mixes toward the stored colour a second time.
                    If a < 1.0! Then
                        obr = mainrbuffer2(x, y) : obg = maingbuffer2(x, y) : obb = mainbbuffer2(x, y)
                        nr = (nr * a) + (obr * (1 - a))
                        ng = (ng * a) + (obg * (1 - a))
                        nb = (nb * a) + (obb * (1 - a))
                    End If


                    ' Rounded values are written as Byte, so colour arguments must stay within
                    ' 0–255.
                    mainrbuffer2(x, y) = Math.Round(nr) : maingbuffer2(x, y) = Math.Round(ng) : mainbbuffer2(x, y) = Math.Round(nb)
                End If
            Next
        Next
    End Sub
End Module
