' Builds word-cloud bitmaps from free text or from results that already carry counts.
' GenerateWordCounts splits text into words, drops entries in the shared stop-word set and tallies
' words case-insensitively. GenerateWordCloud sorts the counts in descending order. It then calls
' DetermineBestFit, which picks the top font size and trims the list in place. Each word's box
' spirals out from the centre until it overlaps nothing and fits the board, and the whole layout
' is then scaled up and drawn. GenerateWordCloud may lower MinFontSize, and that change lasts into
' later calls.
Imports Turning.TTSessionLibrary

Namespace TTChart
Public Class TTWordCloud
    ''' <summary>
    ''' A list of words that should not be added to wordcloud.
    ''' </summary>
    Private Shared _stopwords As New SortedList(Of String, String)
    ''' <summary>
    ''' Width of image in pixels.
    ''' </summary>
    Private _width As Integer
    ''' <summary>
    ''' Height of image in pixels.
    ''' </summary>
    Private _height As Integer
    ''' <summary>
    ''' Color pool to use when rendering words.
    ''' </summary>
    Private _colors As List(Of Color) = {Color.Blue, Color.Red, Color.Green}.ToList
    ''' <summary>
    ''' Used when rendering words (added as an amount of either width or height).
    ''' </summary>
    Private Const WORDBORDER_PERCENT = -0.2

    Public Sub New(width As Integer, height As Integer, colors As List(Of Color))
        Me._width = width
        Me._height = height
        Me._colors = colors
    End Sub

    ''' <summary>
    ''' Top X words to be included in wordcloud.
    ''' </summary>
    Public Property MaxWords As Integer = 100

    ''' <summary>
    ''' Largest font size to draw.
    ''' </summary>
    Public Property MaxFontSize As Integer = 96

    ''' <summary>
    ''' Smallest font size to draw.
    ''' </summary>
    Public Property MinFontSize As Integer = 6

    ''' <summary>
    ''' Use as background.
    ''' </summary>
    Public Property BackgroundColor As Color = Color.Transparent

    ''' <summary>
    ''' Replaces the whole set rather than adding to it. Entries are trimmed and lowercased, blanks
    ''' are skipped and duplicates are ignored.
    ''' </summary>
    Public Shared Sub SetStopWords(words As String())
        _stopwords.Clear()

        For Each w In words
            w = LCase(Trim(w))
            If Not String.IsNullOrEmpty(w) Then
                If Not _stopwords.ContainsKey(w) Then
                    _stopwords.Add(w, w)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every character that is not a letter or digit becomes a space, so "don't" yields "don" and
    ''' "t". Words are keyed by lowercase, so "Cat" and "cat" share one count, and the displayed
    ''' text is the first spelling seen. The result is ordered by key, not by count.
    ''' </summary>
    Public Shared Function GenerateWordCounts(data As List(Of String)) As List(Of WordCount)
        Dim counts As New SortedList(Of String, WordCount)

        For Each txt In data
            Dim c As Char() = txt.ToCharArray()
            For i = 0 To c.Length - 1
                If Not Char.IsLetterOrDigit(c(i)) Then
                    c(i) = " "c
                End If
            Next

            Dim content As New String(c)
            Dim words As String() = content.Split({" "}, StringSplitOptions.RemoveEmptyEntries)

            For Each w In words
                If Not _stopwords.ContainsKey(LCase(w)) Then
                    If counts.ContainsKey(LCase(w)) Then
                        counts.Item(LCase(w)).Count += 1
                    Else
                        'Truncate really really long words for better word cloud display.
                        If (w.Length > 40) Then
                            counts.Add(LCase(w), New WordCount(w.Substring(0, 38) & "...", 1))
                        Else
                            counts.Add(LCase(w), New WordCount(w, 1))
                        End If
                    End If
                End If
            Next
        Next

        Return counts.Values.ToList
    End Function

    ''' <summary>
    ''' Applies the same 41-character truncation as GenerateWordCounts but neither filters stop
    ''' words nor merges repeated names. Counts are converted with CInt.
    ''' </summary>
    Public Function GenerateWordCloudFromResults(results As TTResults) As Image
        Dim wcResults As New List(Of WordCount)
        For Each r In results.Results
            If r.Name.Length > 40 Then
                wcResults.Add(New WordCount((r.Name.Substring(0, 38) & "..."), CInt(r.Count)))
            Else
                wcResults.Add(New WordCount((r.Name), CInt(r.Count)))
            End If
        Next
        Return GenerateWordCloud(wcResults)
    End Function

    ''' <summary>
    ''' Expects words sorted by descending count and removes entries from the caller's list in
    ''' place. The result is MaxFontSize divided by the largest of 1 and three ratios, so it never
    ''' exceeds MaxFontSize. For example, a 300x100 word box on a 600x400 image gives a width ratio
    ''' of 300/600/0.33≈1.52, a height ratio of 100/400/0.25=1.0, and an area ratio of
    ''' sqrt(0.125/0.25)≈0.71, so the result is 96/1.52≈63.
    ''' </summary>
    Public Function DetermineBestFit(words As List(Of WordCount), image As Image, graphics As Graphics) As Double
        Dim totalweight As Integer = 0
        Dim largestword As WordCount = Nothing
        Dim cnt As Integer = 0
        Dim minweight As Integer = 0
        If words.Count = 0 Then
            Return MaxFontSize
        End If

        ' When the MaxWords-th word is reached, its count becomes the cutoff, so ties with it are
        ' still kept. With MaxWords=2 and counts 5,3,3,1, the three words with counts 5,3,3
        ' survive.
        For Each w As WordCount In words
            If w.Count < minweight Then Exit For
            If cnt = MaxWords Then
                minweight = w.Count
            End If
            If largestword Is Nothing Then
                largestword = w
            Else
                ' The word that needs the most space is judged by text length times count.
                If largestword.Text.Length * largestword.Count < w.Text.Length * w.Count Then
                    largestword = w
                End If
            End If
            cnt += 1
            totalweight += w.Count
        Next

        While words.Count > cnt
            words.RemoveAt(cnt)
        End While

        Dim majorfrequency As Double = CDbl(largestword.Count) / CDbl(totalweight)

        Dim majorword As SizeF
        Using mf As New Font("Segoe UI", MaxFontSize)
            majorword = graphics.MeasureString(largestword.Text, mf)
        End Using
        majorword.Width += WORDBORDER_PERCENT * MaxFontSize
        majorword.Height += WORDBORDER_PERCENT * MaxFontSize
        ' Best Fit (Width = Height)
        Const buffwidth As Double = 0.33
        ' The largest word may take at most 33% of the width and 25% of the height.
        Const buffheight As Double = 0.25
        Dim freqGoal As Double = CDbl(largestword.Count) / CDbl(totalweight)

        Dim minFactor As Double = 1
        If ((majorword.Width / image.Width / buffwidth) > minFactor) Then
            minFactor = (majorword.Width / image.Width / buffwidth)
        End If
        If ((majorword.Height / image.Height / buffheight) > minFactor) Then
            minFactor = majorword.Height / image.Height / buffheight
        End If
        ' This keeps the largest word's share of the image area near its share of the total count.
        If ((System.Math.Sqrt((majorword.Width * majorword.Height) / (image.Width * image.Height) / freqGoal)) > minFactor) Then
            minFactor = System.Math.Sqrt(majorword.Width * majorword.Height / (image.Width * image.Height) / freqGoal)
        End If

        Return MaxFontSize / minFactor
    End Function

    ''' <summary>
    ''' Draws a wordcloud with a list of words.
    ''' </summary>
    ''' <param name="words">List of words.</param>
    Public Function GenerateWordCloud(words As List(Of WordCount)) As Image
        Dim minweight As Integer = 0
        ' A fixed seed makes the same word list produce the same layout on every call.
        Dim placementRandom As Random = New Random(0)
        words.Sort()

        Dim ratio As Double = CDbl(_width) / CDbl(_height)

        Dim scalefactor As Double = 1

        Dim b As New Bitmap(_width, _height)
        Dim maxradius As Double = System.Math.Sqrt((((_width / 2) ^ 2) + ((_height / 2) ^ 2)))

        Dim g As Graphics = Graphics.FromImage(b)

        Dim bestfit As Double = MaxFontSize
        ' This overwrites the initial value and shortens words to the entries that will be
        ' considered.
        bestfit = DetermineBestFit(words, b, g)

        ' If the fitted size is too small to read, a blank background is returned.
        If bestfit < 4 Then
            g.Clear(BackgroundColor)
            g.Flush()
            g.Dispose()

            Return b
        End If

        ' For example, with bestfit 10 and MinFontSize 6, MinFontSize becomes 5, and it never
        ' drops below 4.
        If bestfit < MinFontSize * 2 Then
            MinFontSize = CInt(bestfit / 2)
            If MinFontSize < 4 Then
                MinFontSize = 4
            End If
        End If
        Dim weightfactor As Double
        If words.Count = 0 OrElse words(0).Count = 0 Then
            weightfactor = bestfit - MinFontSize
        Else
            ' This scales counts so the top word gets exactly bestfit. With bestfit 63,
            ' MinFontSize 6 and a top count of 20, the factor is 2.85, and a word with count 5
            ' gets 6+14.25≈20pt.
            weightfactor = (bestfit - MinFontSize) / CDbl(words(0).Count)
        End If
        Dim rectstack As New List(Of Rectangle)
        g.Clear(BackgroundColor)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Dim wholeboard As New Rectangle(0, 0, _width, _height)
        Dim i As Integer = 0
        ' Starts as an empty box at the centre and grows by union into the bounding box of all
        ' placed words.
        Dim renderedsize As New Rectangle(CInt(_width / 2), CInt(_height / 2), 0, 0)
        For Each w In words
            If i = MaxWords Then
                minweight = w.Count
            End If
            If w.Count < minweight Then Exit For
            Dim fontSize As Double = MinFontSize + (w.Count * weightfactor)
            Dim f As New Font("Segoe UI", CSng(fontSize))

            Dim s As SizeF = g.MeasureString(w.Text, f)
            f.Dispose()
            s.Width += WORDBORDER_PERCENT * fontSize
            s.Height += WORDBORDER_PERCENT * fontSize

            Dim bound As New Rectangle(CInt((_width - s.Width) / 2), CInt((_height - s.Height) / 2), CInt(s.Width), CInt(s.Height))

            Dim overlap As Boolean = False
            ' Even-indexed words spiral one way and odd-indexed words the other.
            Dim direction As Double = IIf(i Mod 2 = 0, scalefactor, -scalefactor)
            Dim radius As Double = 0
            Dim angle As Double = placementRandom.NextDouble * 10
            Dim keepSearching As Boolean = True
            Do
                overlap = False

                For Each r As Rectangle In rectstack
                    overlap = r.IntersectsWith(bound)
                    If overlap Then
                        radius += scalefactor
                        angle += direction
                        ' The horizontal offset is stretched by width/height, so the spiral is an
                        ' ellipse shaped like the image.
                        Dim newx As Double = (_width / 2.0) + (ratio * (radius * System.Math.Cos(angle))) - (s.Width / 2.0)
                        Dim newy As Double = (_height / 2.0) + (radius * System.Math.Sin(angle)) - (s.Height / 2.0)
                        bound = New System.Drawing.Rectangle(CInt(newx), CInt(newy), CInt(s.Width), CInt(s.Height))
                        Exit For
                    End If
                Next

                If Not overlap AndAlso Not wholeboard.Contains(bound) Then
                    overlap = True
                    radius += scalefactor

                    angle += direction

                    Dim newx As Double = (_width / 2.0) + (ratio * (radius * System.Math.Cos(angle))) - (s.Width / 2.0)
                    Dim newy As Double = (_height / 2.0) + (radius * System.Math.Sin(angle)) - (s.Height / 2.0)
                    bound = New System.Drawing.Rectangle(CInt(newx), CInt(newy), CInt(s.Width), CInt(s.Height))

                    ' Only the off-board branch checks this limit. Once the radius passes half the
                    ' diagonal, this word and all later words are dropped.
                    If radius > maxradius Then
                        keepSearching = False
                    End If
                End If
            Loop While overlap AndAlso keepSearching

            If Not keepSearching Then
                Exit For
            End If

            rectstack.Add(bound)
            i += 1
            renderedsize = Rectangle.Union(renderedsize, bound)
        Next

        If rectstack.Count > 0 Then
            Dim finalscale As Double = 1
            Dim finalborder_x As Integer = 0
            Dim finalborder_y As Integer = 0

            ' Makes the box symmetric about the centre, keeping the smaller margin. On a 600-wide
            ' image, a box spanning 100..450 (margins 100 and 150) becomes 100..500.
            If renderedsize.X < (_width - (renderedsize.Width + renderedsize.X)) Then
                renderedsize.Width = _width - (renderedsize.X * 2)
            Else
                renderedsize.X = _width - (renderedsize.Width + renderedsize.X)
                renderedsize.Width = _width - renderedsize.X * 2
            End If

            If renderedsize.Y < (_height - (renderedsize.Height + renderedsize.Y)) Then
                renderedsize.Height = _height - renderedsize.Y * 2
            Else
                renderedsize.Y = _height - (renderedsize.Height + renderedsize.Y)
                renderedsize.Height = _height - renderedsize.Y * 2
            End If

            ' Scaling happens only when both dimensions fill less than 90%. With a 400x240 box on
            ' a 600x400 image, the scale is min(540/400, 360/240)=1.35, and the offsets are 105
            ' and 70, so x=300 maps back to 300.
            If (renderedsize.Width / _width < 0.9) AndAlso (renderedsize.Height / _height < 0.9) Then
                finalscale = (_width * 0.9) / renderedsize.Width
                If ((_height * 0.9) / renderedsize.Height < finalscale) Then
                    finalscale = (_height * 0.9) / renderedsize.Height
                End If
                finalborder_x = CInt(_width * (finalscale - 1) / 2)
                finalborder_y = CInt(_height * (finalscale - 1) / 2)
            End If

            ' rectstack(i) matches words(i) because boxes are added in word order and placement
            ' stops at the first word that cannot be placed. Colours cycle through the pool.
            For i = 0 To rectstack.Count - 1
                Dim c As Color = _colors.Item(i Mod _colors.Count)
                Dim fontSize As Double = (MinFontSize + (words(i).Count * weightfactor)) * finalscale
                Dim f As New Font("Segoe UI", CSng(fontSize))
                Dim p As New Point(CInt(rectstack(i).X * finalscale - finalborder_x), CInt(rectstack(i).Y * finalscale - finalborder_y))
                Dim br As New SolidBrush(c)
                g.DrawString(words(i).Text, f, br, p.X, p.Y, StringFormat.GenericTypographic)
                br.Dispose()
                f.Dispose()
            Next

        End If

        g.Flush()
        ' The bitmap itself is returned undisposed, and the caller owns it.
        g.Dispose()

        Return b
    End Function

    ''' <summary>
    ''' Serialises as "count:text", and Read parses that same form.
    ''' </summary>
    Public Class WordCount
        Implements IComparable(Of WordCount)

        Public Text As String
        Public Count As Integer

        Public Sub New(word As String, Optional wordcount As Integer = 1)
            Me.Text = word
            Me.Count = wordcount
        End Sub

        ''' <summary>
        ''' Attempts to read a formatted string as a WordCount.
        ''' </summary>
        ''' <returns>WordCount object if succesfully read, otherwise it returns NOTHING.</returns>
        Public Shared Function Read(data As String) As WordCount
            Dim wc As WordCount = Nothing

            ' The split is limited to two parts, so the text may itself contain colons.
            Dim parts As String() = Split(data, ":", 2)

            If parts.Length = 2 Then
                ' A fractional prefix such as "3.5" passes IsNumeric and is rounded by CInt.
                If IsNumeric(parts(0)) Then
                    wc = New WordCount(parts(1), CInt(parts(0)))
                End If
            End If

            Return wc
        End Function

        Public Overrides Function ToString() As String
            Return Count & ":" & Text
        End Function

        ''' <summary>
        ''' Higher counts sort first. Equal counts compare as 0 without looking at the text, so the
        ''' order of ties after List.Sort is not fixed.
        ''' </summary>
        Public Function CompareTo(other As WordCount) As Integer Implements IComparable(Of WordCount).CompareTo
            If Me.Count > other.Count Then Return -1
            If Me.Count < other.Count Then Return 1

            Return 0
        End Function
    End Class
End Class
End Namespace
