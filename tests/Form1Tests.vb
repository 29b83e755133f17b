Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 as the program runs it: Show (Form1_Load), then the menu buttons.
Public Class Form1Tests

    ' Placeholder colours of the pictures in src/.
    Shared ReadOnly Mercury As Color = Color.FromArgb(&HFF, &H0, &HFF)
    Shared ReadOnly Venus As Color = Color.FromArgb(&HFF, &HA5, &H0)
    Shared ReadOnly Earth As Color = Color.FromArgb(&H0, &HFF, &HFF)
    Shared ReadOnly Mars As Color = Color.FromArgb(&HFF, &H0, &H0)
    Shared ReadOnly Halley As Color = Color.FromArgb(&HFF, &H80, &H80)

    ''' <summary>
    ''' Show raises the form's Load event, so each test begins from the same state the running
    ''' program starts in; each test disposes the form it gets here.
    ''' </summary>
    Private Shared Function Started() As Form1
        Dim f As New Form1()
        f.Show()
        Return f
    End Function

    ' True when the colour is within 2 px of (x, y).
    Private Shared Function Shows(img As Image, c As Color, x As Double, y As Double) As Boolean
        ' The cast requires a Bitmap, and GetPixel throws for points outside the image, so (x, y)
        ' must lie at least 2 px inside the picture. ARGB integers are compared because Color
        ' equality also compares names, and a named Color.Black would not equal the same pixel
        ' read back.
        Dim bm As Bitmap = CType(img, Bitmap)
        ' CInt rounds to the nearest integer, so the 5×5 window for y = 62.7 is rows 61 to 65.
        For i As Integer = CInt(x) - 2 To CInt(x) + 2
            For j As Integer = CInt(y) - 2 To CInt(y) + 2
                If bm.GetPixel(i, j).ToArgb() = c.ToArgb() Then Return True
            Next j
        Next i
        Return False
    End Function

    ' Where disp21/disp22/disp31/disp32 put a body: the sun at (350, 350), scale px per AU.
    Private Shared Function Shows(img As Image, c As Color, deg As String, au As String, scale As Double) As Boolean
        ' CDbl parses the CSV text with the current culture. For deg "90", au "1" and scale 200,
        ' cos is about 0, so the point is (350, 550).
        Dim rad As Double = CDbl(deg) * Math.PI / 180
        Return Shows(img, c, 350 - scale * CDbl(au) * Math.Cos(rad), 350 + scale * CDbl(au) * Math.Sin(rad))
    End Function

    <Fact>
    Public Sub StartShowsTitleAndMenu()
        Dim f = Started()
        Assert.Equal("ケプラーの第１・第２法則による惑星の運動    Ver2023.01", f.Label1.Text)
        Dim captions = {f.Button1, f.Button2, f.Button3, f.Button4, f.Button5, f.Button6, f.Button7,
                        f.Button8, f.Button9, f.Button10, f.Button11}.Select(Function(b) b.Text)
        Assert.Equal({"水星 離心率 0.206" & vbCrLf & "公転周期 59日", "金星 離心率 0.007" & vbCrLf & "公転周期 243日",
                      "地球 離心率 0.017" & vbCrLf & "公転周期 １年", "火星 離心率 0.093" & vbCrLf & "公転周期 1.8年日",
                      "土星 離心率 0.056" & vbCrLf & "公転周期 29年日", "架空星　離心率 0.500",
                      "ﾊﾚｰ彗星 離心率 0.967" & vbCrLf & "公転周期 75.3年日", "地球と火星の運動　" & vbCrLf & "2016年5月22日～",
                      "内 惑 星 の 運 動　" & vbCrLf & "2022年1月19日～", "　ケプラーの法則　", "　お  わ  り  "}, captions)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub QuitAnsweredNoKeepsTheFormOpen()
        Dim f = Started()
        Dim asked As String = Nothing
        ' Button11's click blocks in a modal dialog, which keeps pumping messages, so this form
        ' timer still ticks on the UI thread and can answer that dialog. If no dialog opens, asked
        ' stays Nothing and the first assertion fails.
        Dim answer As New Timer With {.Interval = 300}
        AddHandler answer.Tick, Sub()
                                    ' The first open form other than f is taken as the dialog.
                                    ' Tests run one at a time, so no other test's form can be in
                                    ' this collection.
                                    For Each box As Form In Application.OpenForms
                                        If box IsNot f Then
                                            asked = box.Text
                                            box.DialogResult = DialogResult.No
                                            Exit For
                                        End If
                                    Next
                                End Sub
        answer.Start()
        f.Button11.PerformClick()
        ' The timer is stopped so it cannot tick during later tests.
        answer.Stop()
        Assert.Equal("確認", asked)
        Assert.False(f.IsDisposed)
        Assert.True(f.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MercuryDrawsOrbitAndEndsAtDegree270WithSpeedBar()
        Dim f = Started()
        ' The checks read the final frame, so the click must return only after the whole run is
        ' drawn.
        f.Button1.PerformClick()
        ' Orbit's left end and the sun at the focus, a·e = 61.8 left of the centre.
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, 50, 350))
        ' With e = 0.206, a·e = 61.8 gives a = 300, so the left end is 350 − 300 = 50 and the sun
        ' is at 350 − 61.8 = 288.2, which rounds to 288.
        Assert.True(Shows(f.PictureBox1.Image, Color.Yellow, 288, 350))
        ' Degree 270 lies above the focus, at a(1 − e²) = 287.3.
        Assert.True(Shows(f.PictureBox3.Image, Mercury, 288, 350 - 287.3))
        ' Second law: the bar is 600·(perihelion / 287.3)² ≈ 412 px long.
        Assert.True(Shows(f.PictureBox3.Image, Color.Gold, 100 + 405, 710))
        ' Perihelion a(1 − e) = 238.2, and 600·(238.2/287.3)² = 412.4, so the gold bar ends at
        ' about 512, between the gold check at 505 and the silver check at 520.
        Assert.True(Shows(f.PictureBox3.Image, Color.Silver, 100 + 420, 710))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CometRunsItsSlowMoveAndEndsAtDegree270()
        Dim f = Started()
        f.Button7.PerformClick()
        ' The small sun at the focus, a·e = 319.1 left of the centre.
        Assert.True(Shows(f.PictureBox1.Image, Color.Yellow, 31, 350))
        ' With e = 0.967, a·e = 319.1 gives a = 330, and a(1 − e²) = 21.4 above the focus. The bar
        ' checks only sample x = 101, just past its start at 100, and x = 699, which must still be
        ' silver.
        Assert.True(Shows(f.PictureBox3.Image, Halley, 30, 350 - 21.4))
        Assert.True(Shows(f.PictureBox3.Image, Color.Gold, 101, 710))
        Assert.True(Shows(f.PictureBox3.Image, Color.Silver, 699, 710))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EarthAndMarsReplayEveryLine()
        Dim f = Started()
        f.Button8.PerformClick()
        ' Every line is parsed as data, so a header line would make CDbl throw. Column 0 is never
        ' read; columns 1–2 are Mars and 3–4 Earth, each as degrees then AU.
        Dim first = File.ReadAllLines("earth-mars-data.csv").First().Split(","c)
        Dim last = File.ReadAllLines("earth-mars-data.csv").Last().Split(","c)
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, first(1), first(2), 200))
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, first(3), first(4), 200))
        Assert.True(Shows(f.PictureBox3.Image, Mars, last(1), last(2), 200))
        Assert.True(Shows(f.PictureBox3.Image, Earth, last(3), last(4), 200))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub InnerPlanetsReplayEveryLine()
        Dim f = Started()
        f.Button9.PerformClick()
        ' The column order is swapped here: each odd column is passed as the AU and the even
        ' column after it as the degrees. The pairs are Mercury 1–2, Venus 3–4 and Earth 5–6.
        Dim first = File.ReadAllLines("naiwakusei-data.csv").First().Split(","c)
        Dim last = File.ReadAllLines("naiwakusei-data.csv").Last().Split(","c)
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, first(2), first(1), 300))
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, first(4), first(3), 300))
        Assert.True(Shows(f.PictureBox1.Image, Color.Black, first(6), first(5), 300))
        Assert.True(Shows(f.PictureBox3.Image, Mercury, last(2), last(1), 300))
        Assert.True(Shows(f.PictureBox3.Image, Venus, last(4), last(3), 300))
        Assert.True(Shows(f.PictureBox3.Image, Earth, last(6), last(5), 300))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub KeplerPictureReplacesTheOrbit()
        Dim f = Started()
        f.Button1.PerformClick()
        f.Button10.PerformClick()
        ' Button10 clears the overlay picture and puts an 800×730 image in PictureBox1, which must
        ' be white at its centre (400, 365).
        Assert.Null(f.PictureBox3.Image)
        Assert.Equal(New Size(800, 730), f.PictureBox1.Image.Size)
        Assert.True(Shows(f.PictureBox1.Image, Color.White, 400, 365))
        f.Dispose()
    End Sub

End Class
