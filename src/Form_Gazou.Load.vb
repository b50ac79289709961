' Checks the disk for the current sample's image files and records each one found in htValidGazou.
' Each key is the heikin number times 100, plus the image type times 10, plus an optional carton
' colour digit from 1 to 3, so key 232 means heikin 2, type 30, colour 2. fnc_GazouChk fills that
' table and moves both heikin combos to an entry that has images, and CreateHeikinItem builds the
' combo items from the same keys. The three Select methods turn the chosen combo text back into a
' heikin number, then enable, and if needed check, the radio buttons whose keys exist.
' GetKaisuFromUI reports the heikin number for the active tab, and every method reflects whatever
' keys htValidGazou holds when it is called.
Imports GrapeCity.Win.Editors
Imports System.Runtime.InteropServices
Imports S001.Module_Panda

Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

    Private WithEvents DropDownButton1 As GrapeCity.Win.Editors.DropDownButton
    Private WithEvents DropDownButton2 As GrapeCity.Win.Editors.DropDownButton
    ''' <summary>
    ''' Combo of heikin numbers that have plain images; CreateHeikinItem rebuilds its items and
    ''' fnc_GazouChk may move its SelectedIndex.
    ''' </summary>
    Private WithEvents cmbHeikinNormal As GrapeCity.Win.Editors.GcComboBox
    ''' <summary>
    ''' Combo of heikin numbers that have carton colour images, filled and moved the same way as
    ''' cmbHeikinNormal.
    ''' </summary>
    Private WithEvents cmbHeikinCarton As GrapeCity.Win.Editors.GcComboBox

    Private Sub Form_Gazou_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = New System.Drawing.Icon(GetIcon)
        Me.Text = GetFrmtitle()

        ' The item lists come from htValidGazou as it is when the form loads; if it holds no
        ' matching keys, both combos end up empty and disabled.
        Call CreateHeikinItem()
        Call Gazou_Load()
        Call Gazou_View()
        Call Form_Resize()
    End Sub

    ''' <summary>
    ''' Rebuilds htValidGazou from the files on disk, moves each combo to a heikin that has images,
    ''' and resets nStartNo and nZoom. Returns True when the plain set or the carton set has at
    ''' least one file; any exception shows messages and returns False.
    ''' </summary>
    Public Function fnc_GazouChk() As Boolean

        Dim strGazou As String
        Dim k As Integer
        Dim n As Integer
        Dim m As Integer
        Dim bFound As Boolean

        Try


            'gazou=FALSE
            bGazou = False

            Cursor.Current = Cursors.WaitCursor

            ' Clearing first keeps keys from an earlier sample from surviving. Only existing files
            ' add keys, so ContainsKey alone means the file is present.
            htValidGazou.Clear()
            ' k steps through 100, 200 and 300 (heikin 1 to 3) and n through 10 to 50 (image
            ' type). The path receives k/100 and n/10, so k=200, n=30 asks for heikin 2, type 3
            ' and stores key 230. In all, 15 plain probes and 45 colour probes make 60 Dir calls.
            For k = 100 To 300 Step 100

                For n = 10 To 50 Step 10

                    strGazou = GetGazouPath(nSoftNo, nSampleNo, CInt(k / 100), nRiceMode, CInt(n / 10))
                    If Len(Dir(strGazou)) > 0 Then
                        htValidGazou(k + n) = True
                    End If

                    'もう一度
                    For m = 1 To 3

                        ' Colour variants pass n+m (11 to 53) as the type argument, so k=100,
                        ' n=20, m=3 probes type 23 and stores key 123.
                        strGazou = GetGazouPath(nSoftNo, nSampleNo, CInt(k / 100), nRiceMode, n + m)

                        If Len(Dir(strGazou)) > 0 Then
                            htValidGazou(k + n + m) = True
                        End If

                    Next

                Next n
            Next k

            bFound = False
            For n = 10 To 50 Step 10
                ' SelectedIndex is multiplied by 100 as it is, so index 1 tests keys 110 to 150
                ' and index 2 tests keys 210 to 250.
                If htValidGazou.ContainsKey((cmbHeikinNormal.SelectedIndex * 100 + n)) Then
                    bFound = True
                    Exit For
                End If
            Next

            ' If the current index has no plain image, the first heikin in order 1 to 3 with any
            ' plain type wins, and its number becomes the SelectedIndex. For example, keys 230 and
            ' 250 alone give SelectedIndex 2.
            If (bFound = False) Then
                For k = 100 To 300 Step 100
                    For n = 10 To 50 Step 10
                        If htValidGazou.ContainsKey(k + n) Then
                            cmbHeikinNormal.SelectedIndex = CInt(k / 100)
                            bFound = True
                            Exit For
                        End If
                    Next
                    If bFound Then
                        Exit For
                    End If
                Next
            End If

            ' No plain image for any heikin, so the first item is selected.
            If bFound = False Then
                cmbHeikinNormal.SelectedIndex = 0
            End If


            ' bGazou collects the results of both searches, so either set alone is enough for a
            ' True result.
            bGazou = bGazou Or bFound

            bFound = False
            For n = 10 To 50 Step 10
                For m = 1 To 3
                    ' A carton hit needs one of the colour keys n+1 to n+3 under some type.
                    If htValidGazou.ContainsKey((cmbHeikinCarton.SelectedIndex * 100 + n + m)) Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound Then
                    Exit For
                End If
            Next

            ' This is the same fallback over the colour keys. For example, if 342 is the only
            ' colour key, SelectedIndex becomes 3.
            If (bFound = False) Then
                For k = 100 To 300 Step 100
                    For n = 10 To 50 Step 10
                        For m = 1 To 3
                            If htValidGazou.ContainsKey((k + n + m)) Then
                                cmbHeikinCarton.SelectedIndex = CInt(k / 100)
                                bFound = True
                                Exit For
                            End If
                        Next
                        If bFound Then
                            Exit For
                        End If
                    Next
                    If bFound Then
                        Exit For
                    End If
                Next
            End If

            If bFound = False Then
                cmbHeikinCarton.SelectedIndex = 0
            End If
            bGazou = bGazou Or bFound





            ' The start position and zoom are reset to 0 and 100 on every run that does not throw,
            ' whether or not images were found.
            nStartNo = 0
            nZoom = 100
            If bGazou = False Then
                Call setMessage(1, "画像がありません!!")
            End If
            Cursor.Current = Cursors.Default
            fnc_GazouChk = bGazou

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Cursor.Current = Cursors.Default
            Call setMessage(1, "画像がありません!!")
            ' Err still describes the caught exception inside the Catch block, so its number and
            ' description appear in the box.
            MsgBox(CStr(Err.Number) & vbCrLf & Err.Description)

            ' On the normal path, control falls into ExitFunc and returns bGazou, so ExitSub is
            ' reached only from this jump.
            GoTo ExitSub
        End Try


ExitFunc:
        Exit Function

ExitSub:
        fnc_GazouChk = False
    End Function



    ''' <summary>
    ''' A heikin gets an item in the plain combo when it has a key ending in exactly 10, 20, 30, 40
    ''' or 50. It gets an item in the carton combo when it has a key ending in 11–13, 21–23, 31–33
    ''' or 51–53. Items are added only for heikin numbers present and in ascending order, so an
    ''' item's index need not equal its heikin number; the other methods read the item text for that
    ''' reason.
    ''' </summary>
    Private Sub CreateHeikinItem()
        Dim normal As Boolean = False
        Dim carton As Boolean = False
        Dim cracking As Boolean = False

        For Each key As Integer In htValidGazou.Keys
            ' Key 232 splits into pict_num 32 and heikin_num 2; integer division keeps only the
            ' hundreds.
            Dim pict_num As Integer = key Mod 100
            Dim heikin_num As Integer = key \ 100
            Dim ok As Boolean = False

            If pict_num = 10 Then
                ok = True
            End If
            If pict_num = 20 Then
                ok = True
            End If
            If pict_num = 30 Then
                ok = True
            End If
            If pict_num = 40 Then
                ok = True
            End If
            If pict_num = 50 Then
                ok = True
            End If
            If ok Then
                ' Heikin numbers outside 1 to 3 match no case and add nothing.
                Select Case heikin_num
                    Case 1
                        normal = True
                    Case 2
                        carton = True
                    Case 3
                        cracking = True
                End Select
            End If


        Next

        cmbHeikinNormal.Items.Clear()

        If normal Or carton Or cracking Then
            If normal Then
                cmbHeikinNormal.Items.Add(New ListItem("１回目"))
            End If
            If carton Then
                cmbHeikinNormal.Items.Add(New ListItem("２回目"))
            End If
            If cracking Then
                cmbHeikinNormal.Items.Add(New ListItem("３回目"))
            End If
            cmbHeikinNormal.Enabled = True


            ' Index 0 is the lowest heikin that has plain images.
            cmbHeikinNormal.SelectedIndex = 0
        Else
            ' An empty, disabled combo is the state the SelectedIndex < 0 branches of the Select
            ' methods handle.
            cmbHeikinNormal.Enabled = False

        End If


        ' The flags are reused for the carton pass, so they must be reset here, or plain results
        ' would add carton items.
        normal = False
        carton = False
        cracking = False


        For Each key As Integer In htValidGazou.Keys
            Dim pict_num As Integer = key Mod 100
            Dim heikin_num As Integer = key \ 100
            Dim ok As Boolean = False
            ' There is no range for 41 to 43, so type 40 never earns a carton item; the carton
            ' radio buttons have no type 40 either.
            If pict_num >= 11 And pict_num <= 13 Then
                ok = True
            End If
            If pict_num >= 21 And pict_num <= 23 Then
                ok = True
            End If
            If pict_num >= 31 And pict_num <= 33 Then
                ok = True
            End If
            If pict_num >= 51 And pict_num <= 53 Then
                ok = True
            End If

            If ok Then
                Select Case heikin_num
                    Case 1
                        normal = True
                    Case 2
                        carton = True
                    Case 3
                        cracking = True
                End Select
            End If
        Next

        cmbHeikinCarton.Items.Clear()
        If normal Or carton Or cracking Then
            If normal Then
                cmbHeikinCarton.Items.Add(New ListItem("１回目"))
            End If
            If carton Then
                cmbHeikinCarton.Items.Add(New ListItem("２回目"))
            End If
            If cracking Then
                cmbHeikinCarton.Items.Add(New ListItem("３回目"))
            End If
            cmbHeikinCarton.Enabled = True
            cmbHeikinCarton.SelectedIndex = 0
        Else
            cmbHeikinCarton.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Matches the five plain image-type options to the heikin chosen in cmbHeikinNormal. Returns
    ''' True only when it changed which option is checked. Types map to options out of order: 10 to
    ''' Option_Gazou_0, 20 to _2, 30 to _1, 40 to _3 and 50 to _4.
    ''' </summary>
    Private Function SelectNormalGazouSyubetu() As Boolean
        Dim t As Integer

        If cmbHeikinNormal.SelectedIndex < 0 Then
            Option_Gazou_0.Enabled = False
            Option_Gazou_2.Enabled = False
            Option_Gazou_1.Enabled = False
            Option_Gazou_3.Enabled = False
            Option_Gazou_4.Enabled = False
            Return False
        End If

        Dim v As String
        v = cmbHeikinNormal.SelectedItem.Text

        Dim heikin_value As Integer
        ' The heikin number comes from the item text, not the index, because CreateHeikinItem
        ' skips heikins without images.
        If v = "１回目" Then
            heikin_value = 1
        ElseIf v = "２回目" Then
            heikin_value = 2
        ElseIf v = "３回目" Then
            heikin_value = 3
        Else
            Return False
        End If

        ' Each option is enabled exactly when its key heikin*100 + type exists. For example,
        ' heikin 2 with keys 220 and 240 enables Option_Gazou_2 and Option_Gazou_3 and disables
        ' the other three.
        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_value * 100 + i * 10)) Then
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_0.Enabled = True
                    Case 20
                        Option_Gazou_2.Enabled = True
                    Case 30
                        Option_Gazou_1.Enabled = True
                    Case 40
                        Option_Gazou_3.Enabled = True
                    Case 50
                        Option_Gazou_4.Enabled = True
                End Select
            Else
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_0.Enabled = False
                    Case 20
                        Option_Gazou_2.Enabled = False
                    Case 30
                        Option_Gazou_1.Enabled = False
                    Case 40
                        Option_Gazou_3.Enabled = False
                    Case 50
                        Option_Gazou_4.Enabled = False
                End Select
            End If
        Next

        ' Only the first available type is tested, because of the Exit For. If its option is
        ' already checked, nothing changes and False is returned; a check on any other option goes
        ' on to the next loop.
        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_value * 100 + i * 10)) Then
                t = i * 10
                Select Case t
                    Case 10
                        If Option_Gazou_0.Checked Then
                            Return False
                        End If
                    Case 20
                        If Option_Gazou_2.Checked Then
                            Return False
                        End If
                    Case 30
                        If Option_Gazou_1.Checked Then
                            Return False
                        End If
                    Case 40
                        If Option_Gazou_3.Checked Then
                            Return False
                        End If
                    Case 50
                        If Option_Gazou_4.Checked Then
                            Return False
                        End If
                End Select
                Exit For
            End If
        Next


        ' Checks the option for the first available type and reports the change.
        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_value * 100 + i * 10)) Then
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_0.Checked = True
                    Case 20
                        Option_Gazou_2.Checked = True
                    Case 30
                        Option_Gazou_1.Checked = True
                    Case 40
                        Option_Gazou_3.Checked = True
                    Case 50
                        Option_Gazou_4.Checked = True
                End Select
                Return True
            End If
        Next

        ' With no plain image for this heikin, Option_Gazou_0 becomes the checked default, and the
        ' result is True only if that moved the check.
        If Option_Gazou_0.Checked = False Then
            Option_Gazou_0.Checked = True
            Return True
        End If


        Return False
    End Function

    ''' <summary>
    ''' Carton counterpart of the plain method. A type counts as available when any of its three
    ''' colour keys exists; for example, key 122 alone makes type 20 (Option_Gazou_Carton_Trans)
    ''' available for heikin 1. Type 40 has no option and matches no case.
    ''' </summary>
    Private Function SelectCartonGazouSyubetu() As Boolean
        Dim t As Integer = 0


        If cmbHeikinCarton.SelectedIndex < 0 Then
            Option_Gazou_Carton_Reflect.Enabled = False
            Option_Gazou_Carton_Crack.Enabled = False
            Option_Gazou_Carton_Trans.Enabled = False
            Option_Gazou_Carton_Rear.Enabled = False
            Return False
        End If

        Dim v As String
        ' The heikin number is read from the text for the same reason as in the plain method.
        v = cmbHeikinCarton.SelectedItem.Text
        Dim heikin_index As Integer

        If v = "１回目" Then
            heikin_index = 1
        ElseIf v = "２回目" Then
            heikin_index = 2
        ElseIf v = "３回目" Then
            heikin_index = 3
        Else
            Return False
        End If

        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 1)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 2)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 3)) Then
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_Carton_Reflect.Enabled = True
                    Case 20
                        Option_Gazou_Carton_Trans.Enabled = True
                    Case 30
                        Option_Gazou_Carton_Crack.Enabled = True
                    Case 50
                        Option_Gazou_Carton_Rear.Enabled = True
                End Select
            Else
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_Carton_Reflect.Enabled = False
                    Case 20
                        Option_Gazou_Carton_Trans.Enabled = False
                    Case 30
                        Option_Gazou_Carton_Crack.Enabled = False
                    Case 50
                        Option_Gazou_Carton_Rear.Enabled = False
                End Select
            End If
        Next

        ' Unlike the plain method, every available type is tested, so a check on any available
        ' option is kept and False is returned.
        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 1)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 2)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 3)) Then
                t = i * 10
                Select Case t
                    Case 10
                        If Option_Gazou_Carton_Reflect.Checked Then
                            Return False
                        End If
                    Case 20
                        If Option_Gazou_Carton_Trans.Checked Then
                            Return False
                        End If
                    Case 30
                        If Option_Gazou_Carton_Crack.Checked Then
                            Return False
                        End If
                    Case 50
                        If Option_Gazou_Carton_Rear.Checked Then
                            Return False
                        End If
                End Select
            End If
        Next

        ' Otherwise the first available type, in the order 10, 20, 30, 50, gets the check.
        For i = 1 To 5
            If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 1)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 2)) Or htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + 3)) Then
                t = i * 10
                Select Case t
                    Case 10
                        Option_Gazou_Carton_Reflect.Checked = True
                        Return True
                    Case 20
                        Option_Gazou_Carton_Trans.Checked = True
                        Return True
                    Case 30
                        Option_Gazou_Carton_Crack.Checked = True
                        Return True
                    Case 50
                        Option_Gazou_Carton_Rear.Checked = True
                        Return True
                End Select
            End If
        Next

        ' With no colour image for this heikin, Reflect becomes the default check.
        If Not Option_Gazou_Carton_Reflect.Checked Then
            Option_Gazou_Carton_Reflect.Checked = True
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Enables the black, blue and white radio buttons (colour digits 1, 2 and 3) for the first
    ''' checked carton type. If the checked colour is not available there, it moves the check and
    ''' returns True. It reads the type options, so it follows whatever SelectCartonGazouSyubetu or
    ''' the user left checked.
    ''' </summary>
    Private Function SelectCartonGazouColor() As Boolean
        Dim t As Integer = 0


        If cmbHeikinCarton.SelectedIndex < 0 Then
            rbCartonBlack.Enabled = False
            rbCartonBlue.Enabled = False
            rbCartonWhite.Enabled = False
            Return False
        End If

        Dim v As String
        v = cmbHeikinCarton.SelectedItem.Text
        Dim heikin_index As Integer

        If v = "１回目" Then
            heikin_index = 1
        ElseIf v = "２回目" Then
            heikin_index = 2
        ElseIf v = "３回目" Then
            heikin_index = 3
        Else
            Return False
        End If

        For i = 1 To 5
            ' Unchecked types and type 40 are skipped, so the body runs only for the first checked
            ' type; the Exit For at the end stops any later type. If no type is checked, the
            ' result is False.
            Select Case (i * 10)
                Case 10
                    If (Option_Gazou_Carton_Reflect.Checked = False) Then
                        Continue For
                    End If
                Case 20
                    If (Option_Gazou_Carton_Trans.Checked = False) Then
                        Continue For
                    End If
                Case 30
                    If (Option_Gazou_Carton_Crack.Checked = False) Then
                        Continue For
                    End If
                Case 50
                    If (Option_Gazou_Carton_Rear.Checked = False) Then
                        Continue For
                    End If
                Case Else
                    Continue For
            End Select

            ' For example, heikin 3, type 30 with keys 331 and 333 enables black and white and
            ' disables blue.
            For j As Integer = 1 To 3
                If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + j)) Then
                    Select Case j
                        Case 1
                            rbCartonBlack.Enabled = True
                        Case 2
                            rbCartonBlue.Enabled = True
                        Case 3
                            rbCartonWhite.Enabled = True
                    End Select
                Else
                    Select Case j
                        Case 1
                            rbCartonBlack.Enabled = False
                        Case 2
                            rbCartonBlue.Enabled = False
                        Case 3
                            rbCartonWhite.Enabled = False
                    End Select
                End If
            Next

            ' A check on any available colour is kept, and False means nothing changed.
            For j As Integer = 1 To 3
                If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + j)) Then
                    Select Case j
                        Case 1
                            If (rbCartonBlack.Checked) Then
                                Return False
                            End If
                        Case 2
                            If (rbCartonBlue.Checked) Then
                                Return False
                            End If
                        Case 3
                            If (rbCartonWhite.Checked) Then
                                Return False
                            End If

                    End Select
                End If
            Next

            ' Otherwise the first available colour, in the order black, blue, white, is checked.
            For j As Integer = 1 To 3
                If htValidGazou.ContainsKey((heikin_index * 100 + i * 10 + j)) Then
                    Select Case j
                        Case 1
                            rbCartonBlack.Checked = True
                        Case 2
                            rbCartonBlue.Checked = True
                        Case 3
                            rbCartonWhite.Checked = True
                    End Select
                    Return True
                End If
            Next

            ' No colour key exists for this type, so black is the default. If it was already
            ' checked, the loop ends and False is returned.
            If (rbCartonBlack.Checked = False) Then
                rbCartonBlack.Checked = True
                Return True
            End If
            Exit For
        Next

        Return False
    End Function

    'Return heikin_no
    Private Function GetKaisuFromUI() As Integer
        ' -1 means no heikin. It is returned for tabs other than 0 and 1, for a combo with no
        ' selection, and for unknown item text.
        Dim heikin_no As Integer = -1

        ' Tab 0 reads the plain combo and tab 1 the carton combo, using the same text mapping as
        ' the Select methods.
        Select Case GcTabControl1.SelectedIndex
            Case 0
                If cmbHeikinNormal.SelectedIndex >= 0 Then
                    Dim v As String
                    v = cmbHeikinNormal.SelectedItem.Text

                    If v = "１回目" Then
                        heikin_no = 1
                    ElseIf v = "２回目" Then
                        heikin_no = 2
                    ElseIf v = "３回目" Then
                        heikin_no = 3
                    Else
                        heikin_no = -1
                    End If
                End If
            Case 1
                If cmbHeikinCarton.SelectedIndex >= 0 Then
                    Dim v As String
                    v = cmbHeikinCarton.SelectedItem.Text

                    If v = "１回目" Then
                        heikin_no = 1
                    ElseIf v = "２回目" Then
                        heikin_no = 2
                    ElseIf v = "３回目" Then
                        heikin_no = 3
                    Else
                        heikin_no = -1
                    End If
                End If

        End Select

        Return heikin_no
    End Function
End Class
