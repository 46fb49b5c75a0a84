Imports GalraRen
Imports System.Drawing

''' <summary>
''' The analog Clock control on a form: it paints the time set through UtcOffset and runs.
''' </summary>
Public Class ClockTests

    <Fact>
    Public Sub PaintsTheTimeSetThroughUtcOffset()
        Using f As New Form(), clock As New Clock()
            Dim resized As Boolean = False
            AddHandler clock.Resize, Sub(sender, e) resized = True
            ' Resized after construction, so the hands and markers are rebuilt for radius 100.
            clock.Size = New Size(200, 200)
            Assert.True(resized)
            Assert.Equal("", New SymbolConverter().ConvertTo(Nothing, GetType(String)))
            f.Controls.Add(clock)
            f.Show()
            clock.UtcOffset = TimeSpan.FromHours(3) - DateTime.UtcNow.TimeOfDay
            Application.DoEvents()
            Assert.Equal({3, 0}, {clock.Value.Hour, clock.Value.Minute})
            Assert.Equal({0.0F, 90.0F}, {clock.HourHand.Angle, clock.MinuteHand.Angle})

            Using bmp As New Bitmap(200, 200)
                clock.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 200))
                Dim ink As Func(Of Integer, Integer, Boolean) = Function(x, y) bmp.GetPixel(x, y).GetBrightness() < 0.6
                ' Hour hand towards three o'clock, minute and second hands towards twelve, the
                ' twelve o'clock marker and numeral at the top; nothing towards six.
                Assert.True(ink(150, 100) AndAlso ink(100, 35) AndAlso ink(100, 3))
                Assert.True(Enumerable.Range(92, 17).Any(Function(x) ink(x, 18)))
                Assert.False(ink(100, 150))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RunsAndRepaintsWhileRunning()
        Using f As New Form(), clock As New Clock()
            f.Controls.Add(clock)
            f.Show()
            Application.DoEvents()
            Dim changes As Integer = 0, paints As Integer = 0
            AddHandler clock.TimeChanged, Sub(sender, e) changes += 1
            AddHandler clock.Paint, Sub(sender, e) paints += 1
            DialogAnswers.WaitFor(Function() changes >= 2 AndAlso paints >= 2)
        End Using
    End Sub

End Class
