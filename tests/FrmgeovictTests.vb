Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Drives the main window in-process as a player would: its buttons by PerformClick, the list and
' the flags through the handlers that the form wires to them.
Public Class FrmgeovictTests
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test drives its own form, and Dispose
    ''' closes it afterwards.
    ''' </summary>
    Private ReadOnly form As New frmgeovict()

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ' The ten tasks: name, text, id and state ("" open, "v" right, "n" wrong) of each row.
    Private Function Zadans() As String(,)
        ' The field holds an array, so this returns the form's own array; a copy taken before
        ' answering still shows the marks written afterwards.
        Return CType(GetType(frmgeovict).GetField("zadans", Hidden).GetValue(form), String(,))
    End Function

    Private Shared Sub Raise(target As Object, handler As String, e As EventArgs)
        ' GetMethod with Hidden finds the protected On… handlers that Control and Timer inherit;
        ' calling one runs the handlers the form wired to that event, just as real input would.
        target.GetType().GetMethod(handler, Hidden).Invoke(target, {e})
    End Sub

    Private Sub ClickRow(row As Integer)
        ' The task list is the one PictureBox with a background image; Single fails if there are
        ' none or several.
        Dim list = form.Controls.OfType(Of PictureBox)().Single(Function(p) p.BackgroundImage IsNot Nothing)
        ' Rows are taken as 20 pixels high, and the click lands 5 pixels into the row: row 3 is
        ' clicked at x 10, y 65.
        Raise(list, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 10, row * 20 + 5, 0))
    End Sub

    Private Function Flags() As PictureBox()
        ' Only the answer flags have names starting with "lab", so an empty array means no choice
        ' is on screen.
        Return form.Controls.OfType(Of PictureBox)().Where(Function(p) p.Name.StartsWith("lab")).ToArray()
    End Function

    ' Each placeholder flag is one plain colour whose red value is its id.
    Private Shared Function FlagId(flag As PictureBox) As Integer
        ' The red channel of the top-left pixel gives the id: a flag painted with red 37 is
        ' country 37.
        Return CType(flag.Image, Bitmap).GetPixel(0, 0).R
    End Function

    Private Sub Answer(row As Integer, right As Boolean)
        ClickRow(row)
        ' Column 2 of the row holds the id of the country to be found.
        Dim id = CInt(Zadans()(row, 2))
        ' Compares each flag's match with the wanted answer: with right True it clicks the
        ' matching flag, with False the first flag that does not match.
        Raise(Flags().First(Function(p) (FlagId(p) = id) = right), "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub MainWindowOpensWithItsBackground()
        Assert.True(form.Visible)
        Assert.NotNull(form.BackgroundImage)
    End Sub

    <Fact>
    Public Sub HelpOpensWithTextAndCloses()
        form.Button2.PerformClick()
        Assert.True(form.Panel1.Visible)
        Assert.NotEmpty(form.RichTextBox1.Text.Trim())
        form.Button4.PerformClick()
        Assert.False(form.Panel1.Visible)
    End Sub

    <Fact>
    Public Sub StartListsTenDistinctCountriesFromBase()
        form.Button1.PerformClick()
        ' Line n of base.txt, counted from 1, is "name/text" for country id n, hence the lookup at
        ' ids(i) - 1.
        Dim lines = File.ReadAllLines(Path.Combine(Application.StartupPath, "gfiles", "base.txt"))
        Dim z = Zadans()
        Dim ids = Enumerable.Range(0, 10).Select(Function(i) CInt(z(i, 2))).ToArray()
        Assert.Equal(10, ids.Distinct().Count())
        For i = 0 To 9
            Assert.InRange(ids(i), 1, 214)
            Assert.Equal(lines(ids(i) - 1), z(i, 0) & "/" & z(i, 1))
        Next
    End Sub

    <Fact>
    Public Sub RowShowsFourFlagsAndAnswerMarksIt()
        form.Button1.PerformClick()
        ClickRow(0)
        Dim z = Zadans()
        Dim ids = Flags().Select(AddressOf FlagId).ToArray()
        Assert.Equal(4, ids.Distinct().Count())
        Assert.Contains(CInt(z(0, 2)), ids)
        Assert.Equal(z(0, 1), form.Label2.Text)
        ' Answering marks the row in column 3 and takes all four choices off the form.
        Raise(Flags().Single(Function(p) FlagId(p) = CInt(z(0, 2))), "OnClick", EventArgs.Empty)
        Assert.Equal("v", z(0, 3))
        Assert.Empty(Flags())
        Answer(1, False)
        Assert.Equal("n", z(1, 3))
        Assert.Empty(Flags())
    End Sub

    <Fact>
    Public Sub AnsweredRowShowsItsFlagAloneAndOpenTaskHoldsOtherRows()
        form.Button1.PerformClick()
        Answer(1, True)
        ClickRow(1)
        ' An answered row shows only its own flag at 225,80; that flag's name doesn't start with
        ' "lab", so Flags() stays empty.
        Dim alone = form.Controls.OfType(Of PictureBox)().Single(Function(p) p.Location = New Point(225, 80))
        Assert.Equal(CInt(Zadans()(1, 2)), FlagId(alone))
        Assert.Empty(Flags())
        ClickRow(2)
        Dim shown = Flags()
        ' Opening another row takes the lone flag away.
        Assert.False(form.Controls.Contains(alone))
        ClickRow(3)
        Assert.Equal(Zadans()(2, 1), form.Label2.Text)
        ' Row 2 is still open and unanswered, so clicking row 3 leaves row 2's text and flags in
        ' place.
        Assert.Equal(shown, Flags())
    End Sub

    <Fact>
    Public Sub StartWhileFlagsAreShownClearsThemForTheNewQuiz()
        form.Button1.PerformClick()
        ClickRow(0)
        form.Button1.PerformClick()
        Assert.Empty(Flags())
        ClickRow(0)
        Assert.Equal(4, Flags().Length)
        Assert.Equal(Zadans()(0, 1), form.Label2.Text)
    End Sub

    <Fact>
    Public Sub TenRightAnswersGiveFiveAndStopTheTicker()
        form.Button1.PerformClick()
        For row = 0 To 9
            Answer(row, True)
        Next
        ' The final message gives grade 5 after ten right answers out of ten.
        Assert.Equal("Вы закончили выполнение заданий! Оценка - 5", form.Label2.Text)
        Assert.False(form.Timer1.Enabled)
    End Sub

    ' Nine answers are taken as given, with right - 1 of them right; the tenth is answered rightly.
    <Theory>
    <InlineData(7, 4)>
    <InlineData(5, 3)>
    <InlineData(4, 2)>
    Public Sub GradeFollowsRightAnswers(right As Short, grade As Integer)
        form.Button1.PerformClick()
        ' answered 9 and tanswered right - 1 make this one right answer the tenth; for (7, 4), 6 +
        ' 1 = 7 right answers must give grade 4.
        GetType(frmgeovict).GetField("answered", Hidden).SetValue(form, CShort(9))
        GetType(frmgeovict).GetField("tanswered", Hidden).SetValue(form, CShort(right - 1))
        Answer(0, True)
        Assert.Equal("Вы закончили выполнение заданий! Оценка - " & grade, form.Label2.Text)
    End Sub

    <Fact>
    Public Sub TickerMovesLeftAndRestartsOffThePanel()
        form.Label2.Left = 50
        ' Each tick moves the ticker one pixel left: 50 becomes 49.
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal(49, form.Label2.Left)
        form.Label2.Left = -form.Label2.Width
        ' Once the label is its whole width off the left edge, the next tick puts it back at 100.
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal(100, form.Label2.Left)
    End Sub
End Class
