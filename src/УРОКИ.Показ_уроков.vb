''' <summary>
''' Plays video lessons inside the form. The load handler tints the form background from a shared
''' style value. Each video handler builds a small HTML page around one fixed YouTube address and
''' hands it to the WebBrowser1 control. The handlers share no state besides WebBrowser1, so they
''' can run in any order, and each click replaces whatever page was showing. Each video handler
''' sizes the player from the control's current size, turns the watch address into an embed address,
''' fills it into the page template and assigns the result as the browser's document, swallowing any
''' exception so that a failure leaves the form as it was.
''' </summary>
Public Class УРОКИ

    ''' <summary>
    ''' The form reads Первоначальная.STILLEPRPO when it loads: value 1 gives a dark gray background
    ''' (64, 64, 64), value 2 gives maroon, and any other value keeps the color set in the designer.
    ''' A later change to the value does not recolor a form that is already open.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If
            ' The two checks are separate Ifs rather than ElseIf, which works the same here
            ' because one value can match at most one of them.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            ' Link holds an ordinary watch address and is never loaded as is; it only feeds the
            ' embed address built below.
            Dim Link As String = "https://www.youtube.com/watch?v=vTwKvprdG9w"
            ' Twenty pixels are taken off each dimension so the iframe is a little smaller than
            ' the control. The Integer result is turned into text when it is stored in a String,
            ' so a control 800 pixels wide gives "780" in the markup.
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            ' The sizes are joined in before String.Format runs, so {0} is the only placeholder
            ' left. Any literal brace added to this template, such as inline CSS, would have to be
            ' doubled, or Format throws and the empty catch silently drops the click. The meta tag
            ' asks the WebBrowser control, which uses the Internet Explorer engine, to render in
            ' its newest document mode rather than an older default mode.
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            ' Replacing "watch?v=" with "embed/" turns an address of the form .../watch?v= plus
            ' the video id into .../embed/ plus the same id, the path form the iframe player
            ' loads. An address without that text would pass through unchanged.
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            ' Assigning DocumentText loads the string as a new page, so the video shown before
            ' stops and is replaced. String.Format has already put the embed address into the src
            ' attribute.
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs)
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=K8yTACV65MI"
            ' The size is read again on every click rather than stored, so if WebBrowser1 has
            ' changed size between clicks, the next page uses the new size. A page already showing
            ' keeps its old size, because nothing rebuilds it.
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs)
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=LtA5zQnBYk8"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler uses the same template and steps as Button9_Click, and only the video address
    ''' differs. A change to the template has to be repeated in every handler to keep the players
    ''' alike.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=1ukldw1pq1Y"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs)
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=PiMiayXY3hw"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            ' Loading after a DocumentText assignment finishes after this handler returns, and the
            ' remote player inside the page loads later still. So the catch here never sees a
            ' network or playback failure from the video service.
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs)
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=Mqc9SZqo-HQ"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try
            ' The id after watch?v= is copied unchanged into the embed path, including characters
            ' such as underscores and hyphens, which a URL path accepts as they are.
            Dim Link As String = "https://www.youtube.com/watch?v=_llcetj91NE"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=2snxZ89Ataw"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=scvUIoH6S0g"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            ' The allow list lets the iframe use autoplay and encrypted media, and allowfullscreen
            ' lets the player go full screen. The embed address itself carries no autoplay
            ' parameter, so whether playback starts at once is left to the player.
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=aP1XtMpOLts"
            Dim wt As String = (WebBrowser1.Width - 20)
            ' ht comes from the height in the same way that wt comes from the width, so no fixed
            ' aspect ratio is forced. The player's shape follows the control's shape.
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=Gie7YA-3l0c"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=6a9lscc4158"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=V2sdyTh9zcw"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each numbered button here plays one fixed address. To change which lesson a button plays,
    ''' edit only the Link literal in its handler.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=ja92wff4foM"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=7dcGjFj6EEo"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=LAFj9U_rAwY"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=fIovfQ_Lkv8"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=yhxNH7GpNR0"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Try
            Dim Link As String = "https://www.youtube.com/watch?v=X14kVcGytz4"
            Dim wt As String = (WebBrowser1.Width - 20)
            Dim ht As String = (WebBrowser1.Height - 20)
            Dim html As String = "<html><head><meta http-equiv=""X-UA-Compatible"" content=""IE=Edge""/></head><body><iframe width=" & wt & " height=" & ht & " src=""{0}""frameborder = ""0"" allow = ""autoplay; encrypted-media"" allowfullscreen></iframe></body></html>"
            Dim newLink As String = Link.Replace("watch?v=", "embed/")
            ' If building the page or the assignment throws, the catch keeps the previous page in
            ' place and gives the user no message.
            WebBrowser1.DocumentText = String.Format(html, newLink)
        Catch ex As Exception

        End Try
    End Sub
End Class
