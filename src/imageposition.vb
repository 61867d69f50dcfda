Public Class imageposition
    ''' <summary>
    ''' Fits picResim inside picPanel's size, keeping the image's aspect ratio, then centres it;
    ''' centring is correct only when picResim sits inside picPanel. Any exception, such as a
    ''' missing image, is swallowed and leaves picResim partly updated.
    ''' </summary>
    Sub SetPosition(ByVal picPanel As System.Windows.Forms.Panel, ByVal picResim As System.Windows.Forms.PictureBox)

        'resmi uygun olarak konumlandıran rutin
        '(tam oratılı bir sonuç verir)
        'bu rutin biraz uzun ama verimli bir kod her yerde kullanılabilir

        Try
            'set position routine
            'it is long subrutin,but worked

            'gets the size of the image
            'resmin büyüklüğünü al
            Dim intResimGen As Integer
            Dim intResimYuks As Integer
            Dim intSolkonum As Integer
            Dim intUstkonum As Integer
            intResimGen = picResim.Image.Width
            intResimYuks = picResim.Image.Height

            'ratio calculating
            ' resim orantıyı hesaplama
            'resim genişlikten uzun ise genişliğe göre
            'boyla oranı hesaplama
            'image more wide, so it calculates based on width
            Dim dbOran As Double
            ' Width over height as a Double; an 800x600 image gives 1.333.
            dbOran = intResimGen / intResimYuks

            'to decide how long
            'picPanel is
            'picpanel genişliğini belirlemeli

            'this makes comfortable update
            'bu biz yeniden boyutlamasını kullanır
            Dim intWidth As Integer
            Dim intHeight As Integer
            ' A 400x200 panel with an 800x600 image gives width 400 and height 300, then height
            ' 200 and width 267, because 300 is too tall.
            intWidth = picPanel.Width
            intHeight = picPanel.Height

            'to calculates and places
            'hesaplamalar ve resmin yerleri derleme
            If intResimGen >= intResimYuks Then
                'if picture`s width is big continue
                'eğer resimi genişse genişliği hesaplamaya devam etmek
                picResim.Width = intWidth

                'calculates height v.v according to
                'to prevents varying ratio of image
                'tehlike oran 'a göre boyu hesaplar
                'the length of
                'resmin oranını muhafaza etmek için
                picResim.Height = CInt(picResim.Width / dbOran)

                'if is balance goes to put in screen
                If picResim.Height > intHeight Then
                    'to prevents variating ratio of image
                    'bu resmin oranını muhafaza etmek için
                    picResim.Height = intHeight
                    picResim.Width = CInt(picResim.Height * dbOran)
                End If
            Else
                'the rest current is continues but,height control
                'başka yol akm habr buna devam ediyor bu yüzden,
                'Height control
                'boyu kontrol etme
                picResim.Height = intHeight
                picResim.Width = CInt(picResim.Height * dbOran)

                'if height goes to put in screen then recalculation
                If picResim.Width > intWidth Then
                    'to prevents variating ratio of image
                    'hesaplamayı yeniden birleştir
                    picResim.Width = intWidth
                    picResim.Height = CInt(picResim.Width / dbOran)
                End If
            End If

            'zoom the screen length
            'control is making easier with it
            'uzun ekran büyütme kontrolleri kolaylaştırır
            picResim.SizeMode = PictureBoxSizeMode.StretchImage
            ' Re-read after fitting so the centring uses the final box size; 400 - 267 = 133 gives
            ' a left of CInt(66.5) = 66.
            intResimGen = picResim.Width
            intResimYuks = picResim.Height
            'place to left top of the picture
            'sol üstteki resmin yerinde
            intSolkonum = CInt((intWidth - intResimGen) / 2)
            intUstkonum = CInt((intHeight - intResimYuks) / 2)
            picResim.Left = intSolkonum
            picResim.Top = intUstkonum
            ' Shown only when every step above succeeded.
            picResim.Visible = True
        Catch
        End Try

    End Sub
End Class
