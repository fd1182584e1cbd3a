' Runs a ten-question flag quiz on a form. A new start picks ten distinct country ids, loads each
' one's name and caption from a text file, and draws them as a clickable list on a picture box.
' Clicking an unanswered row shows four flags, one correct and three random. Clicking a flag
' records the result in the shared zadans table, which the paint handler reads to colour each row.
' Field cur blocks another row click until a flag is chosen, and curlab links the clicked row to
' the flag click that scores it.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.IO
Public Class frmgeovict
    Dim cur As Boolean
    ''' <summary>
    ''' Set while the single flag of an already answered row is shown, so the next row click removes
    ''' that flag first.
    ''' </summary>
    Dim perone As Boolean
    Dim imgfon As PictureBox
    ''' <summary>
    ''' Each of the ten rows holds the name (0), the caption text (1), the country id used as
    ''' base.txt line number and flag file name (2), and the result (3): empty when unanswered, "v"
    ''' when correct, "n" when wrong.
    ''' </summary>
    Private zadans(10, 4) As String
    Private answered As Int16
    Private tanswered As Int16
    Private otvet As Int16
    ''' <summary>
    ''' Row index of the current task; values 100 and 200 match no row 0 to 9, so imgfon_Paint
    ''' highlights nothing.
    ''' </summary>
    Private curlab As Int16
    Private img(4) As PictureBox

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' End after Close terminates the whole application, not just this form.
        Me.Close()
        End
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Panel1.Visible = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel1.Visible = False
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Int16, s As Int16, temp As Int32
        Randomize()
        Me.Controls.Remove(imgfon)
        ' Flags still shown from an open task go with the old quiz.
        If cur Then
            For i = 0 To 3
                Me.Controls.Remove(img(i)) : img(i).Image.Dispose() : img(i).Dispose()
            Next
            cur = False
        End If
        answered = 0
        tanswered = 0
        curlab = 100
        For i = 0 To 9
            For s = 0 To 3
                zadans(i, s) = ""
            Next
        Next
        ' s is 4 after the clearing loop, so the loop is entered. Each pass draws an id from 1 to
        ' 214, retries on a duplicate, and stores it in the first empty slot, since Val of an
        ' empty string is 0. It stops once slot 9 is filled.
        Do While s < 10 'check repeating
Again:
            temp = Int(Rnd() * 214 + 1)
            For s = 0 To 9
                If Val(zadans(s, 2)) = temp Then GoTo Again
                If Val(zadans(s, 2)) = 0 Then zadans(s, 2) = temp : Exit For
            Next
            If s = 9 Then Exit Do
        Loop
        Dim num As Int16
        Dim tempch As String
        Dim f As StreamReader
        num = 1
        ' Line number num of the file is matched against the chosen ids, and each matching line is
        ' split at its first "/" into row name and caption. The loop ends after ReadLine returns
        ' Nothing.
        f = New StreamReader(Application.StartupPath & "/gfiles/base.txt")
        tempch = ""
        Do
            tempch = f.ReadLine
            For i = 0 To 9
                If zadans(i, 2) = num Then
                    For s = 1 To Len(tempch)
                        If Asc(Mid(tempch, s, 1)) = 47 Then Exit For
                    Next
                    zadans(i, 0) = Mid(tempch, 1, s - 1)
                    zadans(i, 1) = Mid(tempch, s + 1)
                End If
            Next
            num += 1
        Loop While Not tempch Is Nothing
        f.Close()
        Label2.Text = "Нажмите на название страны и выберите её флаг"
        Label2.Left = 250
        Timer1.Enabled = True
        Me.DoubleBuffered = True
        Dim num2 As Int32
        ' Picks one of the background images 1.jpg to 6.jpg.
        num2 = Int(Rnd() * 6 + 1)
        imgfon = New PictureBox
        imgfon.Left = 17
        imgfon.Top = 53
        imgfon.Width = 150
        imgfon.Height = 199
        imgfon.BackgroundImage = Image.FromFile(Application.StartupPath & "/gfiles/fon/" & num2 & ".jpg")
        ' Handlers are attached here because imgfon is created in code rather than in the
        ' designer.
        AddHandler imgfon.Paint, AddressOf imgfon_Paint
        AddHandler imgfon.MouseClick, AddressOf imgfon_MouseClick
        Me.Controls.Add(imgfon)
    End Sub
    Private Sub imgClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As Int32
        ' The clicked box's position in img is the chosen slot, compared with otvet, the slot
        ' holding the correct flag.
        n = Array.IndexOf(img, sender)
        answered += 1
        If n = otvet Then zadans(curlab, 3) = "v" : tanswered += 1 Else zadans(curlab, 3) = "n"
        curlab = 200
        Dim t As Int16
        For t = 0 To 3
            img(t).Visible = False
        Next
        ' Leaving only the correct flag visible and forcing a repaint before the 700 ms pause
        ' shows the right answer before all four boxes are disposed.
        img(otvet).Visible = True
        Me.Refresh()
        System.Threading.Thread.Sleep(700)
        For t = 0 To 3
            Me.Controls.Remove(img(t)) : img(t).Image.Dispose() : img(t).Dispose()
        Next
        cur = False
        If answered = 10 Then
            Dim m As Int32
            ' The checks override in order: 10 gives 5, 7 to 9 give 4, 5 or 6 give 3, below 5
            ' gives 2. For example, 6 correct sets 4, then 3, and stays 3.
            If tanswered = 10 Then m = 5
            If tanswered < 10 Then m = 4
            If tanswered < 7 Then m = 3
            If tanswered < 5 Then m = 2
            Label2.Text = "Вы закончили выполнение заданий! Оценка - " & m
            Label2.Left = 0
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Scrolls the caption left one pixel per tick and wraps it to x=100 once it is fully off
        ' the left edge.
        Label2.Left = Label2.Left - 1
        If Label2.Right < 0 Then Label2.Left = 100
    End Sub


    Private Sub imgfon_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Int16, s As Int16
        Dim ix As Integer
        Dim ota(4) As Int16
        ' cur stays set while the four flags are shown, and imgClick or a new start clears it.
        If cur Then Exit Sub 'if a task is currently in progress
        If perone Then Me.Controls.Remove(img(0)) : img(0).Image.Dispose() : img(0).Dispose() : perone = False
        Label2.Left = 225
        ' Rows are 20 pixels tall, so a click at Y=47 selects row 2.
        ix = e.Y \ 20
        If zadans(ix, 3) = "" Then 'if not answered
            cur = True
            Randomize()
            For i = 0 To 3
                ota(i) = 0
            Next
            ' A random slot from 0 to 3 gets the correct id. The other slots get random ids,
            ' rerolled until they differ from the other three; the zeroed slots never clash
            ' because ids start at 1.
            otvet = Int(Rnd() * 4)
            ota(otvet) = zadans(ix, 2)
            For i = 0 To 3
                If i <> otvet Then
Again:
                    ota(i) = Int(Rnd() * 214 + 1)
                    For s = 0 To 3
                        If ota(i) = ota(s) And s <> i Then GoTo Again
                    Next


                End If
            Next
            For i = 0 To 3

                img(i) = New PictureBox
                With img(i)
                    .Name = "lab" & i
                    .BorderStyle = Windows.Forms.BorderStyle.None
                    .Width = 48
                    .Height = 48
                    ' Lays the flags out as a 2x2 grid: i 0 and 1 at x=200 and y 60 and 108, i 2
                    ' and 3 at x=254 with the same y values.
                    If i < 2 Then
                        .Location = New Point(Int(i / 2) * 54 + 200, (i * 48) + 60)
                    Else
                        .Location = New Point(Int(i / 2) * 54 + 200, (i * 48) - 96 + 60)

                    End If
                    .Image = Image.FromFile(Application.StartupPath & "/gfiles/flags/" & ota(i) & ".png")
                End With
                AddHandler img(i).Click, AddressOf imgClick
                Me.Controls.Add(img(i))
            Next

        Else
            ' For an answered row, i is still 0 here, so the single flag of the correct country is
            ' placed at (225, 80).
            img(0) = New PictureBox
            img(0).Location = New Point(Int(i / 2) * 54 + 225, (i * 48) + 80)
            img(0).Image = Image.FromFile(Application.StartupPath & "/gfiles/flags/" & zadans(ix, 2) & ".png")
            Me.Controls.Add(img(0))
            perone = True
        End If
        Label2.Text = zadans(ix, 1)
        curlab = ix
        imgfon.Refresh()
        Timer1.Enabled = True
    End Sub

    Private Sub frmgeovict_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = Image.FromFile(Application.StartupPath & "/gfiles/fon/main.gif")
        Dim toolTip1 As New ToolTip()

        ' Подсказки
        toolTip1.SetToolTip(Me.Button1, "Новая викторина")
        toolTip1.SetToolTip(Me.Button2, "Читать справку")
        toolTip1.SetToolTip(Me.Button3, "Выйти из программы")

    End Sub
    ''' <summary>
    ''' Each row is painted in order: unanswered rows light, the current row overpainted in a blue
    ''' tint, wrong rows dark. Rows marked "v" get no fill or text unless they are current.
    ''' </summary>
    Private Sub imgfon_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim i As Int32
        Dim ybr As New SolidBrush(Drawing.Color.FromArgb(255, 81, 114, 179))
        Dim freebr As LinearGradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, 20), Drawing.Color.FromArgb(220, 244, 244, 244), Drawing.Color.FromArgb(220, 221, 224, 229))
        Dim freebr2 As SolidBrush = New SolidBrush(Drawing.Color.FromArgb(255, 53, 65, 77))
        Dim infinbr As LinearGradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, 20), Drawing.Color.FromArgb(220, 237, 247, 247), Drawing.Color.FromArgb(220, 196, 227, 245))
        Dim infinbr2 As SolidBrush = New SolidBrush(Drawing.Color.FromArgb(255, 53, 65, 77))
        Dim usedbr As LinearGradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, 20), Drawing.Color.FromArgb(220, 97, 102, 106), Drawing.Color.FromArgb(220, 53, 65, 77))
        Dim fnt As Drawing.Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
        For i = 0 To 9
            If zadans(i, 3) = "" Then e.Graphics.FillRectangle(freebr, New Drawing.Rectangle(0, i * 20, 150, 19)) : e.Graphics.DrawString(zadans(i, 0), fnt, ybr, 0, (i * 20) + 2)
            If i = curlab Then e.Graphics.FillRectangle(infinbr, New Drawing.Rectangle(0, i * 20, 150, 19)) : e.Graphics.DrawString(zadans(i, 0), fnt, freebr2, 0, (i * 20) + 2)
            If zadans(i, 3) = "n" Then e.Graphics.FillRectangle(usedbr, New Drawing.Rectangle(0, i * 20, 150, 19)) : e.Graphics.DrawString(zadans(i, 0), fnt, infinbr2, 0, (i * 20) + 2)
        Next
        ' Brushes and font are created on every paint and disposed at its end.
        ybr.Dispose() : freebr.Dispose() : freebr2.Dispose() : infinbr.Dispose() : infinbr2.Dispose() : usedbr.Dispose() : fnt.Dispose()

    End Sub
End Class
