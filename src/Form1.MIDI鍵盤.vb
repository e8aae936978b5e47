' Turns computer-key presses into MIDI notes or chords, records them as steps in the shared data
' array, and plays recorded steps through winmm. 鍵盤 loads a note map from a Shift-JIS text file
' into data columns from 20000 on. midi2 maps a key code and the current オクターブ to a note number,
' finds that note's entry in the map, copies its columns into scratch columns from 1, and appends
' them at the first free column of the sequence area, 10000 to 19999. midi3 walks that sequence
' until the first zero tag in row 5, turning each step into a rest, a single note or a chord whose
' length comes from row 6. The menu handlers set the mode flags and call 鍵盤 before keys are played
' or the sequence is replayed.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers pass device ID -1, which selects the MIDI mapper; the handle comes back in phmo and
    ''' is kept in hMidi until midiOutClose.
    ''' </summary>
    Public Declare Auto Function midiOutOpen Lib "winmm.DLL" (ByRef phmo As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As UInteger, ByVal dwInstance As UInteger, ByVal dwFlags As Integer) As Integer
    Public Declare Auto Function midiOutClose Lib "winmm.DLL" (ByVal hmidiout As Integer) As Integer
    Public Declare Auto Function midiOutShortMsg Lib "winmm.DLL" (ByVal hmidiout As Integer, ByVal dwMsg As UInteger) As Integer

#Region "変数定義"

    ''' <summary>
    ''' Output handle filled by midiOutOpen; midi3 and the MIDI menu handler each open it before
    ''' playing and close it afterwards.
    ''' </summary>
    Dim hMidi As Integer

    ''' <summary>
    ''' Set by midi3 from row 9 of a step: the text "60" when that row is 0, or the row's own value
    ''' when it lies between 23 and 96 exclusive; other values leave it unchanged.
    ''' </summary>
    Public 強弱 As String

    ''' <summary>
    ''' Set to 1 by the keyboard menu handler when columns 1 to 10000 hold any step tagged 1 or 2.
    ''' </summary>
    Public 描画データ As Integer
    ''' <summary>
    ''' When 1, midi3 rotates each slideshow image it loads by 90 degrees.
    ''' </summary>
    Public 画像縦変換 As Integer
    ''' <summary>
    ''' When 1, 鍵盤 loads the ocarina map at octave 2, midi2 copies 14 columns per note instead of 2,
    ''' and the redraw clears 従来描画.
    ''' </summary>
    Public オカリナ As Integer
#End Region

    ''' <summary>
    ''' Handles one key press: it either drives a two-key chord selection or maps the key to a note,
    ''' then appends the resulting steps to the sequence and hands over to 使用数 and midi. 和音指定 is the
    ''' chord state: 0 idle, 1 after one of the ten chord keys Q W E R T Y U I O P, and 2 when the
    ''' next key arrives and is taken as the chord's root.
    ''' </summary>
    Public Sub midi2(ByVal keycode As Integer)
        Dim y As Integer
        Dim x As Integer
        Dim yy As Integer

        ' A pending chord takes the next non-chord key as its root by moving to state 2. Pressing
        ' another chord key instead keeps state 1; the blocks below need state 0, so that key is
        ' ignored and the method returns at the state-1 exit.
        If 和音指定 = 1 Then
            If keycode = 81 Or keycode = 87 Or keycode = 69 Or keycode = 82 Or keycode = 84 Or keycode = 89 Or keycode = 85 Or keycode = 73 Or keycode = 79 Or keycode = 80 Then

            Else
                和音指定 = 2
            End If
        End If

        ' These four codes return before any further state change. A pending chord has already
        ' moved to state 2 above.
        If keycode = 65 Or keycode = 70 Or keycode = 75 Or keycode = 186 Then
            Exit Sub
        End If

        ' Each chord key picks a chord number from 1 to 10, but only when idle. Example: W sets 和音
        ' to 2 and 和音指定 to 1, so the next note key becomes the root of chord 2.
        If keycode = 81 And 和音指定 = 0 Then
            和音 = 1
            和音指定 = 1
        End If

        If keycode = 87 And 和音指定 = 0 Then
            和音 = 2
            和音指定 = 1
        End If
        If keycode = 69 And 和音指定 = 0 Then
            和音 = 3
            和音指定 = 1
        End If

        If keycode = 82 And 和音指定 = 0 Then
            和音 = 4
            和音指定 = 1
        End If

        If keycode = 84 And 和音指定 = 0 Then
            和音 = 5
            和音指定 = 1
        End If

        If keycode = 89 And 和音指定 = 0 Then
            和音 = 6
            和音指定 = 1
        End If

        ' Chords 7, 8 and 9 also show a message box describing the chord before waiting for the
        ' root.
        If keycode = 85 And 和音指定 = 0 Then
            和音 = 7
            和音指定 = 1
            MsgBox("ｍｉｎｏｒ ３ｒｄ を重ねる（C C# D）")
        End If

        If keycode = 73 And 和音指定 = 0 Then
            和音 = 8
            和音指定 = 1
            MsgBox("５ｔｈ を一つ上げる(半音は未調整)")
        End If

        If keycode = 79 And 和音指定 = 0 Then
            和音 = 9
            和音指定 = 1
            MsgBox("Ｍａｊｏｒコードの３ｒｄを一つ上げる")
        End If

        If keycode = 80 And 和音指定 = 0 Then
            和音 = 10
            和音指定 = 1
        End If

        ' In state 1 only the chord choice is recorded; nothing is added or played until the root
        ' key arrives.
        If 和音指定 = 1 Then Exit Sub

        ' For the root key of a chosen chord, the state resets to 0 and the chord number picks the
        ' builder. The append further down copies every scratch column from 1 onward that has a
        ' non-zero tag, so whatever the builder leaves there is what gets recorded.
        If 和音 > 0 And 和音指定 = 2 Then
            和音指定 = 0
            If 和音 = 10 Then
                ' For these keys chord 10 drops its selection and adds nothing. Codes 65, 70, 75
                ' and 186 have already returned earlier, so in practice only 83, 68, 71, 72, 74,
                ' 76 and 187 reach this test.
                If keycode = 65 Or keycode = 83 Or keycode = 68 Or keycode = 70 Or keycode = 71 Or keycode = 72 Or keycode = 74 Or keycode = 75 Or keycode = 76 Or keycode = 187 Or keycode = 186 Then
                    和音 = 0
                    Exit Sub
                End If
                和音コード10(keycode)
            ElseIf 和音 = 8 Then
                和音コード8(keycode)
            Else
                和音コード(keycode)
            End If

        Else

            ' Single-note path: y becomes the MIDI note number, and 0 means the key is not mapped.
            y = 0

            ' Each octave block uses the same layout shifted by 12. The bottom letter row Z X C V
            ' B N M and the keys after it are white keys, and S D G H J L and 187 are the black
            ' keys between them. Space gives the same note as B, the numeric keypad 0 to 9 gives
            ' white keys only, and codes 196 to 204 give black keys. Example: Z is 36 in octave 0,
            ' so it is 60 in octave 2.
            If オクターブ = 0 Then

                If keycode = 90 Then y = 36
                If keycode = 83 Then y = 37
                If keycode = 88 Then y = 38
                If keycode = 68 Then y = 39
                If keycode = 67 Then y = 40
                If keycode = 86 Then y = 41
                If keycode = 71 Then y = 42
                If keycode = 66 Then y = 43
                If keycode = 32 Then y = 43
                If keycode = 72 Then y = 44
                If keycode = 78 Then y = 45
                If keycode = 74 Then y = 46
                If keycode = 77 Then y = 47
                If keycode = 188 Then y = 48
                If keycode = 76 Then y = 49
                If keycode = 190 Then y = 50
                If keycode = 187 Then y = 51
                If keycode = 191 Then y = 52
                If keycode = 226 Then y = 53

                If keycode = 96 Then y = 36
                If keycode = 97 Then y = 38
                If keycode = 98 Then y = 40
                If keycode = 99 Then y = 41
                If keycode = 100 Then y = 43
                If keycode = 101 Then y = 45
                If keycode = 102 Then y = 47
                If keycode = 103 Then y = 48
                If keycode = 104 Then y = 50
                If keycode = 105 Then y = 52

                If keycode = 196 Then y = 37
                If keycode = 197 Then y = 39
                If keycode = 199 Then y = 42
                If keycode = 200 Then y = 44
                If keycode = 201 Then y = 46
                If keycode = 203 Then y = 49
                If keycode = 204 Then y = 51

            End If
            ' Octave 1 is the value 鍵盤 sets for the keyboard map; here Z gives 48.
            If オクターブ = 1 Then

                If keycode = 90 Then y = 48
                If keycode = 83 Then y = 49
                If keycode = 88 Then y = 50
                If keycode = 68 Then y = 51
                If keycode = 67 Then y = 52
                If keycode = 86 Then y = 53
                If keycode = 71 Then y = 54
                If keycode = 66 Then y = 55
                If keycode = 32 Then y = 55
                If keycode = 72 Then y = 56
                If keycode = 78 Then y = 57
                If keycode = 74 Then y = 58
                If keycode = 77 Then y = 59
                If keycode = 188 Then y = 60
                If keycode = 76 Then y = 61
                If keycode = 190 Then y = 62
                If keycode = 187 Then y = 63
                If keycode = 191 Then y = 64
                If keycode = 226 Then y = 65

                If keycode = 96 Then y = 48
                If keycode = 196 Then y = 49
                If keycode = 97 Then y = 50
                If keycode = 98 Then y = 52
                If keycode = 99 Then y = 53
                If keycode = 100 Then y = 55
                If keycode = 101 Then y = 57
                If keycode = 102 Then y = 59
                If keycode = 103 Then y = 60
                If keycode = 104 Then y = 62
                If keycode = 105 Then y = 64

                If keycode = 196 Then y = 49
                If keycode = 197 Then y = 51
                If keycode = 199 Then y = 54
                If keycode = 200 Then y = 56
                If keycode = 201 Then y = 58
                If keycode = 203 Then y = 61
                If keycode = 204 Then y = 63


            End If
            ' Octave 2 is the value 鍵盤 sets for the ocarina map; here Z gives 60.
            If オクターブ = 2 Then
                If keycode = 90 Then y = 60
                If keycode = 83 Then y = 61
                If keycode = 88 Then y = 62
                If keycode = 68 Then y = 63
                If keycode = 67 Then y = 64
                If keycode = 86 Then y = 65
                If keycode = 71 Then y = 66
                If keycode = 66 Then y = 67
                If keycode = 32 Then y = 67
                If keycode = 72 Then y = 68
                If keycode = 78 Then y = 69
                If keycode = 74 Then y = 70
                If keycode = 77 Then y = 71
                If keycode = 188 Then y = 72
                If keycode = 76 Then y = 73
                If keycode = 190 Then y = 74
                If keycode = 187 Then y = 75
                If keycode = 191 Then y = 76
                If keycode = 226 Then y = 77

                If keycode = 96 Then y = 60
                If keycode = 97 Then y = 62
                If keycode = 98 Then y = 64
                If keycode = 99 Then y = 65
                If keycode = 100 Then y = 67
                If keycode = 101 Then y = 69
                If keycode = 102 Then y = 71
                If keycode = 103 Then y = 72
                If keycode = 104 Then y = 74
                If keycode = 105 Then y = 76

                If keycode = 196 Then y = 61
                If keycode = 197 Then y = 63
                If keycode = 199 Then y = 66
                If keycode = 200 Then y = 68
                If keycode = 201 Then y = 70
                If keycode = 203 Then y = 73
                If keycode = 204 Then y = 75
            End If
            ' In octave 3, Z gives 72 and the highest key, 226, gives 89.
            If オクターブ = 3 Then

                If keycode = 90 Then y = 72
                If keycode = 83 Then y = 73
                If keycode = 88 Then y = 74
                If keycode = 68 Then y = 75
                If keycode = 67 Then y = 76
                If keycode = 86 Then y = 77
                If keycode = 71 Then y = 78
                If keycode = 66 Then y = 79
                If keycode = 32 Then y = 79
                If keycode = 72 Then y = 80
                If keycode = 78 Then y = 81
                If keycode = 74 Then y = 82
                If keycode = 77 Then y = 83
                If keycode = 188 Then y = 84
                If keycode = 76 Then y = 85
                If keycode = 190 Then y = 86
                If keycode = 187 Then y = 87
                If keycode = 191 Then y = 88
                If keycode = 226 Then y = 89

                If keycode = 96 Then y = 72
                If keycode = 97 Then y = 74
                If keycode = 98 Then y = 76
                If keycode = 99 Then y = 77
                If keycode = 100 Then y = 79
                If keycode = 101 Then y = 81
                If keycode = 102 Then y = 83
                If keycode = 103 Then y = 84
                If keycode = 104 Then y = 86
                If keycode = 105 Then y = 88

                If keycode = 196 Then y = 73
                If keycode = 197 Then y = 75
                If keycode = 199 Then y = 78
                If keycode = 200 Then y = 80
                If keycode = 201 Then y = 82
                If keycode = 203 Then y = 85
                If keycode = 204 Then y = 87

            End If

            ' A key that is not mapped, or an オクターブ outside 0 to 3, adds nothing.
            If y = 0 And 和音 = 0 Then Exit Sub

            ' Clears rows 1 to 10 of the scratch columns from 1 up to the first column already
            ' tagged 0, so the copy below starts from zeros.
            x = 1
            Do While data(5, x) <> 0
                For yy = 1 To 10
                    data(yy, x) = 0
                Next
                x = x + 1
            Loop

            'y = ノートナンバー変数
            MIDI拡張設定 = 8
            ' MIDI拡張設定 was just set to 8 so the redraw below runs. The search starts at 20000,
            ' where 鍵盤 stored the map, and stops at the first column tagged 0; a note entry is
            ' tagged 100 and holds its note number in row 1.
            x = 20000
            Do While data(5, x) <> 0
                If data(5, x) = 100 And data(1, x) = y Then
                    ' Row 6 is the step length. midi3 plays it as row 6 times 40, so the keyboard
                    ' menu's default 太さ of 24 gives 960.
                    data(6, x) = 太さ
                    ' An ocarina entry spans the 13 columns before the matched one plus the
                    ' matched one itself, and these are copied to scratch columns 1 to 14. A
                    ' keyboard entry spans the column before plus the matched one, copied to
                    ' scratch columns 1 and 2. The note's label text goes along through フォント.
                    If オカリナ = 1 Then
                        For yy = 1 To 10
                            data(yy, 1) = data(yy, x - 13)
                            data(yy, 2) = data(yy, x - 12)
                            data(yy, 3) = data(yy, x - 11)
                            data(yy, 4) = data(yy, x - 10)
                            data(yy, 5) = data(yy, x - 9)
                            data(yy, 6) = data(yy, x - 8)
                            data(yy, 7) = data(yy, x - 7)
                            data(yy, 8) = data(yy, x - 6)
                            data(yy, 9) = data(yy, x - 5)
                            data(yy, 10) = data(yy, x - 4)
                            data(yy, 11) = data(yy, x - 3)
                            data(yy, 12) = data(yy, x - 2)
                            data(yy, 13) = data(yy, x - 1)
                            data(yy, 14) = data(yy, x)
                        Next
                        フォント(14) = フォント(x)

                    Else
                        For yy = 1 To 10
                            data(yy, 1) = data(yy, x - 1)
                            data(yy, 2) = data(yy, x)
                        Next
                        フォント(2) = フォント(x)
                    End If

                    フォント(2) = フォント(x)
                    Exit Do
                End If
                x = x + 1
            Loop

        End If

        ' Redraws with 鍵盤位置表示停止 cleared; 従来描画 is 0 for the ocarina layout and 1 otherwise. The
        ' chord path reaches this only if MIDI拡張設定 was already 8 or more.
        If MIDI拡張設定 >= 8 Then
            鍵盤位置表示停止 = 0
            If オカリナ = 1 Then
                従来描画 = 0
            Else
                従来描画 = 1
            End If
            描画()
            Refresh()

        End If

        ' Finds the first free column of the sequence area, meaning the first one in 10000 to
        ' 19999 tagged 0; the appends below start there.
        For x = 10000 To 19999

            If data(5, x) = 0 Then
                Exit For
            End If

        Next

        ' Ocarina notes append all 14 scratch columns. The label goes to 文字 of the 13th appended
        ' column and the length 太さ to row 6 of the 14th. Example: a free column of 10005 fills
        ' 10005 to 10018.
        If オカリナ = 1 Then

            For yy = 1 To 10
                data(yy, x) = data(yy, 1)
                data(yy, x + 1) = data(yy, 2)
                data(yy, x + 2) = data(yy, 3)
                data(yy, x + 3) = data(yy, 4)
                data(yy, x + 4) = data(yy, 5)
                data(yy, x + 5) = data(yy, 6)
                data(yy, x + 6) = data(yy, 7)
                data(yy, x + 7) = data(yy, 8)
                data(yy, x + 8) = data(yy, 9)
                data(yy, x + 9) = data(yy, 10)
                data(yy, x + 10) = data(yy, 11)
                data(yy, x + 11) = data(yy, 12)
                data(yy, x + 12) = data(yy, 13)
                data(yy, x + 13) = data(yy, 14)
            Next
            文字(x + 12) = フォント(14)
            フォント(x + 13) = フォント(14)
            data(6, x + 13) = 太さ

        ElseIf 和音 > 0 Then
            ' Chords append every scratch column from 1 up to the first zero tag, then clear 和音 so
            ' the next key starts fresh. j is not declared in this method, so its value is shared
            ' beyond this call.
            j = 1
            Do While data(5, j) <> 0
                For yy = 1 To 10
                    data(yy, x) = data(yy, j)
                Next
                x = x + 1
                j = j + 1
            Loop

            和音 = 0


        Else

            ' A single keyboard note appends its two columns, with its label in 文字 of the first.
            For yy = 1 To 10
                data(yy, x) = data(yy, 1)
                data(yy, x + 1) = data(yy, 2)

            Next

            文字(x) = フォント(2)
            フォント(x + 1) = フォント(2)

        End If

        使用数()
        midi()
    End Sub

    ''' <summary>
    ''' Switches the form into keyboard-playing mode. It clears the picture, sets MIDI拡張設定 to 8 and
    ''' the default length 太さ to 24, reloads the instruments, and finally loads the note map with
    ''' 鍵盤.
    ''' </summary>
    Private Sub 鍵盤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 鍵盤ToolStripMenuItem.Click
        PictureBox1.Image = Nothing

        ' An active extension setting is cleared first, and 和音反転 is set to 1.
        If 拡張設定 = 1 Then
            和音反転 = 1
            拡張設定クリア()
        End If

        ' If 単音設定 is 1, a guide message says the tool will now close, and End stops the whole
        ' program.
        If 単音設定 = 1 Then
            MessageBox.Show("このツールはこれで終了します。", "ガイド")
            End
        End If

        MIDI拡張設定 = 8
        単音設定 = 0
        楽器呼出1()
        楽器呼出2()
        太さ = 24
        描画タイプ = 2

        線情報()

        Dim x As Integer

        ' Any note entry (tag 100) among columns 1 to 10000 marks the MIDI work folder.
        For x = 1 To 10000

            If data(5, x) = 100 Then
                作業フォルダ = "\MIDI関係"
                Exit For
            End If

        Next

        ' Any step tagged 1 or 2 in columns 1 to 10000 sets 描画データ and shows a warning that drawing
        ' data is present; only the first such step matters.
        For x = 1 To 10000

            If data(5, x) = 1 Or data(5, x) = 2 Then
                描画データ = 1
                MsgBox("描画データ有り", MsgBoxStyle.Exclamation, "ガイド")
                Exit For
            End If

        Next

        ' 作業フォルダ can already hold this value from an earlier 鍵盤 call, so the background is also
        ' redone when no tag-100 column was found above.
        If 作業フォルダ = "\MIDI関係" Then
            背景クリア()
            背景にコピー()
        End If
        鍵盤()

        ' When ライセンス is 0, a guide box asks the user to touch a key.
        If ライセンス = 0 Then MsgBox("キーをタッチして下さい。", MsgBoxStyle.Exclamation, "ガイド")

    End Sub

    ''' <summary>
    ''' Loads the ocarina or keyboard note map into columns 20000 onward. Neither map is chosen when
    ''' MIDI拡張設定 is 4 and オカリナ is not 1, so the previous file name is used.
    ''' </summary>
    Public Sub 鍵盤()
        ' The ocarina branch sets octave 2 so that Z starts at note 60; the keyboard branch sets
        ' octave 1 so that Z starts at 48.
        If オカリナ = 1 Then
            画像ファイル名 = stCurrentDir + "\MIDI関係\鍵盤＋オカリナ.jpg"
            ファイル名 = stCurrentDir + "\MIDI関係\MIDIノートナンバープラスオカリナ.txt"
            オクターブ = 2
            オカリナ = 1
            拡張設定 = 0
            描画タイプ = 2

        ElseIf MIDI拡張設定 <> 4 Then
            画像ファイル名 = stCurrentDir + "\MIDI関係\鍵盤.jpg"
            ファイル名 = stCurrentDir + "\MIDI関係\MIDIノートナンバープラス.txt"
            オクターブ = 1
            描画タイプ = 4
            従来描画 = 1

        End If

        If MIDI拡張設定 <> 4 Then
        End If

        作業フォルダ = "\MIDI関係"

        ' The first line is a header, not a step. Its first field is 回転角 unless that field is
        ' empty, and when the line holds exactly one comma the second field is サイクル.
        Dim sr As New System.IO.StreamReader(ファイル名, System.Text.Encoding.GetEncoding("shift-jis"))
        Dim x As Integer
        Dim i As Integer
        Dim stBuffer As String = sr.ReadLine()
        Dim a_coordinate() As String = stBuffer.Split(","c)

        If a_coordinate(0) = "" Then

        Else
            回転角 = a_coordinate(0)
        End If

        ' x counts the fields as the number of commas plus one. Example: a header "30,4" has one
        ' comma, so x is 2 and サイクル becomes 4.
        x = 1
        For i = 1 To Len(stBuffer)
            ' カンマ
            If Mid(stBuffer, i, 1) = "," Then
                x = x + 1
            End If
        Next i
        If x = 2 Then
            サイクル = CInt(Val(a_coordinate(1)))
        End If

        線情報()
        '2行目（最初からはデータ）
        stBuffer = sr.ReadLine()

        ' Each following line fills one column, from 20000 upward, until ReadLine returns Nothing.
        ' i advances even for skipped lines, so each column matches its line's position. Field 0
        ' is not stored and fields 1 to 10 go to rows 1 to 10, so a stored line needs at least 11
        ' fields.
        i = 20000
        Do Until IsNothing(stBuffer) = True

            ' Lines whose leading number reads as 0, including lines that do not start with a
            ' number, are skipped and leave their column as it was.
            If Val(stBuffer) = 0 Then
            ElseIf stBuffer.Split(","c)(0) <> "" Then
                a_coordinate = stBuffer.Split(","c)
                data(1, i) = CSng(Val(a_coordinate(1)))
                data(2, i) = CSng(Val(a_coordinate(2)))
                data(3, i) = CSng(Val(a_coordinate(3)))
                data(4, i) = CSng(Val(a_coordinate(4)))
                data(5, i) = CSng(Val(a_coordinate(5)))
                data(6, i) = CSng(Val(a_coordinate(6)))
                data(7, i) = CSng(Val(a_coordinate(7)))
                data(8, i) = CSng(Val(a_coordinate(8)))
                data(9, i) = CSng(Val(a_coordinate(9)))
                data(10, i) = CSng(Val(a_coordinate(10)))
                ' Tags 60, 61 and 70 keep no values in rows 3 and 4.
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                ' Note entries (tag 100) keep rows 7 to 9 at zero, so when midi3 plays a copied
                ' entry those voices read as 0.
                If data(5, i) = 100 Then
                    data(7, i) = 0
                    data(8, i) = 0
                    data(9, i) = 0
                End If

                ' Rows 7 to 9 are capped at 255; smaller values, including negatives, pass through
                ' unchanged.
                If data(7, i) > 255 Then data(7, i) = 255
                If data(8, i) > 255 Then data(8, i) = 255
                If data(9, i) > 255 Then data(9, i) = 255

                ' For a note entry, field 10 is kept as text in フォント, which midi2 copies into the
                ' sequence as the note's label; for other lines row 10 stays numeric.
                If data(5, i) = 100 Then
                    フォント(i) = a_coordinate(10)

                ElseIf data(5, i - 1) = 100 Then

                Else
                    data(10, i) = CSng(Val(a_coordinate(10)))


                End If

            End If

            stBuffer = sr.ReadLine()
            i = i + 1

        Loop

        sr.Close()

    End Sub

    ''' <summary>
    ''' Loads the note map, then replays the sequence with midi3, or plays a three-note cue when the
    ''' sequence has no note entry.
    ''' </summary>
    Private Sub MIDIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MIDIToolStripMenuItem.Click
        鍵盤()

        ' Outside modes 4 and 8, the start slideshow image is shown and the picture box is scaled
        ' by the form-to-picture ratio, which gives it the form's size. Example: a 400-wide box on
        ' an 800-wide form becomes 400 times 2, that is 800.
        If MIDI拡張設定 <> 4 AndAlso MIDI拡張設定 <> 8 Then
            画像ファイル名 = stCurrentDir + "\スライドショー\coromimiStart.jpg"

            With PictureBox1
                .Size = New Size(CInt(.Size.Width * (Me.Width / .Width)),
                                 CInt(.Size.Height * (Me.Height / .Height)))
                PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            End With

        End If

        Dim image_file As Image
        If MIDI拡張設定 <> 4 AndAlso MIDI拡張設定 <> 8 Then
            ' The old image is disposed before the new one replaces it. x_max and y_max are how
            ' far the picture extends past the form.
            image_file = Image.FromFile(画像ファイル名.Replace("\", "/"))
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = image_file
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If

        ' When no column in 10000 to 19999 is tagged 100, the For loop ends with x at 20000.
        Dim x As Integer
        For x = 10000 To 19999

            If data(5, x) = 100 Then
                Exit For
            End If
        Next

        If x = 20000 Then
            ' Plays notes 86, 88 and 89, each with 1000 as its length, on a device opened and
            ' closed just for this cue.
            Call midiOutOpen(hMidi, -1, 0, 0, 0)
            PlayNote(86, 1000)
            PlayNote(88, 1000)
            PlayNote(89, 1000)
            Call midiOutClose(hMidi)
        Else
            midi3()
        End If

    End Sub

    ''' <summary>
    ''' Replays the sequence in columns 10000 to 19999 from the start, one step at a time, until the
    ''' first column tagged 0. The device is opened once and closed in Finally, so it is released
    ''' even when loading an image throws.
    ''' </summary>
    Public Sub midi3()

        Dim x As Integer
        Dim sound As UInteger()

        Dim intBuffer As Integer

        Call midiOutOpen(hMidi, -1, 0, 0, 0)

        Try
            If MIDI拡張設定 = 8 Then
            End If

            For x = 10000 To 19999

                ' Unless MIDI拡張設定 is 10, tags 101 and 102 set the two instrument codes from 文字;
                ' they are read before the end-of-sequence test.
                If MIDI拡張設定 <> 10 Then
                    If data(5, x) = 101 Then
                        楽器コード1 = 文字(x)
                    End If
                    If data(5, x) = 102 Then
                        楽器コード2 = 文字(x)

                    End If
                End If

                If data(5, x) = 0 Then Exit For

                ' Only tags of 90 and above play, unless MIDI拡張設定 is 3 or less, which plays every
                ' step.
                If MIDI拡張設定 <= 3 OrElse data(5, x) >= 90 Then
                    If MIDI拡張設定 <> 4 Then Refresh()
                    ' A tag-90 step with a file name in 文字 shows that slideshow image, unless 拡張設定
                    ' is 1 or MIDI拡張設定 is 6. When 画像縦変換 is 1, the image is rotated in place and
                    ' assigned again so the picture box shows the rotated version.
                    If data(5, x) = 90 AndAlso 拡張設定 <> 1 AndAlso (MIDI拡張設定 <> 6 And 文字(x) <> "") Then
                        画像ファイル名 = stCurrentDir + "\スライドショー\" + 文字(x)
                        Dim image_file As Image = Image.FromFile(画像ファイル名.Replace("\", "/"))
                        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                        PictureBox1.Image = image_file
                        x_max = PictureBox1.Width - Me.Width
                        y_max = PictureBox1.Height - Me.Height
                        If 画像縦変換 = 1 Then
                            With PictureBox1
                                .Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                                .Image = .Image
                            End With

                        End If
                    End If


                    ' The step length is row 6 times 40 in both branches. Example: 太さ 24 gives
                    ' 960.
                    If オカリナ = 1 Then
                        intBuffer = CInt(data(6, x) * 40)
                    Else
                        intBuffer = CInt(data(6, x) * 40)

                    End If

                    ' Label5 holds a speed value v. A positive v shortens the step by (v+1) tenths
                    ' and a negative v lengthens it by (1-v) tenths. Example: 960 with v of 2
                    ' becomes 960 - 288 = 672, and with v of -2 it becomes 1248. A v of 9 or more
                    ' gives 0 or less, which is clamped to 0.
                    If Val(Label5.Text) > 0 Then
                        intBuffer = CInt(intBuffer - (intBuffer * (Val(Label5.Text) + 1) / 10))
                    End If
                    If Val(Label5.Text) < 0 Then
                        intBuffer = CInt(intBuffer - (intBuffer * (Val(Label5.Text) - 1) / 10))
                    End If
                    If intBuffer < 0 Then
                        intBuffer = 0
                    End If


                    Dim b As String
                    Dim c As String
                    Dim d As String
                    Dim e As String
                    Dim f As String
                    Dim g As String
                    Dim h As String

                    ' Rows 1 to 4 and 7 to 9 are the note fields; rows 5 and 6 are the tag and the
                    ' length. CStr of a zero row gives "0", which the string tests below rely on.
                    b = CStr(data(1, x))
                    c = CStr(data(2, x))
                    d = CStr(data(3, x))
                    e = CStr(data(4, x))
                    f = CStr(data(7, x))
                    g = CStr(data(8, x))
                    h = CStr(data(9, x))

                    ' Row 9 also acts as a setting. A value of 0 sets 強弱 to 60, 1 to 9 is written
                    ' to Label5 as the speed value but only while Label5 shows "0", and 24 to 95
                    ' becomes 強弱.
                    If CDbl(h) = 0 Then
                        強弱 = CStr(60)
                    ElseIf CDbl(h) > 0 And CDbl(h) < 10 Then
                        If Label5.Text = "0" Then
                            Label5.Text = Str(h)
                        End If
                    ElseIf CDbl(h) > 23 And CDbl(h) < 96 Then
                        強弱 = h
                    End If

                    ' In single-note mode only row 1 plays, and note 132 waits out the step's
                    ' length without sounding.
                    If 単音設定 = 1 Then
                        If b = "132" Then Thread.Sleep(intBuffer) Else PlayNote(CUInt(b), intBuffer)
                    Else
                        If b = "132" Then
                            Thread.Sleep(intBuffer)
                        Else
                            ' Otherwise the first zero among rows 2, 3, 4, 7 and 8 ends the chord,
                            ' so a chord has two to six notes. Row 9 never joins, because it
                            ' doubles as the setting above. Example: rows 60, 64, 67 followed by 0
                            ' play {60, 64, 67}.
                            If b <> "0" And c = "0" Then
                                PlayNote(CUInt(b), intBuffer)
                            ElseIf c = "0" Then
                                ' A step whose notes are all zero is a rest: it waits without a note.
                                Thread.Sleep(intBuffer)
                            Else


                                If d = "0" Then
                                    sound = {CUInt(b), CUInt(c)}
                                    PlayHarmony(sound, intBuffer)
                                ElseIf e = "0" Then
                                    sound = {CUInt(b), CUInt(c), CUInt(d)}
                                    PlayHarmony(sound, intBuffer)
                                ElseIf f = "0" Then
                                    sound = {CUInt(b), CUInt(c), CUInt(d), CUInt(e)}
                                    PlayHarmony(sound, intBuffer)
                                ElseIf g = "0" Then
                                    sound = {CUInt(b), CUInt(c), CUInt(d), CUInt(e), CUInt(f)}
                                    PlayHarmony(sound, intBuffer)
                                ElseIf h = "0" Then
                                    sound = {CUInt(b), CUInt(c), CUInt(d), CUInt(e), CUInt(f), CUInt(g)}
                                    PlayHarmony(sound, intBuffer)
                                Else
                                    sound = {CUInt(b), CUInt(c), CUInt(d), CUInt(e), CUInt(f), CUInt(g)}
                                    PlayHarmony(sound, intBuffer)
                                End If
                            End If
                        End If
                    End If

                End If

            Next

        Finally
            ' This close runs on every exit from the loop, including exceptions.
            Call midiOutClose(hMidi)
        End Try

    End Sub

End Class
