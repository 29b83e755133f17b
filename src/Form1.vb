' Animates bodies on elliptical orbits around a focus, pacing each one-degree step by the area
' swept in it so that equal areas take equal times, and also replays orbit positions loaded from
' CSV files. A click on one of nine menu buttons sets the orbit values and Flag. Near, far and
' taten then fill the swept-area column of DD2, keisan turns it into positions and delays, and
' disp1 plays the animation; modes 4 and 5 instead load DD3 and call disp21/disp22 or
' disp31/disp32. Each mode paints a static layer into PictureBox1 and animates on PictureBox3, a
' transparent child laid over it, erasing the previous frame with background-colored discs at
' positions kept in BFx and BFy. All state lives in form-level fields, so the call order in
' myButtons_Click matters, and each animation loop sleeps on the UI thread.
Imports System.IO
Imports System.Threading.Thread

Public Class Form1

    '=== (1)Ｂｉｔｍａｐフォームの決定
    Public Function AutoGraphics(ByVal picSource As PictureBox) As Graphics
        ' Gives a PictureBox without an image a blank bitmap the size of its client area so a
        ' Graphics can be created on it; an existing image is drawn on in place, keeping earlier
        ' drawing, and the caller owns the returned Graphics.
        If picSource.Image Is Nothing Then
            '背景絵のないPictureBoxのＢＩｔｍａｐを作る
            picSource.Image = New Bitmap(picSource.ClientRectangle.Width, picSource.ClientRectangle.Height)
        End If
        'インスタンスの作成
        Return Graphics.FromImage(picSource.Image)
    End Function
    '---- 変数定義
    Dim a, b, e1, l, m, n, r, r2, x, y As Single
    ''' <summary>
    ''' Substep points between one degree and the next; slowmove fills indices 1 to 5, and index 0
    ''' is not written by it.
    ''' </summary>
    Dim sx(5), sy(5) As Single    ' slow move
    ''' <summary>
    ''' kaku is the current degree of the animation and is read by slowmove, so disp1 must set it
    ''' before that call; angle keeps the last angle computed, in radians.
    ''' </summary>
    Dim TT, kaku, kaku0, angle As Single
    ''' <summary>
    ''' Flag picks the drawing path in myButtons_Click (1 to 3 ellipse animation, 4 and 5 CSV
    ''' replays) and also sets the sun size in daen and the delay scale in keisan; planet is the
    ''' number parsed from the clicked button's name and picks the sprite in disp1.
    ''' </summary>
    Dim Flag, Flag0, planet As Integer
    Dim FocusX, FocusY As Integer
    Dim SokudoHosei, count0, TT1, TT2, TT3 As Integer
    ''' <summary>
    ''' DMax is the number of CSV rows loaded into DD3; Lap divides each frame delay in disp1, so a
    ''' larger value runs the orbit faster.
    ''' </summary>
    Dim DMax, Lap As Integer
    Dim a2, b2, e2, center, asp, asp2, V0 As Single
    Dim jump, sweep As Single
    Dim FocusX2, FocusY2 As Single
    ''' <summary>
    ''' FarS, NearS and tatenS hold r·r2·sin(delta) for one half-degree step, twice the triangle
    ''' area swept there; tatenS90 keeps the value at 90 degrees.
    ''' </summary>
    Dim FarS, NearS, DisBai, tatenS, tatenS90 As Single
    Dim DD(360) As Single
    ''' <summary>
    ''' Per-degree table for rows 1 to 360: columns 1 and 2 hold screen x and y, column 3 the
    ''' doubled swept area from taten, column 4 the frame delay in milliseconds from keisan; row 0
    ''' and column 0 are not used.
    ''' </summary>
    Dim DD2(360, 4) As Single
    ''' <summary>
    ''' CSV rows are stored from index 1 up to DMax, so at most 1000 rows fit, each with up to seven
    ''' numeric columns.
    ''' </summary>
    Dim DD3(1000, 6) As Single
    Dim SuiseiMaxSokudo As Single
    ''' <summary>
    ''' Last drawn position of each animated body, kept so the next frame can paint over it; disp1
    ''' uses slot 1, disp22 slots 1 and 2, disp32 slots 1 to 3.
    ''' </summary>
    Dim BFx(5), BFy(5) As Single
    Dim starttime, bikaku, KKB As Long
    Dim myButtons As New List(Of Button)

    Private Declare Function timeGetTime Lib "winmm.dll" Alias "timeGetTime" () As Long

    Private Sub Form1_Load(
              ByVal sender As System.Object,
              ByVal e As System.EventArgs) Handles MyBase.Load

        '   配列コントロールBくｔｏｎ生成
        CTRArray()

        ' Manual start position is needed for the fixed Location below to take effect.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(50, 50)
        Me.Size = New Size(1000, 815)

        Label1.Location = New Point(0, 0)
        Label1.Size = New Size(1000, 40)
        Label1.BackColor = Color.PaleGreen
        Label1.Font = New Font("MS ｺﾞｼｯｸ", 20, FontStyle.Bold)
        Label1.Text = "ケプラーの第１・第２法則による惑星の運動    Ver2023.01"

        PictureBox1.Location = New Point(0, 41)   '左上の位置
        PictureBox1.Size = New Size(800, 730)    'サイズ
        PictureBox1.BackColor = Color.RoyalBlue

        PictureBox3.Location = New Point(0, 0)
        PictureBox3.Size = New Size(800, 730)
        PictureBox3.BackColor = Color.Transparent
        ' As a child of PictureBox1 with a transparent back color, the animation layer shows the
        ' orbit drawn in PictureBox1 through its unpainted pixels, and its location becomes
        ' relative to PictureBox1.
        PictureBox3.Parent = PictureBox1
        PictureBox3.Visible = True

        '----　main メニューの作成
        Flag0 = 0
        '　　Flag0   0   main menu

        For i As Integer = 0 To 8
            ' CTRArray must have filled myButtons before this loop indexes entries 0 to 8. Buttons
            ' stack 48 pixels apart from y = 41, so the ninth sits at 425 and Button10 and
            ' Button11 continue the same column at 473 and 521.
            myButtons(i).Top = 41 + i * 48
            myButtons(i).Left = 800
            myButtons(i).Width = 180
            myButtons(i).Height = 48
            myButtons(i).BackColor = Color.LightYellow
            myButtons(i).Font = New Font("MS ｺﾞｼｯｸ", 11, FontStyle.Bold)
        Next i
        myButtons(0).Text = "水星 離心率 0.206" & vbCrLf & "公転周期 59日"
        myButtons(1).Text = "金星 離心率 0.007" & vbCrLf & "公転周期 243日"
        myButtons(2).Text = "地球 離心率 0.017" & vbCrLf & "公転周期 １年"
        myButtons(3).Text = "火星 離心率 0.093" & vbCrLf & "公転周期 1.8年日"
        myButtons(4).Text = "土星 離心率 0.056" & vbCrLf & "公転周期 29年日"
        myButtons(5).Text = "架空星　離心率 0.500"
        myButtons(6).Text = "ﾊﾚｰ彗星 離心率 0.967" & vbCrLf & "公転周期 75.3年日"
        myButtons(7).Text = "地球と火星の運動　" & vbCrLf & "2016年5月22日～"
        myButtons(8).Text = "内 惑 星 の 運 動　" & vbCrLf & "2022年1月19日～"

        Me.Button10.Location = New Point(800, 473)
        Me.Button10.Size = New Size(180, 48)
        Button10.BackColor = Color.LightYellow
        Button10.Font = New Font("MS ｺﾞｼｯｸ", 11, FontStyle.Bold)
        Button10.Text = "　ケプラーの法則　"

        Me.Button11.Location = New Point(800, 521)
        Me.Button11.Size = New Size(180, 48)
        Button11.BackColor = Color.LightYellow
        Button11.Font = New Font("MS ｺﾞｼｯｸ", 11, FontStyle.Bold)
        Button11.Text = "　お  わ  り  "


        Button13.Visible = False

        ' ==== テキストボックス新設
        TextBox1.Location = New Point(800, 600)
        TextBox1.Width = 180
        TextBox1.Height = 170
        TextBox1.BackColor = Color.LightPink
        TextBox1.Font = New Font("MS ｺﾞｼｯｸ", 10, FontStyle.Bold)
        TextBox1.Text = "上の７つの天体の運動は面積速度一定の運動です" & vbCrLf &
                                "木星と天王星の離心率は土星とほぼ同じです" & vbCrLf &
                                "海王星の離心率は金星とほぼ同じです" & vbCrLf &
                                "地球と火星の運動、内惑星の運動は天文データーによる運動です"

        ' ==== 一括消去
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub
    '--- Events Control
    ' --- 　配列コントロール
    Private Sub CTRArray()
        ' Adding order fixes the list index: entry i is Button(i + 1), which the layout loop in
        ' Form1_Load relies on.
        myButtons.Add(Button1)
        myButtons.Add(Button2)
        myButtons.Add(Button3)
        myButtons.Add(Button4)
        myButtons.Add(Button5)
        myButtons.Add(Button6)
        myButtons.Add(Button7)
        myButtons.Add(Button8)
        myButtons.Add(Button9)

        For i As Integer = 0 To myButtons.Count - 1
            ' All nine buttons share one handler, which tells them apart by control name.
            AddHandler myButtons(i).Click, AddressOf myButtons_Click
        Next

    End Sub


    Private Sub myButtons_Click(sender As Object, e As EventArgs)
        ' 何番目のボタンをクリックされたか調べる
        Dim tmp As String = CType(sender, Button).Name
        ' Takes the text after the "Button" prefix of the control name, so Button7 gives planet 7;
        ' a name whose remainder is not a number would throw here.
        planet = CInt(tmp.Substring("Button".Length, tmp.Length - "Button".Length))

        ' Flag defaults to 1 and is overridden below for the slower orbits, the comet and the two
        ' CSV modes.
        Flag = 1
        PictureBox1.Image = Nothing

        Select Case planet
            Case 1  '　水星
                a = 300
                e1 = 0.206
                ' b = a·√(1 − e²), the semi-minor axis; for a = 300 and e = 0.206 it is about
                ' 293.6.
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                ' Lap divides the per-degree delay, so this orbit runs five times faster than a
                ' Lap 1 orbit with the same areas.
                Lap = 5
            Case 2  '　金星
                a = 300
                e1 = 0.007
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 4
            Case 3  '  地球
                a = 300
                e1 = 0.017
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 3
            Case 4  '   火星
                a = 300
                e1 = 0.093
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 2
            Case 5  '   土星
                a = 300
                e1 = 0.056
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 1
                Flag = 2
            Case 6  '　架空星
                a = 300
                e1 = 0.5
                ' For e = 0.5, b = √(90000 − 22500) ≈ 259.8.
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 1
                Flag = 2
            Case 7
                a = 330
                e1 = 0.967
                ' With a = 330 and e = 0.967, b is only about 84.1. Flag 3 triples the delay scale
                ' in keisan and enables the substep motion in disp1.
                b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
                Lap = 1
                Flag = 3
            Case 8      '　地球と火星の運動
                a = 200
                ' Only a is set here; e1 keeps its previous value for the area calculations below,
                ' but the Flag 4 path draws only from DD3.
                DTinp1()
                Flag = 4
            Case 9      '　内惑星の運動
                DTinp2()
                Flag = 5
        End Select

        ' Near and far use the polar ellipse r = a(1 − e²)/(1 + e·cos θ) with the focus at the
        ' origin; for a = 300 and e = 0.5, r is 150 near θ = 2π and 450 near θ = π, so their swept
        ' areas differ about nine to one.
        Near()
        far()
        taten(90)
        tatenS90 = tatenS

        count0 = 0
        ' Fills DD2 column 3 for every degree; keisan reads that column, so this loop must run
        ' before keisan.
        For i As Integer = 1 To 360
            taten(i)
        Next i
        count0 = 0

        ' Flags 1 to 3 take the same path; the flag value itself still matters inside daen, keisan
        ' and disp1.
        Select Case Flag
            Case 1
                daen()
                keisan()
                disp1()
            Case 2
                daen()
                keisan()
                disp1()
            Case 3
                daen()
                keisan()
                disp1()
            Case 4
                disp21()
                disp22()
            Case 5
                disp31()
                disp32()
            Case Else
                keisan()
        End Select

    End Sub
    Private Sub DTinp1()
        ' The path is relative, so the file is looked up in the current directory. The first line
        ' is read as data, so there must be no header row, and each line needs at least five
        ' comma-separated values that CSng can convert, or the read throws.
        Dim filePath As String = "earth-mars-data.csv"
        Dim sr As StreamReader = New StreamReader(filePath)
        Dim str As String
        Dim RTBuff() As String
        str = sr.ReadLine()
        Dim i As Integer = 1
        Do While Not IsNothing(str)
            ' CSV の値を配列に格納したい場合はこんな感じ
            RTBuff = str.Split(",")

            ' Column 0 is stored but not read by disp21 or disp22; columns 1 and 2 are angle in
            ' degrees and distance for the body drawn with mars01.gif, columns 3 and 4 the same
            ' for earth01.gif.
            DD3(i, 0) = CSng(RTBuff(0))
            DD3(i, 1) = CSng(RTBuff(1))
            DD3(i, 2) = CSng(RTBuff(2))
            DD3(i, 3) = CSng(RTBuff(3))
            DD3(i, 4) = CSng(RTBuff(4))
            i = i + 1
            str = sr.ReadLine()
        Loop
        ' i has moved one past the last row, so DMax is the row count; an empty file leaves DMax
        ' at 0 and disp21 and disp22 draw nothing.
        DMax = i - 1
        sr.Close()
    End Sub
    Private Sub DTinp2()
        Dim filePath As String = "naiwakusei-data.csv"
        Dim sr As StreamReader = New StreamReader(filePath)
        Dim str As String
        Dim RTBuff() As String
        str = sr.ReadLine()
        Dim i As Integer = 1
        Do While Not IsNothing(str)
            ' CSV の値を配列に格納したい場合はこんな感じ
            RTBuff = str.Split(",")

            ' Here each pair is distance then angle: columns 1–2, 3–4 and 5–6 are read by disp31
            ' and disp32 for the bodies drawn with suisei02.gif, venus01.gif and earth01.gif.
            DD3(i, 0) = CSng(RTBuff(0))
            DD3(i, 1) = CSng(RTBuff(1))
            DD3(i, 2) = CSng(RTBuff(2))
            DD3(i, 3) = CSng(RTBuff(3))
            DD3(i, 4) = CSng(RTBuff(4))
            DD3(i, 5) = CSng(RTBuff(5))
            DD3(i, 6) = CSng(RTBuff(6))
            i = i + 1
            str = sr.ReadLine()
        Loop
        DMax = i - 1
        sr.Close()
    End Sub

    Private Sub far()
        '計算
        Const delta As Double = 0.5 / 360 * 6.28
        ' 180/180 × 3.14 gives 3.14, just short of π, the end of the orbit farthest from the
        ' focus.
        angle = 180 / 180 * 3.14
        r = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle))
        r2 = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle + delta))
        ' For a = 300 and e = 0.5, r and r2 are both about 450, so FarS is about 450 × 450 ×
        ' 0.00872 ≈ 1766.
        FarS = r * r2 * Math.Sin(delta)
    End Sub

    Private Sub Near()
        '計算
        Const delta As Double = 0.5 / 360 * 6.28
        ' 2 × 3.14 = 6.28, just short of 2π, where cos θ ≈ 1 and r = a(1 − e) is smallest.
        angle = 360 / 180 * 3.14
        r = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle))
        r2 = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle + delta))
        NearS = r * r2 * Math.Sin(delta)
    End Sub

    ''' <summary>
    ''' kakudo is untyped and is used both as an angle in degrees and as the DD2 row, so callers
    ''' must pass a whole number from 1 to 360. Writing the area into DD2 column 3 lets keisan make
    ''' each degree's delay proportional to the area swept, which is what paces the motion.
    ''' </summary>
    Private Sub taten(ByVal kakudo)
        '計算
        Const delta As Double = 0.5 / 360 * 6.28
        angle = kakudo / 360 * 6.28
        r = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle))
        r2 = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle + delta))
        tatenS = r * r2 * Math.Sin(delta)
        DD2(kakudo, 3) = tatenS
    End Sub

    ''' <summary>
    ''' Converts each degree to a screen point and a delay. Screen x is FocusX − r·cos θ, so θ near
    ''' 0, where r is smallest, lands at center − a, the left end of the ellipse beside the focus.
    ''' Int(v × 10)/10 cuts coordinates down to tenths of a pixel. FocusX and FocusY come from daen,
    ''' which must run first.
    ''' </summary>
    Private Sub keisan()
        '計算
        kaku = 1
        Do While kaku <= 360
            angle = kaku / 360 * 6.28
            r = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle))
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            DD2(CInt(kaku), 1) = x
            DD2(CInt(kaku), 2) = y
            If Flag = 3 Then
                ' Delay is 300 × area / 780 for the comet, else 100 × area / 780; for a = 300 and
                ' e = 0.5 that gives about 226 ms at 180 degrees and about 25 ms at 360, before
                ' division by Lap.
                DD2(CInt(kaku), 4) = 300 * DD2(CInt(kaku), 3) / 780
            Else
                DD2(CInt(kaku), 4) = 100 * DD2(CInt(kaku), 3) / 780
            End If
            kaku = kaku + 1
        Loop
    End Sub

    ''' <summary>
    ''' Same positions as keisan without column 4, so DD2 delays keep their previous values.
    ''' </summary>
    Private Sub keisan2()
        '計算2
        kaku = 1
        Do While kaku <= 360
            angle = kaku / 360 * 6.28
            r = a * (1 - e1 ^ 2) / (1 + e1 * Math.Cos(angle))
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            DD2(CInt(kaku), 1) = x
            DD2(CInt(kaku), 2) = y
            kaku = kaku + 1
        Loop
    End Sub

    ''' <summary>
    ''' Replaces PictureBox1's image with a new bitmap, draws the ellipse in a 2a by 2b box centered
    ''' on (350, 350), and marks the sun at the focus a·e left of center, 20 pixels across for Flag
    ''' 1 and 5 pixels otherwise.
    ''' </summary>
    Private Sub daen()
        '　　－－楕円軌道の描画－－

        b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
        center = 350

        ' FocusX is an Integer, so the value is rounded when stored; for a = 300 and e = 0.206,
        ' 288.2 becomes 288.
        FocusX = center - a * e1
        FocusY = 350

        asp = Math.Sqrt(1 - e1 ^ 2)

        PictureBox1.Image = New Bitmap(PictureBox1.Size.Width, PictureBox1.Size.Height)
        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
        g.DrawEllipse(Pens.Black, center - a, FocusY - b, 2 * a, 2 * b)
        Dim myBrushes As New SolidBrush(Color.Yellow)
        If Flag > 1 Then
            g.FillEllipse(myBrushes, center - a * e1 - 3, FocusY - 3, 5, 5)
        Else
            g.FillEllipse(myBrushes, center - a * e1 - 10, FocusY - 10, 20, 20)
        End If
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws onto PictureBox1's existing image through AutoGraphics, with a fixed a of 300, a focus
    ''' y of 250 and an ellipse box starting at x = 100.
    ''' </summary>
    Private Sub daen2()
        '　　－－楕円軌道の描画－－
        a = 300
        b = Math.Sqrt(Math.Pow(a, 2) - Math.Pow(a, 2) * Math.Pow(e1, 2))
        center = 350

        FocusX = center - a * e1
        FocusY = 250

        asp = Math.Sqrt(1 - e1 ^ 2)

        Dim g As Graphics
        g = AutoGraphics(PictureBox1)
        g.DrawEllipse(Pens.Black, 100, 300 - b, 2 * a, 2 * b)
        Dim myBrushes As New SolidBrush(Color.Yellow)
        g.FillEllipse(myBrushes, 300 - a * e1 - 10, 290, 20, 20)
    End Sub

    ''' <summary>
    ''' Sets the foci and axis ratios for two orbits from a, e1 and a2, e2 around a center of 300,
    ''' without drawing.
    ''' </summary>
    Private Sub daen3()
        '　　－－楕円軌道の描画－－

        center = 300    'PictureBoxの中心
        FocusX = 300 - a * e1  '焦点X
        FocusX2 = 300 - a2 * e2  '焦点X2
        FocusY = 250      '焦点Y
        FocusY2 = 250      '焦点Y2
        asp = Math.Sqrt(1 - e1 ^ 2)
        asp2 = Math.Sqrt(1 - e2 ^ 2)
    End Sub

    ''' <summary>
    ''' Each frame erases the last sprite with a background-colored disc, redraws the ellipse and,
    ''' on the left half, the sun, then draws the sprite and speed bar and sleeps for the degree's
    ''' delay. The new bitmap starts fully transparent, so the PictureBox1 layer shows through. All
    ''' image files come from the current directory and stay open until the loop ends.
    ''' </summary>
    Private Sub disp1()

        Dim bm As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        Dim img3 As Image = Image.FromFile("suisei02.gif")
        Dim img As Image = Image.FromFile("venus01.gif")
        Dim img2 As Image = Image.FromFile("earth01.gif")
        Dim img4 As Image = Image.FromFile("mars01.gif")
        Dim img5 As Image = Image.FromFile("saturn01.gif")
        Dim img6 As Image = Image.FromFile("wakusei01.gif")
        Dim img7 As Image = Image.FromFile("harei01.gif")
        Dim myBrushes As New SolidBrush(Color.Yellow)
        Dim myBrushes2 As New SolidBrush(Color.RoyalBlue)
        Dim myBrushes3 As New SolidBrush(Color.Silver)
        Dim myBrushes4 As New SolidBrush(Color.Gold)
        Dim fr As New Font("MS UI Gothic", 14, FontStyle.Bold)
        gr.DrawString("速 さ", fr, Brushes.White, 40, 700)

        ' deg runs 90 to 630, 541 frames starting directly below the focus (y grows downward);
        ' subtracting 360 wraps it, so the last frame is degree 270 after one and a half turns.
        For deg As Integer = 90 To 630

            kaku = deg
            If kaku > 360 Then kaku = kaku - 360
            ' Bar width is inversely proportional to the delay, scaled so degree 360 gives 600
            ' pixels; with a = 300 and e = 0.5, degree 180 gives Int(600 × 25.2 / 226.4) = 66.
            V0 = Int(600 * DD2(360, 4) / DD2(CInt(kaku), 4))
            Debug.WriteLine(V0)

            ' Skipped on the first frame because BFx and BFy hold no position from this run yet.
            If deg > 90 Then
                gr.FillEllipse(myBrushes2, BFx(1) - 21, BFy(1) - 21, 42, 42)
            End If


            ' Below 90 or above 270 degrees the sprite is on the left half, where it passes the
            ' sun, so the sun dot is repainted.
            If kaku > 270 Or kaku < 90 Then
                gr.FillEllipse(myBrushes, center - a * e1 - 3, FocusY - 3, 5, 5)
            End If
            ' The erase disc is opaque on the overlay and also hides the orbit line of
            ' PictureBox1, so the ellipse is redrawn every frame.
            gr.DrawEllipse(Pens.Black, center - a, FocusY - b, 2 * a, 2 * b)
            ' For the comet only, when the bar is under 20 pixels, the degree is split into five
            ' substeps so the slow motion still moves visibly; each substep sleeps a fifth of the
            ' degree's delay.
            If Flag = 3 And V0 < 20 Then
                slowmove()
                For i As Integer = 1 To 5
                    gr.FillEllipse(myBrushes2, sx(i - 1) - 15, sy(i - 1) - 15, 40, 40)  ' 元を消す（画像位置にかさならないよう１つずらす
                    gr.DrawImage(img7, sx(i) - 8, sy(i) - 8, 15, 15)
                    Sleep(CInt(DD2(CInt(kaku), 4) / Lap / 5))

                    ' Slow Move の描画
                    PictureBox3.Image = bm
                    PictureBox3.Refresh()

                Next i
            Else
                ' Sprites are 30 pixels for planets 1 to 5 and 15 pixels for 6 and 7, each offset
                ' by about half its size so it centers on the DD2 point.
                Select Case planet
                    Case 1
                        gr.DrawImage(img3, DD2(CInt(kaku), 1) - 15, DD2(CInt(kaku), 2) - 15, 30, 30)
                    Case 2
                        gr.DrawImage(img, DD2(CInt(kaku), 1) - 15, DD2(CInt(kaku), 2) - 15, 30, 30)
                    Case 3
                        gr.DrawImage(img2, DD2(CInt(kaku), 1) - 15, DD2(CInt(kaku), 2) - 15, 30, 30)
                    Case 4
                        gr.DrawImage(img4, DD2(CInt(kaku), 1) - 15, DD2(CInt(kaku), 2) - 15, 30, 30)
                    Case 5
                        gr.DrawImage(img5, DD2(CInt(kaku), 1) - 15, DD2(CInt(kaku), 2) - 15, 30, 30)
                    Case 6
                        gr.DrawImage(img6, DD2(CInt(kaku), 1) - 8, DD2(CInt(kaku), 2) - 8, 15, 15)
                    Case 7
                        gr.DrawImage(img7, DD2(CInt(kaku), 1) - 8, DD2(CInt(kaku), 2) - 8, 15, 15)
                End Select
                ' Lap scales the pause; with Lap 5 the sprite sleeps a fifth of its column 4
                ' value.
                Sleep(CInt(DD2(CInt(kaku), 4) / Lap))
            End If


            ' Gold part is V0 wide and silver fills the rest, so for V0 from 0 to 600 the bar
            ' spans 600 pixels from x = 100.
            gr.FillRectangle(myBrushes4, 100, 700, V0, 20)
            gr.FillRectangle(myBrushes3, 100 + V0, 700, 600 - V0, 20)


            ' 描画
            PictureBox3.Image = bm
            ' Refresh repaints at once, which is needed because the loop never returns control to
            ' the message loop until the animation ends.
            PictureBox3.Refresh()
            ' Saved for the erase at the start of the next frame.
            BFx(1) = DD2(CInt(kaku), 1)
            BFy(1) = DD2(CInt(kaku), 2)

        Next deg
        ' Disposing the images releases the file locks that Image.FromFile holds.
        img3.Dispose()
        img.Dispose()
        img2.Dispose()
        img4.Dispose()
        img5.Dispose()
        img6.Dispose()
        img7.Dispose()
        gr.Dispose()
    End Sub
    ''' <summary>
    ''' Linearly interpolates five points from the DD2 position of degree kaku toward that of kaku +
    ''' 1, with point 5 equal to the next degree's position.
    ''' </summary>
    Private Sub slowmove()      ' slow move
        For i As Integer = 1 To 5
            sx(i) = (DD2(CInt(kaku + 1), 1) - DD2(CInt(kaku), 1)) / 5 * i + DD2(CInt(kaku), 1)
            sy(i) = (DD2(CInt(kaku + 1), 2) - DD2(CInt(kaku), 2)) / 5 * i + DD2(CInt(kaku), 2)
        Next i
    End Sub

    ''' <summary>
    ''' Paints both full paths from DD3 into a new PictureBox1 bitmap as 2-pixel dots; distance ×
    ''' 200 gives pixels, and angles use the same mapping as keisan around (350, 350).
    ''' </summary>
    Private Sub disp21()

        FocusX = 350
        FocusY = 350

        PictureBox1.Image = New Bitmap(PictureBox1.Size.Width, PictureBox1.Size.Height)
        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
        Dim myBrushes As New SolidBrush(Color.Yellow)
        Dim myBlackBrush As New SolidBrush(Color.Black)
        ' The sun's 20-pixel disc takes FocusX and FocusY as its top-left corner, not its center.
        g.FillEllipse(myBrushes, FocusX, FocusY, 20, 20)

        For i As Integer = 1 To DMax
            angle = DD3(i, 1) / 360 * 6.28
            r = 200 * DD3(i, 2)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            g.FillEllipse(myBlackBrush, x, y, 2, 2)
            angle = DD3(i, 3) / 360 * 6.28
            r = 200 * DD3(i, 4)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            g.FillEllipse(myBlackBrush, x, y, 2, 2)
        Next i
        g.Dispose()
    End Sub
    Private Sub disp22()

        FocusX = 350
        FocusY = 350

        PictureBox3.Visible = True
        Dim bm As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        Dim img2 As Image = Image.FromFile("earth01.gif")
        Dim img3 As Image = Image.FromFile("mars01.gif")
        Dim myBrushes As New SolidBrush(Color.Black)
        Dim fr As New Font("MS UI Gothic", 15, FontStyle.Bold)

        For i As Integer = 1 To DMax

            gr.FillRectangle(Brushes.RoyalBlue, 700, 650, 100, 30)
            ' i.ToString passes a string, so the ### pattern has no effect and the label is the
            ' row number followed by 日目; the blue rectangle above clears the previous label.
            Dim s As String = String.Format("{0:###}日目", i.ToString)
            gr.DrawString(s, fr, Brushes.White, 700, 650)
            If i > 1 Then
                ' 32-pixel discs in the background color erase both bodies at their previous
                ' positions.
                gr.FillEllipse(Brushes.RoyalBlue, BFx(1) - 16, BFy(1) - 16, 32, 32)
                gr.FillEllipse(Brushes.RoyalBlue, BFx(2) - 16, BFy(2) - 16, 32, 32)
            End If

            ' From row 9 on, the dots of the row seven back are repainted on the overlay,
            ' restoring trail that the opaque erase discs have covered.
            If i > 8 Then
                angle = DD3(i - 7, 1) / 360 * 6.28
                r = 200 * DD3(i - 7, 2)
                x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
                gr.FillEllipse(myBrushes, x, y, 2, 2)

                angle = DD3(i - 7, 3) / 360 * 6.28
                r = 200 * DD3(i - 7, 4)
                x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
                gr.FillEllipse(myBrushes, x, y, 2, 2)
            End If
            angle = DD3(i, 1) / 360 * 6.28
            r = 200 * DD3(i, 2)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            ' DrawImage without a size uses the image's own dimensions; the −15 offset centers a
            ' 30-pixel sprite on the point.
            gr.DrawImage(img3, x - 15, y - 15)
            BFx(1) = x
            BFy(1) = y
            angle = DD3(i, 3) / 360 * 6.28
            r = 200 * DD3(i, 4)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            gr.DrawImage(img2, x - 15, y - 15)
            BFx(2) = x
            BFy(2) = y

            ' A fixed 30 ms per row sets the replay pace, independent of the data.
            Sleep(30)
            Debug.WriteLine(x)

            PictureBox3.Image = bm
            PictureBox3.Refresh()
        Next i
        img2.Dispose()
        img3.Dispose()
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Reads rows 1 to 366 regardless of DMax, scales distances by 300 and draws one dot per body
    ''' per row.
    ''' </summary>
    Private Sub disp31()

        FocusX = 350
        FocusY = 350
        PictureBox1.Image = New Bitmap(PictureBox1.Size.Width, PictureBox1.Size.Height)
        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)

        Dim myBrushes As New SolidBrush(Color.Yellow)
        Dim myBlackBrush As New SolidBrush(Color.Black)
        g.FillEllipse(myBrushes, FocusX, FocusY, 20, 20)

        For i As Integer = 1 To 366
            angle = DD3(i, 2) / 360 * 6.28
            r = 300 * DD3(i, 1)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            g.FillEllipse(myBlackBrush, x, y, 2, 2)
            angle = DD3(i, 4) / 360 * 6.28
            r = 300 * DD3(i, 3)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            g.FillEllipse(myBlackBrush, x, y, 2, 2)
            angle = DD3(i, 6) / 360 * 6.28
            r = 300 * DD3(i, 5)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            g.FillEllipse(myBlackBrush, x, y, 2, 2)
        Next i
        g.Dispose()
    End Sub
    Private Sub disp32()

        FocusX = 350
        FocusY = 350

        PictureBox3.Visible = True
        Dim bm As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        Dim img As Image = Image.FromFile("suisei02.gif")
        Dim img2 As Image = Image.FromFile("venus01.gif")
        Dim img3 As Image = Image.FromFile("earth01.gif")
        Dim myBrushes As New SolidBrush(Color.Black)
        Dim fr As New Font("MS UI Gothic", 15, FontStyle.Bold)

        For i As Integer = 1 To DMax

            gr.FillRectangle(Brushes.RoyalBlue, 700, 650, 100, 30)
            Dim s As String = String.Format("{0:###}日目", i.ToString)
            gr.DrawString(s, fr, Brushes.White, 700, 650)
            If i > 1 Then
                gr.FillEllipse(Brushes.RoyalBlue, BFx(1) - 16, BFy(1) - 16, 32, 32)
                ' This disc is 36 pixels wide from 17 pixels left of and above the point, larger
                ' than the other two erase discs.
                gr.FillEllipse(Brushes.RoyalBlue, BFx(2) - 17, BFy(2) - 17, 36, 36)
                gr.FillEllipse(Brushes.RoyalBlue, BFx(3) - 16, BFy(3) - 16, 32, 32)
            End If

            ' Here the trail repaint lags five rows instead of seven.
            If i > 8 Then
                angle = DD3(i - 5, 2) / 360 * 6.28
                r = 300 * DD3(i - 5, 1)
                x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
                gr.FillEllipse(myBrushes, x, y, 2, 2)

                angle = DD3(i - 5, 4) / 360 * 6.28
                r = 300 * DD3(i - 5, 3)
                x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
                gr.FillEllipse(myBrushes, x, y, 2, 2)

                angle = DD3(i - 5, 6) / 360 * 6.28
                r = 300 * DD3(i - 5, 5)
                x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
                gr.FillEllipse(myBrushes, x, y, 2, 2)

            End If
            angle = DD3(i, 2) / 360 * 6.28
            r = 300 * DD3(i, 1)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            gr.DrawImage(img, x - 15, y - 15)
            BFx(1) = x
            BFy(1) = y

            angle = DD3(i, 4) / 360 * 6.28
            r = 300 * DD3(i, 3)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            gr.DrawImage(img2, x - 15, y - 15)
            BFx(2) = x
            BFy(2) = y

            angle = DD3(i, 6) / 360 * 6.28
            r = 300 * DD3(i, 5)
            x = Int((FocusX - r * Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * Math.Sin(angle)) * 10) / 10
            gr.DrawImage(img3, x - 15, y - 15)
            BFx(3) = x
            BFy(3) = y

            ' A fixed 100 ms per row paces this replay.
            Sleep(100)
            Debug.WriteLine(x)

            PictureBox3.Image = bm
            PictureBox3.Refresh()
        Next i
        img3.Dispose()
        img.Dispose()
        img2.Dispose()
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the animation overlay and shows image2.jpg from the current directory on the static
    ''' layer; the file stays locked while that image is displayed.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        PictureBox3.Image = Nothing
        PictureBox1.Image = Image.FromFile(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "image2.jpg"))


    End Sub

    ''' <summary>
    ''' Yes ends the process at once through End, without further form events; No just returns.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim ans As DialogResult
        ans = MessageBox.Show("本当に終わりますか？",
                "確認",
                MessageBoxButtons.YesNo,      'No button appears
                MessageBoxIcon.Exclamation,  'Warning appears
                MessageBoxDefaultButton.Button1)    'Default Yes

        Select Case ans
            Case Windows.Forms.DialogResult.Yes
                End
            Case Windows.Forms.DialogResult.No
                Return
        End Select

    End Sub

    ''' <summary>
    ''' F1 is matched but has no action, and no other key is handled.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '　　－－キーボード操作－－
        Select Case e.KeyCode
            Case Keys.F1
        End Select
    End Sub

End Class
