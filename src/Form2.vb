' Edits one character slot's entry inside hex-string data owned by Form1 and writes it back. The
' caller must set f1 before Button1 is clicked. Button1 reads the slot chosen in f1's list and
' picks a source string from f1's radio buttons and flags. It then puts "0C" at the position
' chosen in ComboBox1, may set the first byte from ComboBox2's team color, splices the result into
' f1's data and has f1 rebuild and refresh. The ComboBox2 handlers set the flags that decide
' whether a "None" choice is written.
Partial Public Class Form2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public f1 As Form1
    ''' <summary>
    ''' Public, so the owning form can read or reset it. It works with ColorClicked to gate the
    ''' team-color write.
    ''' </summary>
    Public ColorChanged As Boolean = False
    Dim ColorClicked As Boolean = False
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim colorstring As String
        Dim selected2 As String
        Dim offset As Integer = 0
        Dim offset2 As Integer = 0
        Dim index As Integer
        Dim colorindex As Integer

        ' Kept so the same list entry can be selected again after f1 rebuilds its list.
        index = f1.CheckedListBox1.SelectedIndex

        ' Each later test overrides the earlier ones, so the most specific matching combination
        ' wins. For example, RadioButton3 with ProjectM and PM30 all set ends on
        ' BrawlSlotsInfoPM30.
        Dim slotstring As String = f1.CBlissSlotsInfo
        If f1.RadioButton1.Checked = True Then slotstring = f1.CBlissSlotsInfo
        If f1.RadioButton2.Checked = True Then slotstring = f1.CBlissTeamsSlotsInfo
        If f1.RadioButton2.Checked = True And f1.ProjectM = True Then slotstring = f1.CBlissTeamsSlotsInfoPM
        If f1.RadioButton3.Checked = True Then slotstring = f1.BrawlSlotsInfo
        If f1.RadioButton3.Checked = True And f1.ProjectM = True Then slotstring = f1.BrawlSlotsInfoPM
        If f1.RadioButton3.Checked = True And f1.ProjectM = True And f1.PM30 Then slotstring = f1.BrawlSlotsInfoPM30

        ' Each slot is 48 characters after a 16-character header, and slot 21 is 16 characters
        ' longer. Slot 21 reads 64 characters starting at 16+21*48=1024, ending at 1088. Slot 22
        ' then starts at 16+16+22*48=1088.
        If f1.CheckedListBox1.SelectedIndex > 21 Then offset = 16
        If f1.CheckedListBox1.SelectedIndex = 21 Then offset2 = 16
        If f1.CheckedListBox1.SelectedIndex < 40 Then
            selected2 = slotstring.Substring(16 + offset + (f1.CheckedListBox1.SelectedIndex) * 48, 48 + offset2)
        Else
            ' Slots 40 and 41 are read from their own strings, skipping the same 16-character
            ' header.
            If f1.CheckedListBox1.SelectedIndex = 40 Then selected2 = f1.RoySlotsInfo.Substring(16, 48)
            If f1.CheckedListBox1.SelectedIndex = 41 Then selected2 = f1.MewtwoSlotsInfo.Substring(16, 48)
        End If
        colorindex = ComboBox1.SelectedIndex
        ' Choices 0 and 1 are raised to 2, so the write below always lands past the first 12
        ' characters.
        If colorindex < 2 Then colorindex = 2
        ' With PM30 set, some slots get a higher minimum position.
        If f1.PM30 Then
            If f1.CheckedListBox1.SelectedIndex = 0 And colorindex < 9 Then colorindex = 9
            If f1.CheckedListBox1.SelectedIndex = 2 And colorindex < 8 Then colorindex = 8
            If f1.CheckedListBox1.SelectedIndex = 7 And colorindex < 9 Then colorindex = 9
            If f1.CheckedListBox1.SelectedIndex = 19 And colorindex < 9 Then colorindex = 9
        End If
        ' Slot 20 at position 11 also unchecks the next list entry and rewrites the stored data
        ' for this slot.
        If f1.CheckedListBox1.SelectedIndex = 20 And colorindex = 11 Then
            selected2 = selected2.Substring(0, (colorindex - 1) * 4) + "020A020B" + selected2.Substring(colorindex * 4, selected2.Length - colorindex * 4)

            f1.CheckedListBox1.SetItemChecked(f1.CheckedListBox1.SelectedIndex + 1, False)

            f1.VariableSlotsInfo = f1.VariableSlotsInfo.Substring(0, f1.CheckedListBox1.SelectedIndex * 48 + 16 + offset) + selected2 + f1.VariableSlotsInfo.Substring(20 + f1.CheckedListBox1.SelectedIndex * 48 + 48 + offset + offset2 + 4, f1.VariableSlotsInfo.Length - 16 - 48 - offset - offset2 - f1.CheckedListBox1.SelectedIndex * 48 - 8)
        End If
        ' Slot 21 puts "0C00" in front of its segment, replacing the 4 characters just before it.
        If f1.CheckedListBox1.SelectedIndex = 21 Then
            f1.VariableSlotsInfo = f1.VariableSlotsInfo.Substring(0, f1.CheckedListBox1.SelectedIndex * 48 + 16 + offset - 4) + "0C00" + selected2 + f1.VariableSlotsInfo.Substring(16 + f1.CheckedListBox1.SelectedIndex * 48 + 48 + offset + offset2, f1.VariableSlotsInfo.Length - 16 - 48 - offset - offset2 - f1.CheckedListBox1.SelectedIndex * 48)
        End If

        ' Overwrites 2 characters at colorindex*4+4 and keeps the rest. For colorindex 3 that
        ' gives chars 0–15, then "0C", then everything from char 18.
        selected2 = selected2.Substring(0, colorindex * 4 + 4) + "0C" + selected2.Substring(colorindex * 4 + 6, selected2.Length - colorindex * 4 - 6)
        If (f1.CheckedListBox1.SelectedIndex = 20 Or f1.CheckedListBox1.SelectedIndex = 37) And colorindex = 10 Then selected2 = selected2.Substring(0, colorindex * 4) + "020A" + selected2.Substring(colorindex * 4 + 4, selected2.Length - colorindex * 4 - 4)


        ' For these slots, the two characters just before the 4-character group at colorindex*4
        ' decide which value replaces that group.
        If (f1.CheckedListBox1.SelectedIndex = 34 Or f1.CheckedListBox1.SelectedIndex = 36 Or f1.CheckedListBox1.SelectedIndex = 39) And colorindex = 10 Then
            If selected2.Substring(colorindex * 4 - 2, 2) = "0A" Then
                selected2 = selected2.Substring(0, colorindex * 4) + "020B" + selected2.Substring(colorindex * 4 + 4, selected2.Length - colorindex * 4 - 4)
            ElseIf selected2.Substring(colorindex * 4 - 2, 2) = "09" Then
                selected2 = selected2.Substring(0, colorindex * 4) + "020A" + selected2.Substring(colorindex * 4 + 4, selected2.Length - colorindex * 4 - 4)
            End If
        End If

        ' The flags let an explicit pick of "None" (index 0) still write "02". Otherwise the first
        ' byte is left as it was read, as it is when the box holds typed text that names no team.
        If (ColorClicked And ColorChanged) Or ComboBox2.SelectedIndex > 0 Then
            colorstring = selected2.Substring(0, 2)
            If ComboBox2.SelectedItem = "None" Then colorstring = "02"
            If ComboBox2.SelectedItem = "Red" Then colorstring = "00"
            If ComboBox2.SelectedItem = "Green" Then colorstring = "03"
            If ComboBox2.SelectedItem = "Blue" Then colorstring = "01"
            selected2 = colorstring + selected2.Substring(2)
        End If

        Try

            ' Slots below 40 are spliced back at the same offset they were read from. Slots 40 and
            ' 41 are removed and re-added as lines at their stored offsets, with the original
            ' 16-character header put back in front.
            If f1.CheckedListBox1.SelectedIndex < 40 Then
                f1.VariableSlotsInfo = f1.VariableSlotsInfo.Substring(0, f1.CheckedListBox1.SelectedIndex * 48 + 16 + offset) + selected2 + f1.VariableSlotsInfo.Substring(16 + f1.CheckedListBox1.SelectedIndex * 48 + 48 + offset + offset2, f1.VariableSlotsInfo.Length - 16 - 48 - offset - offset2 - f1.CheckedListBox1.SelectedIndex * 48)
            ElseIf f1.CheckedListBox1.SelectedIndex = 40 Then
                f1.RemoveLine(f1.RoySlotsOffset, 0, 32)
                f1.AddLine(f1.RoySlotsOffset, Form1.HexStringToByteArray(f1.RoySlotsInfo.Substring(0, 16) + selected2), 32, f1.globalname)
            ElseIf f1.CheckedListBox1.SelectedIndex = 41 Then
                f1.RemoveLine(f1.MewtwoSlotsOffset, 0, 32)
                f1.AddLine(f1.MewtwoSlotsOffset, Form1.HexStringToByteArray(f1.MewtwoSlotsInfo.Substring(0, 16) + selected2), 32, f1.globalname)
            End If
        Catch ex As Exception
            MsgBox("Error")
            ' On any failure the slots code is left as it was and nothing more is written.
            Exit Sub
        End Try

        ' Refreshes f1 only after a successful write, because the Catch exits before this point.
        f1.UpdateGCT()
        f1.Button3.Enabled = False
        f1.FillListBox(False)
        f1.FindCodes(True)
        f1.CheckedListBox1.SetSelected(index, True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking alone does not count as a change. The write also needs SelectionChangeCommitted to
    ''' have fired.
    ''' </summary>
    Private Sub ComboBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.Click
        ColorClicked = True
    End Sub

    Private Sub ComboBox2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectionChangeCommitted
        ColorChanged = True
    End Sub
End Class
