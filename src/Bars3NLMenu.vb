' Main menu window of the program: it shows a description label, opens data-entry, calculation and
' result-display forms, and keeps a six-entry recently used file list in the menu. All
' coordination goes through shared variables rather than parameters. KdataChange decides whether
' the user must confirm before leaving unsaved data. InOut and KindPost are set just before a form
' is created to pick its mode. The option flags KdataBackup and MultiColor are loaded by
' OptFileIn, mirrored in menu check marks and written back by OptFileOut on each toggle.
Partial Public Class Bars3NLMenu
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Opens recent-file slot i (1 to 6, from the UseFileA handlers) the same way as MenuFile0,
    ''' except that Fm is first set to UFileA(i). If the user declines the discard prompt, nothing
    ''' changes. Confirming clears KdataChange so the next prompt is not raised for the same edits.
    ''' </summary>
    Private Sub UFileAOpen(ByVal i As Integer)
        If KdataChange > 0 Then
            If MsgBox(Fmat + "ファイルが変更されていますが、保存なしでよいですか？", vbYesNo, _
                            "データ変更の警告") <> vbYes Then
                Exit Sub
            End If
            KdataChange = 0
        End If
        Fm = UFileA(i)
        InOut = 0
        Dim Fdat6 As New Bars3NLDat6
        Fdat6.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds the six recent-file menu items from UFileA(1..6). An empty slot disables its item
    ''' and blanks its text. A slot holding "abc" in position 3 shows as "3: abc". Clearing
    ''' KnewUFileA afterwards makes UseFileA_Popup skip the rebuild until something sets the flag
    ''' again.
    ''' </summary>
    Private Sub UFileAtreat()
        If UFileA(1) <> "" Then
            UseFileA1.Enabled = True
            UseFileA1.Text = "1: " + UFileA(1)
        Else
            UseFileA1.Enabled = False
            UseFileA1.Text = ""
        End If

        If UFileA(2) <> "" Then
            UseFileA2.Enabled = True
            UseFileA2.Text = "2: " + UFileA(2)
        Else
            UseFileA2.Enabled = False
            UseFileA2.Text = ""
        End If

        If UFileA(3) <> "" Then
            UseFileA3.Enabled = True
            UseFileA3.Text = "3: " + UFileA(3)
        Else
            UseFileA3.Enabled = False
            UseFileA3.Text = ""
        End If

        If UFileA(4) <> "" Then
            UseFileA4.Enabled = True
            UseFileA4.Text = "4: " + UFileA(4)
        Else
            UseFileA4.Enabled = False
            UseFileA4.Text = ""
        End If

        If UFileA(5) <> "" Then
            UseFileA5.Enabled = True
            UseFileA5.Text = "5: " + UFileA(5)
        Else
            UseFileA5.Enabled = False
            UseFileA5.Text = ""
        End If

        If UFileA(6) <> "" Then
            UseFileA6.Enabled = True
            UseFileA6.Text = "6: " + UFileA(6)
        Else
            UseFileA6.Enabled = False
            UseFileA6.Text = ""
        End If

        KnewUFileA = 0
    End Sub
    ''' <summary>
    ''' Asks for confirmation when data has changed, but leaves KdataChange as it is, so the warning
    ''' can appear again later.
    ''' </summary>
    Private Sub MenuCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCal.Click
        If KdataChange > 0 Then
            If MsgBox(Fm + "ファイルが変更されていますが、保存なしでよいですか？", vbYesNo, _
                            "データ変更の警告") <> vbYes Then
                Exit Sub
            End If
        End If
        Dim Fcalc As New Bars3NLCalc
        Fcalc.Show()
    End Sub

    ''' <summary>
    ''' KindPost is assigned before the form is constructed, so anything the new form reads during
    ''' construction or load sees this mode. The same pattern uses 2, 3 and 4 in the other display
    ''' handlers.
    ''' </summary>
    Private Sub MenuDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDisp.Click
        KindPost = 1
        Dim FPost As New Bars3NLPost
        FPost.Show()
    End Sub

    ''' <summary>
    ''' After confirmation, End terminates the whole application at once, without closing the other
    ''' open forms individually.
    ''' </summary>
    Private Sub MenuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEnd.Click
        If KdataChange > 0 Then
            If MsgBox(Fmat + "ファイルが変更されていますが、保存なしでよいですか？", vbYesNo, _
                            "データ変更の警告") <> vbYes Then
                Exit Sub
            End If
        End If
        End
    End Sub
    Private Sub MenuFile0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile0.Click
        If KdataChange > 0 Then
            If MsgBox(Fmat + "ファイルが変更されていますが、保存なしでよいですか？", vbYesNo, _
                            "データ変更の警告") <> vbYes Then
                Exit Sub
            End If
            KdataChange = 0
        End If
        ' InOut 0 here and 1 in MenuFile2 open the same Bars3NLDat6 form in two different modes.
        InOut = 0
        Dim Fdat6 As New Bars3NLDat6
        Fdat6.Show()
    End Sub

    Private Sub MenuFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile1.Click
        Dim Fdat1 As New Bars3NLDat1
        Fdat1.Show()
    End Sub
    Private Sub MenuFile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile2.Click
        InOut = 1
        Dim Fdat6 As New Bars3NLDat6
        Fdat6.Show()
    End Sub

    Private Sub Bars3NLMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s1, s2, s3 As String
        Dim s4 As String = "トラス、ラーメン、トラス・ラーメン混合"
        Dim s5 As String = "３次元非線形弾性解析"
        Dim s6 As String = "Bars3Dの構造データを使用"
        Dim s8 As String = "（部材は適宜分割しておく）"
        Dim s7 As String = "変位、応力、軸力等を算出"

        ' The start folder is the executable's directory.
        DirOpen = Application.StartupPath

        Cr = ControlChars.CrLf
        s1 = s4 + Cr + Cr + s5
        s2 = s1 + Cr + Cr + s6
        s3 = s2 + Cr + s8 + Cr + Cr + s7
        Label1.Text = s3

        ' Both options default to on before OptFileIn runs, so these values remain whenever the
        ' options file supplies nothing else.
        KdataBackup = 1
        MultiColor = 1

        OptFileIn()

        ' Check marks are only switched on here. A zero flag leaves the menu item in its designer
        ' state.
        If KdataBackup > 0 Then
            MenuBackup.Checked = True
        End If

        If MultiColor > 0 Then
            MenuMultiColor.Checked = True
        End If

        ' The recent-file list is read first and then shown, so UFileA is filled before
        ' UFileAtreat reads it.
        UseFileAIn()
        UFileAtreat()
    End Sub

    Private Sub MenuStDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStDraw.Click
        KindPost = 2
        Dim FPost As New Bars3NLPost
        FPost.Show()
    End Sub
    Private Sub UseFileA_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA.Popup
        If KnewUFileA > 0 Then
            UFileAtreat()
        End If
    End Sub
    Private Sub UseFileA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA1.Click
        UFileAOpen(1)
    End Sub
    Private Sub UseFileA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA2.Click
        UFileAOpen(2)
    End Sub
    Private Sub UseFileA3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA3.Click
        UFileAOpen(3)
    End Sub
    Private Sub UseFileA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA4.Click
        UFileAOpen(4)
    End Sub
    Private Sub UseFileA5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA5.Click
        UFileAOpen(5)
    End Sub
    Private Sub UseFileA6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA6.Click
        UFileAOpen(6)
    End Sub

    ''' <summary>
    ''' The check mark and KdataBackup are flipped together, then saved at once so the choice
    ''' persists across runs.
    ''' </summary>
    Private Sub MenuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBackup.Click
        If MenuBackup.Checked = True Then
            MenuBackup.Checked = False
            KdataBackup = 0
        Else
            MenuBackup.Checked = True
            KdataBackup = 1
        End If
        OptFileOut()
    End Sub

    Private Sub MenuMultiColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMultiColor.Click
        If MenuMultiColor.Checked = True Then
            MenuMultiColor.Checked = False
            MultiColor = 0
        Else
            MenuMultiColor.Checked = True
            MultiColor = 1
        End If
        OptFileOut()
    End Sub

    Private Sub MenuRound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRound.Click
        KindPost = 3
        Dim FPost As New Bars3NLPost
        FPost.Show()

    End Sub

    Private Sub MenuMainValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMainValue.Click
        KindPost = 4
        Dim FPost As New Bars3NLPost
        FPost.Show()

    End Sub
End Class
