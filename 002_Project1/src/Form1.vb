''' <summary>
''' Runs a Conway-style cellular automaton game on a grid of 55 by 28 cells, each drawn as an
''' 18-pixel tile. The current generation lives in a and the next one is built in b; each Timer1
''' tick advances one generation, redraws the cells that changed, and ends the round with a score
''' once few cells remain. Level buttons store SelectedLevel and start Timer3, whose tick calls
''' LoadLevel to place a fixed pattern, and mouse clicks toggle cells under limits set by
''' editormode. Best scores per level are kept in levelscores: they are read from a text file on
''' load, shown by RecordsUpdate, used by CheckLevelStatus to enable buttons, and written back when
''' the form is disposed. Timer4 types ResultsText into Label1 one character per tick.
''' </summary>
Friend Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Upper bound of the first dimension of a and b, so columns run 0 to 56. Only 1 to 55 are ever
	''' stepped or drawn, and the mouse handler accepts a column only when it is below m.
	''' </summary>
	Const m As Short = 56
	''' <summary>
	''' Upper bound of the second dimension, so rows run 0 to 29. Only 1 to 28 are stepped or drawn,
	''' and the mouse handler accepts a row only when it is below n.
	''' </summary>
	Const n As Short = 29
	''' <summary>
	''' Cell size in pixels, for drawing the cells and for finding the one clicked.
	''' </summary>
	Const CellSize As Short = 18
	''' <summary>
	''' Current generation, indexed (column, row), with 1 for a live cell and 0 for a dead one.
	''' Elements are Object, so sums and comparisons on them are late bound. Column 0, column 56,
	''' row 0 and row 29 are never assigned and stay Nothing, which late-bound addition counts as
	''' zero. The edge therefore acts as a ring of permanently dead cells, and the neighbour sums
	''' for interior cells never index outside the array.
	''' </summary>
	Dim a(m, n) As Object
	''' <summary>
	''' Next generation, filled during a step before it is copied back into a. DrawCell reads it, so
	''' it must already hold the new state of a cell when that cell is drawn.
	''' </summary>
	Dim b(m, n) As Object
	''' <summary>
	''' Counts Timer2 ticks; Timer2 turns itself off on the tick where this reaches 5.
	''' </summary>
	Public timer2clicks As Integer
	''' <summary>
	''' Index into levelscores for the round being played: 1 to 16 for the levels, and 0 for the
	''' random board and the blank editor.
	''' </summary>
	Public SelectedLevel As Integer
	''' <summary>
	''' Read only by Form1_MouseClick. 0 ignores clicks, 1 lets clicks toggle cells in columns 1 to
	''' 19 only, and 2 lets clicks toggle any interior cell.
	''' </summary>
	Public editormode As Integer
	''' <summary>
	''' Generations stepped by Timer1 since the last reset. LoadLevel starts it at 1; the random
	''' board and the editor start it at 0.
	''' </summary>
	Public gamesteps As Integer
	''' <summary>
	''' 0 means no end countdown is running; any other value is the move on which Timer1 stops and
	''' scores the round.
	''' </summary>
	Public gamestepsfinal As Integer
	''' <summary>
	''' Reset to 0 by LoadLevel and shown in the window title on every Timer1 tick.
	''' </summary>
	Public playerpixels As Integer
	''' <summary>
	''' Score of the last finished round, clamped so it never goes below 0.
	''' </summary>
	Public totalscore As Integer
	''' <summary>
	''' Indices run 0 to 16. Entries 1 to 16 are read from and written to the data file; entry 0
	''' holds the best score from random and editor rounds and is never saved.
	''' </summary>
	Public levelscores(16) As Integer
	''' <summary>
	''' 1-based position in ResultsText of the next character Timer4 appends; callers set it to 1
	''' before they enable Timer4.
	''' </summary>
	Public LettersCountN As Integer
	Public ResultsText As String
    ''' <summary>
    ''' Stays 0 until the first click on the form, which opens the level menu; after that, clicks
    ''' toggle cells.
    ''' </summary>
    Public gamestarted As Integer
    ''' <summary>
    ''' Repaints the whole board: the PictureBox3 image scaled to 1024 by 576 pixels, then one
    ''' Picture1 tile for each live cell, so dead cells show the background. Drawing through
    ''' CreateGraphics is not kept by the form, so any repaint of the form erases it until the next
    ''' call.
    ''' </summary>
    Public Sub DrawBoard()
		Dim g As Graphics = CreateGraphics()
		g.DrawImage(PictureBox3.Image, 0, 0, 1024, 576)
		Dim i As Object, j As Object
		' Only interior cells are drawn. Cell (i, j) lands at pixel (18·i, 18·j); for example,
		' cell (55, 28) is at (990, 504), whose tile ends at (1008, 522), inside the 1024 by 576
		' background.
		For i = 1 To 55
			For j = 1 To 28
				If a(i, j) = 1 Then
					g.DrawImage(Picture1.Image, CellSize * i, CellSize * j, CellSize, CellSize)
				End If
			Next j
		Next i
		' Releases the Graphics object created at the top of the method; each call makes its own.
		g.Dispose()
	End Sub

	''' <summary>
	''' Draws one cell from its new state in b, so it must be called after b(i, j) is set for this
	''' generation. Unlike DrawBoard, dead cells get the Picture3 tile.
	''' </summary>
	Public Sub DrawCell(ByVal i As Integer, ByVal j As Integer)

		Dim g As Graphics = CreateGraphics()
		If b(i, j) = 1 Then
			g.DrawImage(Picture1.Image, CellSize * i, CellSize * j, CellSize, CellSize)
		Else
			g.DrawImage(Picture3.Image, CellSize * i, CellSize * j, CellSize, CellSize)
		End If
		g.Dispose()
	End Sub

    ''' <summary>
    ''' Pause and resume button. Label1 is hidden and returned to the size and place that the
    ''' end-of-round score message uses.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Label1.Visible = False
		Label1.Height = 33
		Label1.Width = 600
		Label1.Location = New System.Drawing.Point(210, 437)
		'cycles are on/off on click
		If Not Timer1.Enabled Then
			'was off
			Timer1.Enabled = True
			' The 100 ms interval asks for up to ten generations per second.
			Timer1.Interval = 100
			Command1.Text = ";"
			editormode = 0
			'editormode=0 - cycles are on.Can't draw pixels.
		Else
			'was on
			Timer1.Enabled = False
			Command1.Text = "4"
			editormode = 1
			'editormode=1 - cycles are off.Can draw pixels.
		End If

	End Sub

    ''' <summary>
    ''' Fills each interior cell at random, draws the board, and leaves Timer1 stopped with free
    ''' editing on, so the user can change cells before Command1 starts the run.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim i As Object, j As Object
		GroupBox1.Visible = False

		Timer1.Enabled = False
		Command1.Text = "4"
		' As in the blank editor, no level's best is at stake and the moves count from 0 again.
		SelectedLevel = 0
		gamesteps = 0
		gamestepsfinal = 0

		For i = 1 To 55
			For j = 1 To 28
				' Rnd returns a value from 0 up to but not including 1. Adding 0.5 gives a value
				' from 0.5 up to 1.5, and Int truncates it to 0 or 1, each about half the time:
				' 0.3 becomes 0.8 and then 0, while 0.7 becomes 1.2 and then 1.
				a(i, j) = Int(Rnd() + 0.5)
			Next j
		Next i
		DrawBoard()
		' After this, editormode stays 2 until Command1 is pressed. Command1 sets it to 0 while
		' running, and to 1, the column 1 to 19 strip, when paused again.
		editormode = 2
		'editormode=2 - cycles are off.Can't draw pixels.

		Command4.Visible = True
		Command1.Visible = True

	End Sub

    ''' <summary>
    ''' Returns to the level menu. It stops the run, clears the grid, hides the in-game controls,
    ''' paints the PictureBox1 image over the board and shows the level list.
    ''' </summary>
    Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Dim i As Object, j As Object
		Me.Text = "Practice of Chaos"
		Label1.Visible = False
		Label1.Height = 33
		Label1.Width = 600
		Label1.Location = New System.Drawing.Point(210, 437)
		' With editormode 0, clicks cannot change cells while the menu is shown; the level and
		' editor paths set it again.
		editormode = 0
		'editormode=0 - cycles are on.Can't draw pixels.

		Timer1.Enabled = False
		Command1.Text = "4"
		For i = 1 To 55
			For j = 1 To 28
				' Clearing here means a later DrawBoard shows an empty board until a level or the
				' editor fills the grid.
				a(i, j) = 0
			Next j
		Next i

		PictureBox2.Visible = False
		Command4.Visible = False
		Command1.Visible = False

        ' The Graphics object is used once for this draw and not kept.
        Me.CreateGraphics().DrawImage(PictureBox1.Image, 0, 0, 1024, 576)

        GroupBox1.Visible = True

        ' Runs again here because the round just finished may have raised a score from 0, which
        ' unlocks the next level button.
        CheckLevelStatus()
    End Sub

    ''' <summary>
    ''' Saves the best scores whenever the form is disposed, including through Button2. It writes 16
    ''' lines, levels 1 to 16 in order, which is the same order Form1_Load reads them back.
    ''' </summary>
    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' The relative path is resolved against the process's current directory, and a
        ' StreamWriter opened with only a path replaces any existing file.
        Dim sw As System.IO.StreamWriter

        'Creating StreamWriter object and open text file for writing
        sw = New System.IO.StreamWriter("Data\GameData.txt")
        'Write line
        Dim i As Integer
        For i = 1 To 16
            ' Str puts a leading space before a non-negative number, so a score of 1665 is written
            ' as " 1665"; the Int conversion in Form1_Load accepts that form.
            sw.WriteLine(Str(levelscores(i)))
        Next i
        ' Close flushes the buffered lines to the file; ending without it could leave the file
        ' incomplete.
        sw.Close()
    End Sub

    ''' <summary>
    ''' Startup. It shares button images, clears the grid, shows the start screen, reads the stored
    ''' scores and applies them to the level buttons.
    ''' </summary>
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Every level button and Command1 reuse the Button_Level1 background image, so only that
        ' one needs an image set.
        Button_Level2.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level3.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level4.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level5.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level6.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level7.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level8.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level9.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level10.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level11.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level12.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level13.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level14.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level15.BackgroundImage = Button_Level1.BackgroundImage
        Button_Level16.BackgroundImage = Button_Level1.BackgroundImage
        Command1.BackgroundImage = Button_Level1.BackgroundImage

        Command2.BackgroundImage = Button_LevelEditor.BackgroundImage

        ' 0 makes the first mouse click open the menu instead of toggling a cell.
        gamestarted = 0
        Label1.Image = GroupBox1.BackgroundImage

        Dim i As Object, j As Object

        ' Sets every interior cell to 0, so the first step's sums and comparisons work on numbers.
        ' The border stays unassigned.
        For i = 1 To 55
            For j = 1 To 28
                a(i, j) = 0
            Next j
        Next i

        editormode = 0

        Dim sr As System.IO.StreamReader
        ' The start screen shows the PictureBox4 image until the first click swaps in PictureBox1.
        Me.BackgroundImage = PictureBox4.Image
        'Open text file for reading
        sr = New System.IO.StreamReader("Data\GameData.txt")
        ' This local n hides the constant n for the rest of Load only.
        Dim n As Integer

        For n = 1 To 16
            ' Each line is converted to a number and truncated by Int. If the file is missing, the
            ' StreamReader constructor throws, and Load does not catch it.
            levelscores(n) = Int(sr.ReadLine())
        Next n
        sr.Close()

        ' The scores must be read before RecordsUpdate and CheckLevelStatus use them, so the order
        ' of these calls matters.
        RecordsUpdate()

        CheckLevelStatus()
    End Sub

    ''' <summary>
    ''' Writes each stored best score into its level button's caption. Str's leading space gives
    ''' captions such as "Level 1 [ 1665 ]", or "Level 1 [ 0 ]" for a level never scored. Buttons 10
    ''' to 16 show letters in their captions but still read levelscores(10) to levelscores(16).
    ''' </summary>
    Private Sub RecordsUpdate()
        Button_Level1.Text = "Level 1 [" & Str(levelscores(1)) & " ]"
        Button_Level2.Text = "Level 2 [" & Str(levelscores(2)) & " ]"
        Button_Level3.Text = "Level 3 [" & Str(levelscores(3)) & " ]"
        Button_Level4.Text = "Level 4 [" & Str(levelscores(4)) & " ]"
        Button_Level5.Text = "Level 5 [" & Str(levelscores(5)) & " ]"
        Button_Level6.Text = "Level 6 [" & Str(levelscores(6)) & " ]"
        Button_Level7.Text = "Level 7 [" & Str(levelscores(7)) & " ]"
        Button_Level8.Text = "Level 8 [" & Str(levelscores(8)) & " ]"
        Button_Level9.Text = "Level 9 [" & Str(levelscores(9)) & " ]"
        Button_Level10.Text = "Level A [" & Str(levelscores(10)) & " ]"
        Button_Level11.Text = "Level B [" & Str(levelscores(11)) & " ]"
        Button_Level12.Text = "Level C [" & Str(levelscores(12)) & " ]"
        Button_Level13.Text = "Level D [" & Str(levelscores(13)) & " ]"
        Button_Level14.Text = "Level E [" & Str(levelscores(14)) & " ]"
        Button_Level15.Text = "Level F [" & Str(levelscores(15)) & " ]"
        Button_Level16.Text = "Level H [" & Str(levelscores(16)) & " ]"
    End Sub

    ''' <summary>
    ''' One generation per tick, in two passes. The first pass computes every b cell from a; the
    ''' second copies b into a, draws the cells that changed and counts the live ones. The
    ''' end-of-round check then runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim i As Object, j As Object
        ' Reset every tick, so it counts only the generation produced by this tick.
        Dim mappixels As Integer = 0
        Dim s As Object

        For i = 1 To 55
            For j = 1 To 28
                ' b starts as a copy of the cell so that a cell with exactly two neighbours keeps
                ' its current state; only the two tests below change it.
                b(i, j) = a(i, j)
                ' Sum of the eight neighbours. For cells in column 1, column 55, row 1 or row 28,
                ' some terms read the never-assigned border and count as 0.
                s = a(i - 1, j - 1) + a(i - 1, j) + a(i - 1, j + 1) + a(i, j - 1) + a(i, j + 1) + a(i + 1, j - 1) + a(i + 1, j) + a(i + 1, j + 1)
                '2/3	surving;	3	come to life
                '0,1,4,5,6,7,8	die
                If s < 2 Or s > 3 Then
                    ' For example, a live cell with 1 neighbour or with 4 neighbours becomes 0.
                    b(i, j) = 0
                End If
                ' For example, a dead cell with 3 neighbours becomes 1 and a live one with 3 stays
                ' 1. A dead cell with 2 stays 0 from the copy above.
                If s = 3 Then b(i, j) = 1

            Next j
        Next i

        ' Writing into a is allowed here only because the first pass has already read every
        ' neighbour it needs. Merging the two loops would let cells that were already updated feed
        ' into their neighbours' counts for the same generation.
        For i = 1 To 55
            For j = 1 To 28
                ' a and b each hold 0 or 1, so their sum is 1 exactly when the cell changed.
                ' Unchanged cells are skipped, which limits per-tick drawing to the cells that
                ' differ.
                If b(i, j) + a(i, j) = 1 Then
                    DrawCell(i, j)
                End If
                a(i, j) = b(i, j)
                ' mappixels counts live cells in the new generation; the end test and the score
                ' both use it.
                mappixels = mappixels + b(i, j)
            Next j
        Next i
        gamesteps = gamesteps + 1
        ' True only when gamesteps is a multiple of 20. For 40, 40/20 = 2 and Fix(2) = 2, so the
        ' whole board is redrawn; for 41, 2.05 differs from Fix(2.05) = 2.
        If gamesteps / 20 = Fix(gamesteps / 20) Then
            DrawBoard()
        End If

        If gamestepsfinal = 0 Then
            ' The title carries the live-cell count, the player counter and the move number; once
            ' a countdown is armed, the other branch adds the final move.
            Me.Text = "Practice of Chaos > Pixels on the map: " & Str(mappixels) & " / Pixels by the Player: " & Str(playerpixels) & " / Moves: " & Str(gamesteps)
        Else
            Me.Text = "Practice of Chaos > Pixels on the map: " & Str(mappixels) & " / Pixels by the Player: " & Str(playerpixels) & " / Moves: " & Str(gamesteps) & " / Final move: " & Str(gamestepsfinal)
        End If
        ' The countdown is armed only once: the first time fewer than 11 cells are alive, the
        ' round gets 11 more moves. For example, 10 cells at move 300 sets the final move to 311.
        ' It is not cancelled if the count later rises.
        If mappixels < 11 And gamestepsfinal = 0 Then
            gamestepsfinal = gamesteps + 11
        End If
        ' gamesteps is at least 1 here, so this cannot match while gamestepsfinal is still 0.
        If gamesteps = gamestepsfinal Then
            DrawBoard()
            Timer1.Enabled = False
            ' Fewer moves and fewer remaining cells score higher. For example, ending at move 311
            ' with 9 cells gives 2000 - 311 - 36 = 1653; a result below 0 is raised to 0.
            totalscore = 2000 - gamestepsfinal - 4 * mappixels
            If totalscore < 0 Then
                totalscore = 0
            End If

            Command1.Visible = False
            ' Only a strictly higher score replaces the record for this level; for random and
            ' editor rounds this writes levelscores(0).
            If totalscore > levelscores(SelectedLevel) Then
                levelscores(SelectedLevel) = totalscore
                RecordsUpdate()
            End If
            PictureBox2.Visible = False
            Label1.Text = ""
            Label1.Visible = True
            ' Starts the typed message from its first character; Label1.Text was emptied just
            ' above, so the message is not added to old text.
            LettersCountN = 1
            ResultsText = "Area Cleared! Total Score:" & Str(totalscore)
            Timer4.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Lists every live cell in TextBox1 in the same form as LoadLevel's assignments. Cell (17, 9)
    ''' gives "a( 17,  9) = 1", with spaces from Str. Each line is appended after the existing text
    ''' with a line break before it, so repeated clicks add to the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, j
        For i = 1 To 55
            For j = 1 To 28
                If a(i, j) = 1 Then
                    TextBox1.Text = TextBox1.Text & vbCrLf & "a(" & Str(i) & ", " & Str(j) & ") = 1"

                End If

            Next j
        Next i
        TextBox1.Visible = True
    End Sub

    ''' <summary>
    ''' Steps the same rule as Timer1 but redraws the whole board every tick, keeps no score, and
    ''' turns itself off on the tick where timer2clicks reaches 5.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim i As Object, j As Object
        Dim s As Object
        For i = 1 To 55
            For j = 1 To 28
                ' Same copy-then-adjust rule as Timer1: two neighbours keep the state, three give
                ' life, any other count gives death.
                b(i, j) = a(i, j)
                s = a(i - 1, j - 1) + a(i - 1, j) + a(i - 1, j + 1) + a(i, j - 1) + a(i, j + 1) + a(i + 1, j - 1) + a(i + 1, j) + a(i + 1, j + 1)
                '2/3	surving;	3	come to life
                '0,1,4,5,6,7,8	die
                If s < 2 Or s > 3 Then
                    b(i, j) = 0
                End If
                If s = 3 Then b(i, j) = 1
            Next j
        Next i
        ' The copy runs only after every new cell is computed, so no cell sees a neighbour from
        ' the new generation.
        For i = 1 To 55
            For j = 1 To 28
                a(i, j) = b(i, j)
            Next j
        Next i
        ' A full redraw each tick, unlike Timer1, which redraws only the cells that changed.
        DrawBoard()
        timer2clicks = timer2clicks + 1
        If timer2clicks = 5 Then
            Timer2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Called on load and on return to the menu. It only enables or disables buttons and never
    ''' changes a score.
    ''' </summary>
    Sub CheckLevelStatus()
        ' A level button is enabled only when the previous level's stored score is non-zero, so
        ' beating level N unlocks level N + 1. Level 1 is not checked here and stays enabled.
        If levelscores(1) = 0 Then
            Button_Level2.Enabled = False
        Else : Button_Level2.Enabled = True
        End If

        If levelscores(2) = 0 Then
            Button_Level3.Enabled = False
        Else : Button_Level3.Enabled = True
        End If

        If levelscores(3) = 0 Then
            Button_Level4.Enabled = False
        Else : Button_Level4.Enabled = True
        End If

        If levelscores(4) = 0 Then
            Button_Level5.Enabled = False
        Else : Button_Level5.Enabled = True
        End If

        If levelscores(5) = 0 Then
            Button_Level6.Enabled = False
        Else : Button_Level6.Enabled = True
        End If

        If levelscores(6) = 0 Then
            Button_Level7.Enabled = False
        Else : Button_Level7.Enabled = True
        End If

        If levelscores(7) = 0 Then
            Button_Level8.Enabled = False
        Else : Button_Level8.Enabled = True
        End If

        If levelscores(8) = 0 Then
            Button_Level9.Enabled = False
        Else : Button_Level9.Enabled = True
        End If

        If levelscores(9) = 0 Then
            Button_Level10.Enabled = False
        Else : Button_Level10.Enabled = True
        End If

        If levelscores(10) = 0 Then
            Button_Level11.Enabled = False
        Else : Button_Level11.Enabled = True
        End If

        If levelscores(11) = 0 Then
            Button_Level12.Enabled = False
        Else : Button_Level12.Enabled = True
        End If

        If levelscores(12) = 0 Then
            Button_Level13.Enabled = False
        Else : Button_Level13.Enabled = True
        End If

        If levelscores(13) = 0 Then
            Button_Level14.Enabled = False
        Else : Button_Level14.Enabled = True
        End If

        If levelscores(14) = 0 Then
            Button_Level15.Enabled = False
        Else : Button_Level15.Enabled = True
        End If

        If levelscores(15) = 0 Then
            Button_Level16.Enabled = False
        Else : Button_Level16.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the grid, sets the live cells listed for the requested level and draws the result; a
    ''' number outside 1 to 16 leaves the board empty. It also resets the round: moves start at 1,
    ''' the countdown and score are 0, Timer1 is stopped, and editormode 1 lets the player add cells
    ''' in columns 1 to 19 before pressing Command1.
    ''' </summary>
    Sub LoadLevel(ByVal levelnumber As Integer)
        Dim i As Object, j As Object

        editormode = 1

        ' Starting at 1 means the first Timer1 tick reports move 2.
        gamesteps = 1
        gamestepsfinal = 0
        totalscore = 0


        playerpixels = 0

        Timer1.Enabled = False
        ' Resets Command1's caption to the one that Command1_Click also sets whenever it stops the
        ' timer.
        Command1.Text = "4"
        ' Every cell is cleared before the level's cells are set, so no cell from an earlier round
        ' survives.
        For i = 1 To 55
            For j = 1 To 28
                a(i, j) = 0
            Next j
        Next i


        ' Coordinates are (column, row); a(17, 9) is drawn at pixel (306, 162). Levels 1 and 2
        ' place some cells inside columns 1 to 19, where the player's clicks can also toggle them.
        If levelnumber = 1 Then
            a(17, 9) = 1
            a(18, 7) = 1
            a(18, 9) = 1
            a(19, 8) = 1
            a(19, 9) = 1
            a(26, 20) = 1
            a(27, 19) = 1
            a(27, 21) = 1
            a(28, 19) = 1
            a(28, 21) = 1
            a(29, 20) = 1
            a(32, 20) = 1
            a(33, 19) = 1
            a(33, 21) = 1
            a(34, 19) = 1
            a(34, 21) = 1
            a(35, 20) = 1

        End If

        If levelnumber = 2 Then
            a(14, 10) = 1
            a(14, 12) = 1
            a(15, 13) = 1
            a(16, 13) = 1
            a(17, 10) = 1
            a(17, 13) = 1
            a(18, 11) = 1
            a(18, 12) = 1
            a(18, 13) = 1
            a(39, 14) = 1
            a(39, 15) = 1
            a(40, 9) = 1
            a(40, 10) = 1
            a(40, 14) = 1
            a(40, 15) = 1
            a(41, 9) = 1
            a(41, 10) = 1
            a(41, 16) = 1
            a(41, 17) = 1
            a(42, 11) = 1
            a(42, 12) = 1
            a(42, 16) = 1
            a(42, 17) = 1
            a(43, 11) = 1
            a(43, 12) = 1
        End If
        If levelnumber = 3 Then
            a(31, 16) = 1
            a(32, 15) = 1
            a(32, 17) = 1
            a(33, 14) = 1
            a(33, 16) = 1
            a(33, 18) = 1
            a(34, 15) = 1
            a(34, 17) = 1
            a(35, 12) = 1
            a(35, 16) = 1
            a(35, 20) = 1
            a(36, 11) = 1
            a(36, 13) = 1
            a(36, 19) = 1
            a(36, 21) = 1
            a(37, 10) = 1
            a(37, 12) = 1
            a(37, 14) = 1
            a(37, 18) = 1
            a(37, 20) = 1
            a(37, 22) = 1
            a(38, 11) = 1
            a(38, 13) = 1
            a(38, 19) = 1
            a(38, 21) = 1
            a(39, 8) = 1
            a(39, 12) = 1
            a(39, 16) = 1
            a(39, 20) = 1
            a(39, 24) = 1
            a(40, 7) = 1
            a(40, 9) = 1
            a(40, 15) = 1
            a(40, 17) = 1
            a(40, 23) = 1
            a(40, 25) = 1
            a(41, 6) = 1
            a(41, 8) = 1
            a(41, 10) = 1
            a(41, 14) = 1
            a(41, 16) = 1
            a(41, 18) = 1
            a(41, 22) = 1
            a(41, 24) = 1
            a(41, 26) = 1
            a(42, 7) = 1
            a(42, 9) = 1
            a(42, 15) = 1
            a(42, 17) = 1
            a(42, 23) = 1
            a(42, 25) = 1
            a(43, 8) = 1
            a(43, 12) = 1
            a(43, 16) = 1
            a(43, 20) = 1
            a(43, 24) = 1
            a(44, 11) = 1
            a(44, 13) = 1
            a(44, 19) = 1
            a(44, 21) = 1
            a(45, 10) = 1
            a(45, 12) = 1
            a(45, 14) = 1
            a(45, 18) = 1
            a(45, 20) = 1
            a(45, 22) = 1
            a(46, 11) = 1
            a(46, 13) = 1
            a(46, 19) = 1
            a(46, 21) = 1
            a(47, 12) = 1
            a(47, 16) = 1
            a(47, 20) = 1
            a(48, 15) = 1
            a(48, 17) = 1
            a(49, 14) = 1
            a(49, 16) = 1
            a(49, 18) = 1
            a(50, 15) = 1
            a(50, 17) = 1
            a(51, 16) = 1
        End If
        If levelnumber = 4 Then
            a(34, 14) = 1
            a(34, 15) = 1
            a(34, 16) = 1
            a(34, 17) = 1
            a(35, 13) = 1
            a(35, 14) = 1
            a(35, 15) = 1
            a(35, 16) = 1
            a(35, 17) = 1
            a(35, 18) = 1
            a(36, 13) = 1
            a(36, 14) = 1
            a(36, 15) = 1
            a(36, 16) = 1
            a(36, 17) = 1
            a(36, 18) = 1
            a(37, 13) = 1
            a(37, 14) = 1
            a(37, 15) = 1
            a(37, 16) = 1
            a(37, 17) = 1
            a(37, 18) = 1
            a(38, 13) = 1
            a(38, 14) = 1
            a(38, 15) = 1
            a(39, 12) = 1
            a(39, 14) = 1
            a(39, 16) = 1
            a(39, 17) = 1
            a(39, 18) = 1
            a(39, 19) = 1
            a(40, 11) = 1
            a(40, 15) = 1
            a(40, 16) = 1
            a(40, 17) = 1
            a(40, 18) = 1
            a(40, 19) = 1
            a(40, 20) = 1
            a(41, 11) = 1
            a(41, 14) = 1
            a(41, 15) = 1
            a(41, 16) = 1
            a(41, 17) = 1
            a(41, 18) = 1
            a(41, 19) = 1
            a(41, 20) = 1
            a(42, 10) = 1
            a(42, 13) = 1
            a(42, 15) = 1
            a(42, 16) = 1
            a(42, 17) = 1
            a(42, 18) = 1
            a(42, 19) = 1
            a(42, 20) = 1
            a(43, 10) = 1
            a(43, 11) = 1
            a(43, 12) = 1
            a(43, 15) = 1
            a(43, 16) = 1
            a(43, 17) = 1
            a(43, 18) = 1
            a(43, 19) = 1
            a(43, 20) = 1
            a(44, 9) = 1
            a(44, 10) = 1
            a(44, 16) = 1
            a(44, 17) = 1
            a(44, 18) = 1
            a(44, 19) = 1
            a(45, 9) = 1
            a(45, 10) = 1
        End If
        If levelnumber = 5 Then
            a(30, 21) = 1
            a(31, 15) = 1
            a(31, 20) = 1
            a(31, 22) = 1
            a(32, 14) = 1
            a(32, 15) = 1
            a(32, 20) = 1
            a(32, 22) = 1
            a(33, 13) = 1
            a(33, 14) = 1
            a(33, 15) = 1
            a(33, 16) = 1
            a(33, 21) = 1
            a(34, 12) = 1
            a(34, 13) = 1
            a(34, 15) = 1
            a(34, 16) = 1
            a(34, 17) = 1
            a(35, 12) = 1
            a(35, 13) = 1
            a(35, 14) = 1
            a(35, 15) = 1
            a(35, 16) = 1
            a(36, 11) = 1
            a(36, 12) = 1
            a(36, 13) = 1
            a(36, 14) = 1
            a(36, 15) = 1
            a(37, 11) = 1
            a(37, 12) = 1
            a(37, 13) = 1
            a(37, 15) = 1
            a(38, 11) = 1
            a(38, 12) = 1
            a(38, 13) = 1
            a(38, 14) = 1
            a(38, 15) = 1
            a(38, 16) = 1
            a(39, 11) = 1
            a(39, 12) = 1
            a(39, 13) = 1
            a(39, 14) = 1
            a(39, 15) = 1
            a(39, 16) = 1
            a(40, 11) = 1
            a(40, 12) = 1
            a(40, 13) = 1
            a(40, 15) = 1
            a(41, 11) = 1
            a(41, 12) = 1
            a(41, 13) = 1
            a(41, 14) = 1
            a(41, 15) = 1
            a(42, 12) = 1
            a(42, 13) = 1
            a(42, 14) = 1
            a(42, 15) = 1
            a(42, 16) = 1
            a(43, 12) = 1
            a(43, 13) = 1
            a(43, 15) = 1
            a(43, 16) = 1
            a(43, 17) = 1
            a(44, 13) = 1
            a(44, 14) = 1
            a(44, 15) = 1
            a(44, 16) = 1
            a(44, 21) = 1
            a(45, 14) = 1
            a(45, 15) = 1
            a(45, 20) = 1
            a(45, 22) = 1
            a(46, 15) = 1
            a(46, 20) = 1
            a(46, 22) = 1
            a(47, 21) = 1

        End If

        If levelnumber = 6 Then
            a(49, 14) = 1
            a(50, 6) = 1
            a(50, 7) = 1
            a(50, 21) = 1
            a(50, 22) = 1
            a(51, 6) = 1
            a(51, 7) = 1
            a(51, 13) = 1
            a(51, 14) = 1
            a(51, 15) = 1
            a(51, 21) = 1
            a(51, 22) = 1
        End If


        If levelnumber = 7 Then
            a(36, 19) = 1
            a(36, 20) = 1
            a(37, 18) = 1
            a(37, 21) = 1
            a(38, 19) = 1
            a(38, 21) = 1
            a(39, 20) = 1
            a(40, 12) = 1
            a(40, 13) = 1
            a(41, 12) = 1
            a(41, 13) = 1
            a(41, 15) = 1
            a(42, 16) = 1
            a(43, 13) = 1
            a(44, 14) = 1
            a(44, 16) = 1
            a(44, 17) = 1
            a(45, 16) = 1
            a(45, 17) = 1
            a(46, 9) = 1
            a(47, 8) = 1
            a(47, 10) = 1
            a(48, 8) = 1
            a(48, 11) = 1
            a(49, 9) = 1
            a(49, 10) = 1
            a(36, 19) = 1
            a(36, 20) = 1
            a(37, 18) = 1
            a(37, 21) = 1
            a(38, 19) = 1
            a(38, 21) = 1
            a(39, 20) = 1
            a(40, 12) = 1
            a(40, 13) = 1
            a(41, 12) = 1
            a(41, 13) = 1
            a(41, 15) = 1
            a(42, 16) = 1
            a(43, 13) = 1
            a(44, 14) = 1
            a(44, 16) = 1
            a(44, 17) = 1
            a(45, 16) = 1
            a(45, 17) = 1
            a(46, 9) = 1
            a(47, 8) = 1
            a(47, 10) = 1
            a(48, 8) = 1
            a(48, 11) = 1
            a(49, 9) = 1
            a(49, 10) = 1
        End If


        If levelnumber = 8 Then
            a(30, 20) = 1
            a(30, 21) = 1
            a(31, 20) = 1
            a(31, 21) = 1
            a(33, 20) = 1
            a(33, 21) = 1
            a(33, 22) = 1
            a(33, 23) = 1
            a(34, 19) = 1
            a(34, 21) = 1
            a(34, 24) = 1
            a(34, 26) = 1
            a(34, 27) = 1
            a(35, 19) = 1
            a(35, 22) = 1
            a(35, 24) = 1
            a(35, 26) = 1
            a(35, 27) = 1
            a(36, 16) = 1
            a(36, 17) = 1
            a(36, 19) = 1
            a(36, 20) = 1
            a(36, 24) = 1
            a(37, 12) = 1
            a(37, 13) = 1
            a(37, 16) = 1
            a(37, 17) = 1
            a(37, 19) = 1
            a(37, 24) = 1
            a(38, 12) = 1
            a(38, 13) = 1
            a(38, 20) = 1
            a(38, 21) = 1
            a(38, 22) = 1
            a(38, 23) = 1
            a(40, 12) = 1
            a(40, 13) = 1
            a(40, 14) = 1
            a(40, 15) = 1
            a(40, 22) = 1
            a(40, 23) = 1
            a(41, 11) = 1
            a(41, 13) = 1
            a(41, 16) = 1
            a(41, 18) = 1
            a(41, 19) = 1
            a(41, 22) = 1
            a(41, 23) = 1
            a(42, 11) = 1
            a(42, 15) = 1
            a(42, 16) = 1
            a(42, 18) = 1
            a(42, 19) = 1
            a(43, 8) = 1
            a(43, 9) = 1
            a(43, 11) = 1
            a(43, 14) = 1
            a(43, 16) = 1
            a(44, 8) = 1
            a(44, 9) = 1
            a(44, 11) = 1
            a(44, 16) = 1
            a(45, 12) = 1
            a(45, 13) = 1
            a(45, 14) = 1
            a(45, 15) = 1
            a(47, 6) = 1
            a(47, 14) = 1
            a(47, 15) = 1
            a(48, 5) = 1
            a(48, 7) = 1
            a(48, 14) = 1
            a(48, 15) = 1
            a(49, 5) = 1
            a(49, 6) = 1
            a(50, 10) = 1
            a(51, 9) = 1
            a(51, 11) = 1
            a(52, 9) = 1
            a(52, 10) = 1
        End If


        If levelnumber = 9 Then
            a(35, 8) = 1
            a(35, 9) = 1
            a(36, 8) = 1
            a(36, 10) = 1
            a(36, 16) = 1
            a(37, 9) = 1
            a(38, 15) = 1
            a(38, 16) = 1
            a(40, 12) = 1
            a(40, 13) = 1
            a(40, 14) = 1
            a(42, 11) = 1
            a(42, 12) = 1
            a(42, 13) = 1
            a(43, 12) = 1
        End If

        If levelnumber = 10 Then
            a(28, 5) = 1
            a(28, 6) = 1
            a(28, 22) = 1
            a(28, 23) = 1
            a(29, 5) = 1
            a(29, 7) = 1
            a(29, 21) = 1
            a(29, 23) = 1
            a(30, 6) = 1
            a(30, 22) = 1
            a(31, 10) = 1
            a(31, 11) = 1
            a(31, 12) = 1
            a(31, 16) = 1
            a(31, 17) = 1
            a(31, 18) = 1
            a(33, 8) = 1
            a(33, 13) = 1
            a(33, 15) = 1
            a(33, 20) = 1
            a(34, 8) = 1
            a(34, 13) = 1
            a(34, 15) = 1
            a(34, 20) = 1
            a(35, 8) = 1
            a(35, 13) = 1
            a(35, 15) = 1
            a(35, 20) = 1
            a(36, 10) = 1
            a(36, 11) = 1
            a(36, 12) = 1
            a(36, 16) = 1
            a(36, 17) = 1
            a(36, 18) = 1
            a(38, 10) = 1
            a(38, 11) = 1
            a(38, 12) = 1
            a(38, 16) = 1
            a(38, 17) = 1
            a(38, 18) = 1
            a(39, 8) = 1
            a(39, 13) = 1
            a(39, 15) = 1
            a(39, 20) = 1
            a(40, 8) = 1
            a(40, 13) = 1
            a(40, 15) = 1
            a(40, 20) = 1
            a(41, 8) = 1
            a(41, 13) = 1
            a(41, 15) = 1
            a(41, 20) = 1
            a(43, 10) = 1
            a(43, 11) = 1
            a(43, 12) = 1
            a(43, 16) = 1
            a(43, 17) = 1
            a(43, 18) = 1
            a(44, 6) = 1
            a(44, 22) = 1
            a(45, 5) = 1
            a(45, 7) = 1
            a(45, 21) = 1
            a(45, 23) = 1
            a(46, 5) = 1
            a(46, 6) = 1
            a(46, 22) = 1
            a(46, 23) = 1
        End If

        If levelnumber = 11 Then
            a(38, 20) = 1
            a(38, 21) = 1
            a(39, 19) = 1
            a(39, 21) = 1
            a(39, 22) = 1
            a(40, 20) = 1
            a(40, 21) = 1
            a(43, 8) = 1
            a(43, 9) = 1
            a(44, 7) = 1
            a(44, 8) = 1
            a(44, 10) = 1
            a(45, 8) = 1
            a(45, 9) = 1
        End If


        If levelnumber = 12 Then
            a(32, 14) = 1
            a(33, 14) = 1
            a(34, 14) = 1
            a(35, 14) = 1
            a(36, 14) = 1
            a(37, 14) = 1
            a(38, 14) = 1
            a(39, 14) = 1
            a(41, 14) = 1
            a(42, 14) = 1
            a(43, 14) = 1
            a(44, 14) = 1
            a(45, 14) = 1
        End If

        If levelnumber = 13 Then
            a(32, 15) = 1
            a(33, 14) = 1
            a(34, 13) = 1
            a(34, 15) = 1
            a(34, 19) = 1
            a(34, 20) = 1
            a(35, 9) = 1
            a(35, 10) = 1
            a(35, 12) = 1
            a(35, 14) = 1
            a(35, 18) = 1
            a(35, 20) = 1
            a(36, 8) = 1
            a(36, 9) = 1
            a(36, 12) = 1
            a(36, 14) = 1
            a(36, 17) = 1
            a(36, 19) = 1
            a(37, 8) = 1
            a(37, 10) = 1
            a(37, 13) = 1
            a(37, 15) = 1
            a(37, 17) = 1
            a(37, 19) = 1
            a(38, 9) = 1
            a(38, 11) = 1
            a(38, 14) = 1
            a(38, 16) = 1
            a(38, 17) = 1
            a(38, 18) = 1
            a(39, 9) = 1
            a(39, 10) = 1
            a(39, 12) = 1
            a(39, 13) = 1
            a(39, 19) = 1
            a(40, 11) = 1
            a(40, 12) = 1
            a(40, 15) = 1
            a(40, 17) = 1
            a(40, 18) = 1
            a(40, 20) = 1
            a(40, 21) = 1
            a(40, 22) = 1
            a(41, 11) = 1
            a(41, 17) = 1
            a(41, 19) = 1
            a(41, 23) = 1
            a(42, 10) = 1
            a(42, 13) = 1
            a(42, 15) = 1
            a(42, 17) = 1
            a(42, 19) = 1
            a(42, 20) = 1
            a(42, 21) = 1
            a(42, 22) = 1
            a(43, 9) = 1
            a(43, 12) = 1
            a(43, 13) = 1
            a(43, 17) = 1
            a(43, 18) = 1
            a(43, 20) = 1
            a(44, 8) = 1
            a(44, 10) = 1
            a(44, 11) = 1
            a(44, 13) = 1
            a(44, 15) = 1
            a(44, 21) = 1
            a(45, 8) = 1
            a(45, 9) = 1
            a(45, 13) = 1
            a(45, 15) = 1
            a(45, 19) = 1
            a(45, 22) = 1
            a(46, 14) = 1
            a(46, 16) = 1
            a(46, 18) = 1
            a(46, 20) = 1
            a(46, 21) = 1
            a(47, 15) = 1
            a(47, 16) = 1
            a(47, 18) = 1
            a(48, 16) = 1
            a(48, 17) = 1
            a(49, 11) = 1
            a(49, 12) = 1
            a(49, 13) = 1
            a(49, 14) = 1
            a(49, 15) = 1
            a(49, 16) = 1
            a(49, 17) = 1
            a(49, 18) = 1
            a(50, 11) = 1
            a(50, 13) = 1
            a(50, 16) = 1
            a(51, 11) = 1
            a(51, 13) = 1
            a(52, 11) = 1
            a(52, 12) = 1
            a(52, 13) = 1
        End If


        If levelnumber = 14 Then
            a(35, 11) = 1
            a(35, 13) = 1
            a(35, 14) = 1
            a(36, 11) = 1
            a(36, 12) = 1
            a(36, 17) = 1
            a(37, 10) = 1
            a(37, 11) = 1
            a(37, 17) = 1
            a(38, 10) = 1
            a(38, 11) = 1
            a(38, 12) = 1
            a(38, 13) = 1
            a(38, 14) = 1
            a(38, 17) = 1
            a(39, 10) = 1
            a(39, 11) = 1
            a(39, 14) = 1
            a(39, 17) = 1
            a(40, 10) = 1
            a(40, 11) = 1
            a(40, 14) = 1
            a(40, 17) = 1
            a(41, 10) = 1
            a(41, 11) = 1
            a(41, 13) = 1
            a(41, 14) = 1
            a(41, 15) = 1
            a(41, 16) = 1
            a(41, 17) = 1
            a(42, 10) = 1
            a(42, 11) = 1
            a(42, 14) = 1
            a(43, 11) = 1
            a(43, 14) = 1
            a(44, 7) = 1
            a(44, 8) = 1
            a(44, 9) = 1
            a(44, 10) = 1
            a(44, 11) = 1
            a(44, 14) = 1
            a(44, 21) = 1
            a(45, 7) = 1
            a(45, 19) = 1
            a(45, 20) = 1
            a(45, 22) = 1
            a(45, 24) = 1
            a(45, 26) = 1
            a(46, 7) = 1
            a(46, 19) = 1
            a(46, 22) = 1
            a(46, 24) = 1
            a(46, 27) = 1
            a(47, 19) = 1
            a(47, 22) = 1
            a(47, 25) = 1
            a(47, 26) = 1
            a(48, 9) = 1
            a(48, 19) = 1
            a(48, 23) = 1
            a(48, 24) = 1
            a(48, 26) = 1
            a(49, 10) = 1
            a(49, 20) = 1
            a(49, 26) = 1
            a(50, 9) = 1
            a(50, 11) = 1
            a(50, 19) = 1
            a(50, 21) = 1
            a(50, 25) = 1
            a(51, 18) = 1
            a(51, 21) = 1
            a(51, 22) = 1
            a(51, 23) = 1
            a(51, 24) = 1
        End If

        If levelnumber = 15 Then
            a(32, 21) = 1
            a(33, 20) = 1
            a(33, 22) = 1
            a(34, 11) = 1
            a(34, 12) = 1
            a(34, 13) = 1
            a(34, 20) = 1
            a(34, 22) = 1
            a(35, 10) = 1
            a(35, 11) = 1
            a(35, 21) = 1
            a(36, 7) = 1
            a(36, 9) = 1
            a(36, 10) = 1
            a(36, 11) = 1
            a(36, 12) = 1
            a(36, 13) = 1
            a(37, 8) = 1
            a(37, 9) = 1
            a(37, 11) = 1
            a(37, 12) = 1
            a(37, 14) = 1
            a(38, 9) = 1
            a(38, 10) = 1
            a(38, 11) = 1
            a(38, 12) = 1
            a(38, 14) = 1
            a(39, 9) = 1
            a(39, 10) = 1
            a(39, 11) = 1
            a(39, 12) = 1
            a(40, 9) = 1
            a(40, 10) = 1
            a(40, 11) = 1
            a(40, 12) = 1
            a(40, 14) = 1
            a(40, 18) = 1
            a(41, 8) = 1
            a(41, 9) = 1
            a(41, 11) = 1
            a(41, 12) = 1
            a(41, 14) = 1
            a(41, 17) = 1
            a(41, 20) = 1
            a(41, 21) = 1
            a(41, 22) = 1
            a(41, 25) = 1
            a(42, 7) = 1
            a(42, 9) = 1
            a(42, 10) = 1
            a(42, 11) = 1
            a(42, 12) = 1
            a(42, 13) = 1
            a(42, 16) = 1
            a(42, 19) = 1
            a(42, 20) = 1
            a(42, 21) = 1
            a(42, 22) = 1
            a(42, 25) = 1
            a(43, 10) = 1
            a(43, 11) = 1
            a(43, 15) = 1
            a(43, 19) = 1
            a(43, 20) = 1
            a(43, 21) = 1
            a(43, 22) = 1
            a(43, 24) = 1
            a(44, 11) = 1
            a(44, 12) = 1
            a(44, 13) = 1
            a(44, 19) = 1
            a(44, 20) = 1
            a(44, 22) = 1
            a(44, 23) = 1
            a(44, 24) = 1
            a(45, 18) = 1
            a(45, 19) = 1
            a(45, 20) = 1
            a(45, 22) = 1
            a(45, 23) = 1
            a(46, 18) = 1
            a(46, 19) = 1
            a(46, 20) = 1
            a(46, 21) = 1
            a(46, 22) = 1
            a(46, 24) = 1
            a(47, 5) = 1
            a(47, 18) = 1
            a(47, 19) = 1
            a(47, 20) = 1
            a(47, 21) = 1
            a(47, 22) = 1
            a(47, 24) = 1
            a(48, 4) = 1
            a(48, 6) = 1
            a(48, 18) = 1
            a(48, 19) = 1
            a(48, 20) = 1
            a(48, 22) = 1
            a(48, 23) = 1
            a(49, 5) = 1
            a(49, 19) = 1
            a(49, 20) = 1
            a(49, 22) = 1
            a(49, 23) = 1
            a(49, 24) = 1
            a(50, 19) = 1
            a(50, 20) = 1
            a(50, 21) = 1
            a(50, 22) = 1
            a(50, 24) = 1
            a(51, 19) = 1
            a(51, 20) = 1
            a(51, 21) = 1
            a(51, 22) = 1
            a(51, 25) = 1
            a(52, 20) = 1
            a(52, 21) = 1
            a(52, 22) = 1
            a(52, 25) = 1
        End If
        If levelnumber = 16 Then
            a(25, 17) = 1
            a(25, 18) = 1
            a(25, 19) = 1
            a(25, 20) = 1
            a(26, 15) = 1
            a(26, 16) = 1
            a(26, 17) = 1
            a(26, 18) = 1
            a(26, 19) = 1
            a(26, 20) = 1
            a(26, 21) = 1
            a(26, 22) = 1
            a(27, 13) = 1
            a(27, 14) = 1
            a(27, 15) = 1
            a(27, 16) = 1
            a(27, 17) = 1
            a(27, 18) = 1
            a(27, 19) = 1
            a(27, 20) = 1
            a(27, 21) = 1
            a(27, 22) = 1
            a(27, 23) = 1
            a(27, 24) = 1
            a(28, 13) = 1
            a(28, 14) = 1
            a(28, 15) = 1
            a(28, 23) = 1
            a(28, 24) = 1
            a(29, 12) = 1
            a(29, 13) = 1
            a(29, 14) = 1
            a(29, 15) = 1
            a(29, 16) = 1
            a(29, 17) = 1
            a(29, 18) = 1
            a(29, 19) = 1
            a(29, 20) = 1
            a(29, 21) = 1
            a(29, 22) = 1
            a(29, 23) = 1
            a(29, 24) = 1
            a(29, 25) = 1
            a(30, 12) = 1
            a(30, 13) = 1
            a(30, 14) = 1
            a(30, 15) = 1
            a(30, 23) = 1
            a(30, 24) = 1
            a(30, 25) = 1
            a(31, 11) = 1
            a(31, 12) = 1
            a(31, 14) = 1
            a(31, 16) = 1
            a(31, 22) = 1
            a(31, 24) = 1
            a(31, 25) = 1
            a(31, 26) = 1
            a(32, 11) = 1
            a(32, 12) = 1
            a(32, 14) = 1
            a(32, 24) = 1
            a(32, 26) = 1
            a(33, 11) = 1
            a(33, 12) = 1
            a(33, 14) = 1
            a(33, 18) = 1
            a(33, 20) = 1
            a(33, 24) = 1
            a(33, 26) = 1
            a(33, 27) = 1
            a(34, 8) = 1
            a(34, 9) = 1
            a(34, 10) = 1
            a(34, 11) = 1
            a(34, 12) = 1
            a(34, 14) = 1
            a(34, 19) = 1
            a(34, 24) = 1
            a(34, 26) = 1
            a(34, 27) = 1
            a(35, 7) = 1
            a(35, 11) = 1
            a(35, 12) = 1
            a(35, 14) = 1
            a(35, 18) = 1
            a(35, 20) = 1
            a(35, 24) = 1
            a(35, 26) = 1
            a(35, 27) = 1
            a(36, 6) = 1
            a(36, 11) = 1
            a(36, 12) = 1
            a(36, 14) = 1
            a(36, 24) = 1
            a(36, 26) = 1
            a(37, 6) = 1
            a(37, 11) = 1
            a(37, 12) = 1
            a(37, 14) = 1
            a(37, 16) = 1
            a(37, 22) = 1
            a(37, 24) = 1
            a(37, 25) = 1
            a(37, 26) = 1
            a(38, 6) = 1
            a(38, 12) = 1
            a(38, 13) = 1
            a(38, 14) = 1
            a(38, 15) = 1
            a(38, 23) = 1
            a(38, 24) = 1
            a(38, 25) = 1
            a(39, 6) = 1
            a(39, 12) = 1
            a(39, 13) = 1
            a(39, 14) = 1
            a(39, 15) = 1
            a(39, 16) = 1
            a(39, 17) = 1
            a(39, 18) = 1
            a(39, 19) = 1
            a(39, 20) = 1
            a(39, 21) = 1
            a(39, 22) = 1
            a(39, 23) = 1
            a(39, 24) = 1
            a(39, 25) = 1
            ' This level reaches rows 1 and 2, next to the never-assigned row 0, which counts as
            ' dead.
            a(40, 1) = 1
            a(40, 6) = 1
            a(40, 13) = 1
            a(40, 14) = 1
            a(40, 15) = 1
            a(40, 23) = 1
            a(40, 24) = 1
            a(41, 3) = 1
            a(41, 7) = 1
            a(41, 13) = 1
            a(41, 14) = 1
            a(41, 15) = 1
            a(41, 16) = 1
            a(41, 17) = 1
            a(41, 18) = 1
            a(41, 19) = 1
            a(41, 20) = 1
            a(41, 21) = 1
            a(41, 22) = 1
            a(41, 23) = 1
            a(41, 24) = 1
            a(42, 7) = 1
            a(42, 15) = 1
            a(42, 16) = 1
            a(42, 17) = 1
            a(42, 18) = 1
            a(42, 19) = 1
            a(42, 20) = 1
            a(42, 21) = 1
            a(42, 22) = 1
            a(43, 6) = 1
            a(43, 9) = 1
            a(43, 17) = 1
            a(43, 18) = 1
            a(43, 19) = 1
            a(43, 20) = 1
            a(44, 6) = 1
            a(45, 4) = 1
            a(45, 8) = 1
            a(47, 2) = 1
            a(47, 6) = 1
            a(47, 10) = 1
            a(49, 5) = 1
            a(49, 12) = 1
            a(51, 4) = 1

        End If
        ' The pattern is drawn before the controls appear, so the board is on screen when Command1
        ' can first be pressed.
        DrawBoard()
        PictureBox2.Visible = True

        Command4.Visible = True
        Command1.Visible = True

    End Sub

    ''' <summary>
    ''' Hides the menu, asks Timer3 to load level 1, and types an intro message into a Label1 sized
    ''' and placed for this text.
    ''' </summary>
    Private Sub Button_Level1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level1.Click
        GroupBox1.Visible = False


        ' LoadLevel runs on Timer3's next tick, after this handler returns, not inside the click.
        Timer3.Enabled = True
        SelectedLevel = 1
        LettersCountN = 1
        ResultsText = "This ship is called Glider. Gliders moving at an angle."
        Label1.Text = ""
        Label1.Height = 66

        Label1.Width = 500

        Label1.Location = New System.Drawing.Point(90, 410)
        Label1.Visible = True
        ' Timer4 starts typing from position 1 into the label emptied above.
        Timer4.Enabled = True

    End Sub

    ''' <summary>
    ''' Same steps as level 1, with its own intro text and label size.
    ''' </summary>
    Private Sub Button_Level2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level2.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 2
        LettersCountN = 1
        ResultsText = "This is a Lightweight Spaceship. LWSS move in a straight."
        Label1.Text = ""
        Label1.Height = 66
        Label1.Width = 590
        Label1.Location = New System.Drawing.Point(70, 370)
        Label1.Visible = True
        Timer4.Enabled = True

    End Sub

    ''' <summary>
    ''' Same steps as level 1, with its own intro text and label size.
    ''' </summary>
    Private Sub Button_Level3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level3.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 3
        LettersCountN = 1
        ResultsText = "Build ships at your base and destroy enemy forces"
        Label1.Text = ""
        Label1.Height = 66
        Label1.Width = 460
        Label1.Location = New System.Drawing.Point(120, 420)
        Label1.Visible = True
        Timer4.Enabled = True

    End Sub

    ''' <summary>
    ''' Levels 4 to 16 only hide the menu, set the level and start Timer3; no intro text is typed.
    ''' </summary>
    Private Sub Button_Level4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level4.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 4
    End Sub

    Private Sub Button_Level5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level5.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 5
    End Sub

    Private Sub Button_Level6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level6.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 6
    End Sub

    Private Sub Button_Level7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level7.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 7
    End Sub

    Private Sub Button_Level8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level8.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 8
    End Sub

    Private Sub Button_Level9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level9.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 9
    End Sub

    Private Sub Button_Level10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level10.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 10
    End Sub

    Private Sub Button_Level11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level11.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 11
    End Sub

    Private Sub Button_Level12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level12.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 12
    End Sub

    Private Sub Button_Level13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level13.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 13
    End Sub

    Private Sub Button_Level14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level14.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 14
    End Sub

    Private Sub Button_Level15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level15.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 15
    End Sub

    Private Sub Button_Level16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Level16.Click
        GroupBox1.Visible = False

        Timer3.Enabled = True
        SelectedLevel = 16
    End Sub

    ''' <summary>
    ''' Runs once per level click: it loads the selected level, then turns itself off so the board
    ''' is not reloaded on later ticks.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        LoadLevel(SelectedLevel)
        Timer3.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens a blank board for free editing as level 0. Timer1 is not stopped here.
    ''' </summary>
    Private Sub Button_LevelEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_LevelEditor.Click
        Dim i As Object, j As Object
        GroupBox1.Visible = False
        SelectedLevel = 0
        ' The moves count from 0 again, as on the first start, and the end countdown is disarmed.
        gamesteps = 0
        gamestepsfinal = 0

        For i = 1 To 55
            For j = 1 To 28
                a(i, j) = 0
            Next j
        Next i
        ' DrawBoard on an all-dead grid shows only the background.
        DrawBoard()
        editormode = 2
        'editormode=2 - cycles are off.Can't draw pixels.

        Command4.Visible = True
        Command1.Visible = True
    End Sub

    ''' <summary>
    ''' Toggles cells when the game has started and editormode allows it. The first click ever only
    ''' opens the level menu.
    ''' </summary>
    Private Sub Form1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        If gamestarted = 1 Then
            Dim i, j
            ' MousePosition is in screen coordinates and Location is the form's top-left corner on
            ' screen. For example, a click 100 pixels right of the form's edge gives 100 / 18 ≈
            ' 5.56, so column 5. The row formula subtracts a further 20 pixels before dividing.
            i = Int((MousePosition.X - Me.Location.X) / CellSize)
            j = Int((MousePosition.Y - Me.Location.Y - 20) / CellSize)

            ' Accepts columns 1 to 55 and rows 1 to 28, the stepped area; border indices are never
            ' written here.
            If editormode = 2 And i > 0 And i < m And j > 0 And j < n Then
                If a(i, j) = 0 Then
                    a(i, j) = 1
                Else : a(i, j) = 0
                End If

                ' A full redraw after each toggle, since a single changed cell would otherwise
                ' leave its old tile on screen.
                DrawBoard()
            End If
            ' In mode 1 only the strip of columns 1 to 19 can be edited, with the same row limits
            ' as above.
            If editormode = 1 And i > 0 And i < 20 And j > 0 And j < n Then
                If a(i, j) = 0 Then
                    a(i, j) = 1
                Else : a(i, j) = 0
                End If

                DrawBoard()
            End If
        End If

        ' Tested after the toggle block. On the first click gamestarted was still 0 when the block
        ' above was checked, so that click opens the menu and toggles nothing.
        If gamestarted = 0 Then
            Me.BackgroundImage = PictureBox1.Image
            GroupBox1.Visible = True
            gamestarted = 1
        End If

    End Sub

    ''' <summary>
    ''' Typewriter effect: adds the character at LettersCountN on each tick. For "Area Cleared!
    ''' Total Score: 1649", 31 characters long, the 31st tick adds the last character, LettersCountN
    ''' becomes 32, and the timer stops.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Label1.Text = Label1.Text & Mid(ResultsText, LettersCountN, 1)
        LettersCountN = LettersCountN + 1
        If LettersCountN = Len(ResultsText) + 1 Then
            Timer4.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Disposing the form runs Form1_Disposed, which saves the best scores to the data file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub
End Class
