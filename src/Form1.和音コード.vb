' Turns a keyboard key press into a chord and gathers per-note settings for it into the shared
' data table. Each of the three routines first maps a Windows virtual key code, shifted by the
' オクターブ field in 12-step octaves, to up to four note numbers. 和音コード10 uses a fixed four-note stack
' per key, 和音コード8 a three-note variant, and 和音コード builds intervals on one root according to 和音 and
' 和音反転. All three then scan data from index 20000 on and copy the settings found for each chord
' note into slots 1 to 5. They finish by setting 単音設定 and 和音指定 to 0 and MIDI拡張設定 to 9.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the lowered form in 和音コード. Only the value 1 moves the second and third added notes
    ''' down 12 steps; any other value keeps them above the root.
    ''' </summary>
    Public 和音反転 As Integer
    ''' <summary>
    ''' Only ever set to 0 here, at the end of each chord routine.
    ''' </summary>
    Public 和音指定 As Integer
    ''' <summary>
    ''' Chord type for 和音コード, used from 1 to 9. Any other value leaves the three added notes at 0,
    ''' so only the root has a real pitch.
    ''' </summary>
    Public 和音 As Integer
    ''' <summary>
    ''' Only ever set to 0 here, at the end of each chord routine.
    ''' </summary>
    Public 単音設定 As Integer
    ''' <summary>
    ''' Octave selector from 0 to 3. Each step adds 12 to every pitch in the key tables, so Z gives
    ''' a root of 36, 48, 60 or 72. Any other value matches no table and leaves every pitch at 0.
    ''' </summary>
    Public オクターブ As Integer

    ''和音コードの入力
    Sub 和音コード10(ByVal keycode As Integer)

        '音高を格納する変数にキーボードに対応する音高を格納
        Dim si As Integer
        ' Resolves a key to four pitches, a root and the notes 4, 7 and 11 steps above it or their
        ' scale-step equivalents, then fills data slots 1 to 4 with one settings record per pitch.
        ' Slot 5 gets the combined chord record. In data(j, k), j from 1 to 10 is the field and k
        ' is the record index.
        Dim do1 As Integer
        Dim mi As Integer
        Dim so As Integer

        '音高を入れる
        If オクターブ = 0 Then
            ' The keys Z, X, C, V, B, N, M, comma, period, slash and key 226 step the root through
            ' the white-key pitches 36, 38, 40, 41, 43, 45, 47, 48, 50, 52 and 53. The other three
            ' notes are the next white-key thirds. For example, Z gives 36, 40, 43, 47 and X gives
            ' 38, 41, 45, 48. A key outside this set leaves all four pitches at 0.
            If keycode = 90 Then
                do1 = 36
                mi = 40
                so = 43
                si = 47
            End If
            If keycode = 88 Then
                do1 = 38
                mi = 41
                so = 45
                si = 48
            End If
            If keycode = 67 Then
                do1 = 40
                mi = 43
                so = 47
                si = 50
            End If
            If keycode = 86 Then
                do1 = 41
                mi = 45
                so = 48
                si = 52
            End If
            If keycode = 66 Then
                do1 = 43
                mi = 47
                so = 50
                si = 53
            End If
            If keycode = 78 Then
                do1 = 45
                mi = 48
                so = 52
                si = 55
            End If
            If keycode = 77 Then
                do1 = 47
                mi = 50
                so = 53
                si = 57
            End If
            If keycode = 188 Then
                do1 = 48
                mi = 52
                so = 55
                si = 59
            End If
            If keycode = 190 Then
                do1 = 50
                mi = 53
                so = 57
                si = 60
            End If
            If keycode = 191 Then
                do1 = 52
                mi = 55
                so = 59
                si = 62
            End If
            If keycode = 226 Then
                do1 = 53
                mi = 57
                so = 60
                si = 64
            End If
        End If

        ' Same table shifted up by 12. Z gives 48, 52, 55, 59.
        If オクターブ = 1 Then
            If keycode = 90 Then
                do1 = 48
                mi = 52
                so = 55
                si = 59
            End If
            If keycode = 88 Then
                do1 = 50
                mi = 53
                so = 57
                si = 60
            End If
            If keycode = 67 Then
                do1 = 52
                mi = 55
                so = 59
                si = 62
            End If
            If keycode = 86 Then
                do1 = 53
                mi = 57
                so = 60
                si = 64
            End If
            If keycode = 66 Then
                do1 = 55
                mi = 59
                so = 62
                si = 65
            End If
            If keycode = 78 Then
                do1 = 57
                mi = 60
                so = 64
                si = 67
            End If
            If keycode = 77 Then
                do1 = 59
                mi = 62
                so = 65
                si = 69
            End If
            If keycode = 188 Then
                do1 = 60
                mi = 64
                so = 67
                si = 71
            End If
            If keycode = 190 Then
                do1 = 62
                mi = 65
                so = 69
                si = 72
            End If
            If keycode = 191 Then
                do1 = 64
                mi = 67
                so = 71
                si = 74
            End If
            If keycode = 226 Then
                do1 = 65
                mi = 69
                so = 72
                si = 76
            End If
        End If

        ' Same table shifted up by 24. Z gives 60, 64, 67, 71.
        If オクターブ = 2 Then
            If keycode = 90 Then
                do1 = 60
                mi = 64
                so = 67
                si = 71
            End If
            If keycode = 88 Then
                do1 = 62
                mi = 65
                so = 69
                si = 72
            End If
            If keycode = 67 Then
                do1 = 64
                mi = 67
                so = 71
                si = 74
            End If
            If keycode = 86 Then
                do1 = 65
                mi = 69
                so = 72
                si = 76
            End If
            If keycode = 66 Then
                do1 = 67
                mi = 71
                so = 74
                si = 77
            End If
            If keycode = 78 Then
                do1 = 69
                mi = 72
                so = 76
                si = 79
            End If
            If keycode = 77 Then
                do1 = 71
                mi = 74
                so = 77
                si = 81
            End If
            If keycode = 188 Then
                do1 = 72
                mi = 76
                so = 79
                si = 83
            End If
            If keycode = 190 Then
                do1 = 74
                mi = 77
                so = 81
                si = 84
            End If
            If keycode = 191 Then
                do1 = 76
                mi = 79
                so = 83
                si = 86
            End If
            If keycode = 226 Then
                do1 = 77
                mi = 81
                so = 84
                si = 88
            End If
        End If

        ' Same table shifted up by 36. The highest entry, key 226, reaches 100.
        If オクターブ = 3 Then
            If keycode = 90 Then
                do1 = 72
                mi = 76
                so = 79
                si = 83
            End If
            If keycode = 88 Then
                do1 = 74
                mi = 77
                so = 81
                si = 84
            End If
            If keycode = 67 Then
                do1 = 76
                mi = 79
                so = 83
                si = 86
            End If
            If keycode = 86 Then
                do1 = 77
                mi = 81
                so = 84
                si = 88
            End If
            If keycode = 66 Then
                do1 = 79
                mi = 83
                so = 86
                si = 89
            End If
            If keycode = 78 Then
                do1 = 81
                mi = 84
                so = 88
                si = 91
            End If
            If keycode = 77 Then
                do1 = 83
                mi = 86
                so = 89
                si = 93
            End If
            If keycode = 188 Then
                do1 = 84
                mi = 88
                so = 91
                si = 95
            End If
            If keycode = 190 Then
                do1 = 86
                mi = 89
                so = 93
                si = 96
            End If
            If keycode = 191 Then
                do1 = 88
                mi = 91
                so = 95
                si = 98
            End If
            If keycode = 226 Then
                do1 = 89
                mi = 93
                so = 96
                si = 100
            End If
        End If

        '音色・音長などを設定する
        Dim j As Integer
        ' i is a class-level field and is left on the terminating record afterwards. The scan
        ' needs a record with field 5 equal to 0 somewhere at or after 20000. Otherwise i runs
        ' past the array's bound and indexing throws.
        i = 20000

        Do Until data(5, i) = 0
            ' A record with field 5 equal to 100 is a marker whose field 1 holds a pitch. The
            ' record just before it holds that pitch's settings. For example, a marker at 20005
            ' with field 1 = 36 copies all ten fields of record 20004 into slot 1. If several
            ' markers carry the same pitch, the last one scanned wins.
            If (data(5, i) = 100) And (data(1, i) = do1) Then
                For j = 1 To 10
                    data(j, 1) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = mi) Then
                For j = 1 To 10
                    data(j, 2) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = so) Then
                For j = 1 To 10
                    data(j, 3) = data(j, i - 1)
                Next j
            End If
            ' The fourth pitch does more: besides filling slot 4, it also copies the marker record
            ' itself into slot 5. So slot 5 is only rebuilt when a marker for this pitch exists.
            If (data(5, i) = 100) And (data(1, i) = si) Then
                For j = 1 To 10
                    data(j, 4) = data(j, i - 1)
                    data(j, 5) = data(j, i)
                Next j
                ' Slot 5 keeps field 5 = 100 and fields 7 to 10 from the marker record. Fields 1
                ' to 4 are replaced by the four chord pitches and field 6 by 太さ, which gives one
                ' record holding the whole chord.
                data(1, 5) = do1
                data(2, 5) = mi
                data(3, 5) = so
                data(4, 5) = si
                data(6, 5) = 太さ
            End If

            ' Every record is visited, even after all four pitches have matched, so later markers
            ' can still overwrite earlier ones.
            i = i + 1
        Loop

        単音設定 = 0
        ' The value 9 is written unconditionally, whether or not any marker matched.
        MIDI拡張設定 = 9
        和音指定 = 0

    End Sub

    ''和音コードの入力
    Sub 和音コード8(ByVal keycode As Integer)

        '音高を格納する変数にキーボードに対応する音高を格納
        Dim do1 As Integer '和音の根音
        ' Uses the same key-to-pitch tables as 和音コード10. Before the scan, it raises the third
        ' listed pitch by one and replaces the fourth with 0.
        Dim mi As Integer '和音の３音目
        Dim so As Integer '和音の５音目
        Dim si As Integer '和音の７音目

        '音高を入れる
        If オクターブ = 0 Then
            ' Identical to the octave 0 table of 和音コード10. For example, Z gives 36, 40, 43, 47
            ' before the adjustment below.
            If keycode = 90 Then
                do1 = 36
                mi = 40
                so = 43
                si = 47
            End If
            If keycode = 88 Then
                do1 = 38
                mi = 41
                so = 45
                si = 48
            End If
            If keycode = 67 Then
                do1 = 40
                mi = 43
                so = 47
                si = 50
            End If
            If keycode = 86 Then
                do1 = 41
                mi = 45
                so = 48
                si = 52
            End If
            If keycode = 66 Then
                do1 = 43
                mi = 47
                so = 50
                si = 53
            End If
            If keycode = 78 Then
                do1 = 45
                mi = 48
                so = 52
                si = 55
            End If
            If keycode = 77 Then
                do1 = 47
                mi = 50
                so = 53
                si = 57
            End If
            If keycode = 188 Then
                do1 = 48
                mi = 52
                so = 55
                si = 59
            End If
            If keycode = 190 Then
                do1 = 50
                mi = 53
                so = 57
                si = 60
            End If
            If keycode = 191 Then
                do1 = 52
                mi = 55
                so = 59
                si = 62
            End If
            If keycode = 226 Then
                do1 = 53
                mi = 57
                so = 60
                si = 64
            End If
        End If

        ' Octave 1 table, each pitch 12 above octave 0.
        If オクターブ = 1 Then
            If keycode = 90 Then
                do1 = 48
                mi = 52
                so = 55
                si = 59
            End If
            If keycode = 88 Then
                do1 = 50
                mi = 53
                so = 57
                si = 60
            End If
            If keycode = 67 Then
                do1 = 52
                mi = 55
                so = 59
                si = 62
            End If
            If keycode = 86 Then
                do1 = 53
                mi = 57
                so = 60
                si = 64
            End If
            If keycode = 66 Then
                do1 = 55
                mi = 59
                so = 62
                si = 65
            End If
            If keycode = 78 Then
                do1 = 57
                mi = 60
                so = 64
                si = 67
            End If
            If keycode = 77 Then
                do1 = 59
                mi = 62
                so = 65
                si = 69
            End If
            If keycode = 188 Then
                do1 = 60
                mi = 64
                so = 67
                si = 71
            End If
            If keycode = 190 Then
                do1 = 62
                mi = 65
                so = 69
                si = 72
            End If
            If keycode = 191 Then
                do1 = 64
                mi = 67
                so = 71
                si = 74
            End If
            If keycode = 226 Then
                do1 = 65
                mi = 69
                so = 72
                si = 76
            End If
        End If

        ' Octave 2 table, each pitch 24 above octave 0.
        If オクターブ = 2 Then
            If keycode = 90 Then
                do1 = 60
                mi = 64
                so = 67
                si = 71
            End If
            If keycode = 88 Then
                do1 = 62
                mi = 65
                so = 69
                si = 72
            End If
            If keycode = 67 Then
                do1 = 64
                mi = 67
                so = 71
                si = 74
            End If
            If keycode = 86 Then
                do1 = 65
                mi = 69
                so = 72
                si = 76
            End If
            If keycode = 66 Then
                do1 = 67
                mi = 71
                so = 74
                si = 77
            End If
            If keycode = 78 Then
                do1 = 69
                mi = 72
                so = 76
                si = 79
            End If
            If keycode = 77 Then
                do1 = 71
                mi = 74
                so = 77
                si = 81
            End If
            If keycode = 188 Then
                do1 = 72
                mi = 76
                so = 79
                si = 83
            End If
            If keycode = 190 Then
                do1 = 74
                mi = 77
                so = 81
                si = 84
            End If
            If keycode = 191 Then
                do1 = 76
                mi = 79
                so = 83
                si = 86
            End If
            If keycode = 226 Then
                do1 = 77
                mi = 81
                so = 84
                si = 88
            End If
        End If

        ' Octave 3 table, each pitch 36 above octave 0.
        If オクターブ = 3 Then
            If keycode = 90 Then
                do1 = 72
                mi = 76
                so = 79
                si = 83
            End If
            If keycode = 88 Then
                do1 = 74
                mi = 77
                so = 81
                si = 84
            End If
            If keycode = 67 Then
                do1 = 76
                mi = 79
                so = 83
                si = 86
            End If
            If keycode = 86 Then
                do1 = 77
                mi = 81
                so = 84
                si = 88
            End If
            If keycode = 66 Then
                do1 = 79
                mi = 83
                so = 86
                si = 89
            End If
            If keycode = 78 Then
                do1 = 81
                mi = 84
                so = 88
                si = 91
            End If
            If keycode = 77 Then
                do1 = 83
                mi = 86
                so = 89
                si = 93
            End If
            If keycode = 188 Then
                do1 = 84
                mi = 88
                so = 91
                si = 95
            End If
            If keycode = 190 Then
                do1 = 86
                mi = 89
                so = 93
                si = 96
            End If
            If keycode = 191 Then
                do1 = 88
                mi = 91
                so = 95
                si = 98
            End If
            If keycode = 226 Then
                do1 = 89
                mi = 93
                so = 96
                si = 100
            End If
        End If

        '音色・音長などを設定する
        Dim j As Integer
        ' After this adjustment, Z at octave 0 looks up 36, 40, 44 and 0. Because si is 0, slot 4
        ' and the slot 5 chord record are only written if a marker record has 0 in field 1.
        so = so + 1
        si = 0
        i = 20000

        ' Same marker scan as in 和音コード10. It starts at 20000, stops at the first record whose
        ' field 5 is 0, and copies the preceding record for each matched pitch.
        Do Until data(5, i) = 0
            If (data(5, i) = 100) And (data(1, i) = do1) Then
                For j = 1 To 10
                    data(j, 1) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = mi) Then
                For j = 1 To 10
                    data(j, 2) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = so) Then
                For j = 1 To 10
                    data(j, 3) = data(j, i - 1)
                Next j
            End If
            ' This branch fires only for a marker whose field 1 is 0, since si was forced to 0
            ' above. It then stores 0 as the chord's fourth pitch in slot 5.
            If (data(5, i) = 100) And (data(1, i) = si) Then
                For j = 1 To 10
                    data(j, 4) = data(j, i - 1)
                    data(j, 5) = data(j, i)
                Next j
                data(1, 5) = do1
                data(2, 5) = mi
                data(3, 5) = so
                data(4, 5) = si
                data(6, 5) = 太さ
            End If

            i = i + 1
        Loop

        単音設定 = 0
        ' Same closing state as the other routines. It runs even when nothing matched.
        MIDI拡張設定 = 9
        和音指定 = 0

    End Sub

    ''和音コードの入力
    Sub 和音コード(ByVal keycode As Integer)

        '音高を格納する変数にキーボードに対応する音高を格納
        Dim do1 As Integer

        '音高を入れる
        If オクターブ = 0 Then
            ' Only the root comes from the keys here. Besides the white-key row, S, D, G, H, J, L
            ' and key 187 give the in-between pitches 37, 39, 42, 44, 46, 49, 51 at octave 0.
            If keycode = 83 Then
                do1 = 37
            End If
            If keycode = 68 Then
                do1 = 39
            End If
            If keycode = 71 Then
                do1 = 42
            End If
            If keycode = 72 Then
                do1 = 44
            End If
            If keycode = 74 Then
                do1 = 46
            End If
            If keycode = 76 Then
                do1 = 49
            End If
            If keycode = 187 Then
                do1 = 51
            End If

            ' The white-key row uses the same roots as in the other two routines, for example Z =
            ' 36 and comma = 48.
            If keycode = 90 Then
                do1 = 36
            End If
            If keycode = 88 Then
                do1 = 38
            End If
            If keycode = 67 Then
                do1 = 40
            End If
            If keycode = 86 Then
                do1 = 41
            End If
            If keycode = 66 Then
                do1 = 43
            End If
            If keycode = 78 Then
                do1 = 45
            End If
            If keycode = 77 Then
                do1 = 47
            End If
            If keycode = 188 Then
                do1 = 48
            End If
            If keycode = 190 Then
                do1 = 50
            End If
            If keycode = 191 Then
                do1 = 52
            End If
            If keycode = 226 Then
                do1 = 53
            End If
        End If

        ' Octave 1 adds 12 to every root, for example S = 49 and Z = 48.
        If オクターブ = 1 Then
            If keycode = 83 Then
                do1 = 49
            End If
            If keycode = 68 Then
                do1 = 51
            End If
            If keycode = 71 Then
                do1 = 54
            End If
            If keycode = 72 Then
                do1 = 56
            End If
            If keycode = 74 Then
                do1 = 58
            End If
            If keycode = 76 Then
                do1 = 61
            End If
            If keycode = 187 Then
                do1 = 63
            End If

            If keycode = 90 Then
                do1 = 48
            End If
            If keycode = 88 Then
                do1 = 50
            End If
            If keycode = 67 Then
                do1 = 52
            End If
            If keycode = 86 Then
                do1 = 53
            End If
            If keycode = 66 Then
                do1 = 55
            End If
            If keycode = 78 Then
                do1 = 57
            End If
            If keycode = 77 Then
                do1 = 59
            End If
            If keycode = 188 Then
                do1 = 60
            End If
            If keycode = 190 Then
                do1 = 62
            End If
            If keycode = 191 Then
                do1 = 64
            End If
            If keycode = 226 Then
                do1 = 65
            End If
        End If

        ' Octave 2 adds 24, for example S = 61 and Z = 60.
        If オクターブ = 2 Then
            If keycode = 83 Then
                do1 = 61
            End If
            If keycode = 68 Then
                do1 = 63
            End If
            If keycode = 71 Then
                do1 = 66
            End If
            If keycode = 72 Then
                do1 = 68
            End If
            If keycode = 74 Then
                do1 = 70
            End If
            If keycode = 76 Then
                do1 = 73
            End If
            If keycode = 187 Then
                do1 = 75
            End If

            If keycode = 90 Then
                do1 = 60
            End If
            If keycode = 88 Then
                do1 = 62
            End If
            If keycode = 67 Then
                do1 = 64
            End If
            If keycode = 86 Then
                do1 = 65
            End If
            If keycode = 66 Then
                do1 = 67
            End If
            If keycode = 78 Then
                do1 = 69
            End If
            If keycode = 77 Then
                do1 = 71
            End If
            If keycode = 188 Then
                do1 = 72
            End If
            If keycode = 190 Then
                do1 = 74
            End If
            If keycode = 191 Then
                do1 = 76
            End If
            If keycode = 226 Then
                do1 = 77
            End If
        End If

        ' Octave 3 adds 36, for example S = 73 and key 226 = 89.
        If オクターブ = 3 Then
            If keycode = 83 Then
                do1 = 73
            End If
            If keycode = 68 Then
                do1 = 75
            End If
            If keycode = 71 Then
                do1 = 78
            End If
            If keycode = 72 Then
                do1 = 80
            End If
            If keycode = 74 Then
                do1 = 82
            End If
            If keycode = 76 Then
                do1 = 85
            End If
            If keycode = 187 Then
                do1 = 87
            End If

            If keycode = 90 Then
                do1 = 72
            End If
            If keycode = 88 Then
                do1 = 74
            End If
            If keycode = 67 Then
                do1 = 76
            End If
            If keycode = 86 Then
                do1 = 77
            End If
            If keycode = 66 Then
                do1 = 79
            End If
            If keycode = 78 Then
                do1 = 81
            End If
            If keycode = 77 Then
                do1 = 83
            End If
            If keycode = 188 Then
                do1 = 84
            End If
            If keycode = 190 Then
                do1 = 86
            End If
            If keycode = 191 Then
                do1 = 88
            End If
            If keycode = 226 Then
                do1 = 89
            End If
        End If

        '和音の設定（反転含む）
        '１長３度
        Dim mi3 As Integer
        ' The other three notes are offsets from do1 chosen by 和音. When 和音反転 is 1, so3 drops by
        ' 12, and so does si4 when it is not 0, so they sound below the root.
        Dim so3 As Integer
        Dim si4 As Integer
        If 和音 = 1 Then
            ' For 和音 = 1 and do1 = 60: mi3 = 64 and so3 = 67, or 55 when lowered. si4 stays 0 in
            ' both forms.
            If 和音反転 = 1 Then
                mi3 = do1 + 4
                so3 = do1 + 7 - 12
                si4 = 0
            Else
                mi3 = do1 + 4
                so3 = do1 + 7
                si4 = 0
            End If
        End If
        '２短３度
        If 和音 = 2 Then
            ' Like type 1 but with the second note 3 above the root. For do1 = 60 this gives 63
            ' and 67, or 63 and 55 when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 3
                so3 = do1 + 7 - 12
                si4 = 0
            Else
                mi3 = do1 + 3
                so3 = do1 + 7
                si4 = 0
            End If
        End If
        '３長９度
        If 和音 = 3 Then
            ' Adds a fourth note 11 above the root. For do1 = 60 this gives 64, 67, 71, or 64, 55,
            ' 59 when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 4
                so3 = do1 + 7 - 12
                si4 = do1 + 12 - 1 - 12
            Else
                mi3 = do1 + 4
                so3 = do1 + 7
                si4 = do1 + 12 - 1
            End If
        End If
        '４短９度
        If 和音 = 4 Then
            ' Offsets 3, 7 and 10. For do1 = 60 this gives 63, 67, 70, or 63, 55, 58 when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 3
                so3 = do1 + 7 - 12
                si4 = do1 + 12 - 2 - 12
            Else
                mi3 = do1 + 3
                so3 = do1 + 7
                si4 = do1 + 12 - 2
            End If
        End If
        '５増９度
        If 和音 = 5 Then
            ' Offsets 4, 7 and 10, the same as type 4 except for the second note.
            If 和音反転 = 1 Then
                mi3 = do1 + 4
                so3 = do1 + 7 - 12
                si4 = do1 + 12 - 2 - 12
            Else
                mi3 = do1 + 4
                so3 = do1 + 7
                si4 = do1 + 12 - 2
            End If
        End If
        '６増２度
        If 和音 = 6 Then
            ' Offsets 3, 7 and 11. For do1 = 60 this gives 63, 67, 71, or 63, 55, 59 when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 3
                so3 = do1 + 7 - 12
                si4 = do1 + 12 - 1 - 12
            Else
                mi3 = do1 + 3
                so3 = do1 + 7
                si4 = do1 + 12 - 1
            End If
        End If
        '７減７度
        If 和音 = 7 Then
            ' Offsets 3, 6 and 9. For do1 = 60 this gives 63, 66, 69, or 63, 54, 57 when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 3
                so3 = do1 + 6 - 12
                si4 = do1 + 9 - 12
            Else
                mi3 = do1 + 3
                so3 = do1 + 6
                si4 = do1 + 9
            End If
        End If
        '８増４度
        If 和音 = 8 Then
            ' Offsets 4 and 8 with no fourth note. For do1 = 60 this gives 64 and 68, or 64 and 56
            ' when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 4
                so3 = do1 + 8 - 12
                si4 = 0
            Else
                mi3 = do1 + 4
                so3 = do1 + 8
                si4 = 0
            End If
        End If
        '９完全４度
        If 和音 = 9 Then
            ' Offsets 5 and 7 with no fourth note. For do1 = 60 this gives 65 and 67, or 65 and 55
            ' when lowered.
            If 和音反転 = 1 Then
                mi3 = do1 + 5
                so3 = do1 + 7 - 12
                si4 = 0
            Else
                mi3 = do1 + 5
                so3 = do1 + 7
                si4 = 0
            End If
        End If

        '音色・音長などを設定する
        Dim j As Integer
        ' Same marker scan as the other two routines, now looking up do1, mi3, so3 and si4. For
        ' types with si4 = 0, slot 4 and slot 5 depend on a marker whose field 1 is 0.
        i = 20000

        Do Until data(5, i) = 0
            If (data(5, i) = 100) And (data(1, i) = do1) Then
                For j = 1 To 10
                    data(j, 1) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = mi3) Then
                For j = 1 To 10
                    data(j, 2) = data(j, i - 1)
                Next j
            End If
            If (data(5, i) = 100) And (data(1, i) = so3) Then
                For j = 1 To 10
                    data(j, 3) = data(j, i - 1)
                Next j
            End If
            ' As in the other routines, the fourth note's marker both fills slot 4 and rebuilds
            ' slot 5. Slot 5 then holds the computed pitches, including the lowered ones when 和音反転
            ' is 1.
            If (data(5, i) = 100) And (data(1, i) = si4) Then
                For j = 1 To 10
                    data(j, 4) = data(j, i - 1)
                    data(j, 5) = data(j, i)
                Next j
                data(1, 5) = do1
                data(2, 5) = mi3
                data(3, 5) = so3
                data(4, 5) = si4
                data(6, 5) = 太さ
            End If

            i = i + 1
        Loop

        単音設定 = 0
        ' The closing state is the same as in 和音コード10 and 和音コード8, so any of the three routines
        ' leaves the form in the same mode.
        MIDI拡張設定 = 9
        和音指定 = 0

    End Sub
End Class
