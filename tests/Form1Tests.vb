Public Class Form1Tests

    ' A GCT with the slots code, Roy's code and the end line, but no Mewtwo code.
    Private Function OpenGct() As Form1
        Dim f1 As New Form1
        f1.Show()
        f1.globalname = Path.GetTempFileName()
        Dim entry As String = f1.CBlissSlotsInfo.Substring(16, 48)
        File.WriteAllBytes(f1.globalname, Form1.HexStringToByteArray("00D0C0DE00D0C0DE" + Form1.SlotsCodeLine + New String("1"c, 1936) + Form1.RoyCodeLine + entry + "F000000000000000"))
        f1.FindCodes(True)
        Return f1
    End Function

    ' Edits a character as the user does: select it, open Form2 as Button3 does, pick and Apply.
    ' Typed text replaces the pick in the team box, as when the user clicks it, picks, then types.
    Private Sub Apply(ByVal f1 As Form1, ByVal index As Integer, ByVal count As Integer, ByVal team As Integer, Optional ByVal typed As String = Nothing)
        f1.CheckedListBox1.SetSelected(index, True)
        Dim f2 As New Form2
        f2.f1 = f1
        f2.Show()
        f2.ComboBox1.SelectedIndex = count - 1
        f2.ComboBox2.SelectedIndex = team
        If typed IsNot Nothing Then
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f2.ComboBox2, New Object() {EventArgs.Empty})
            f2.ColorChanged = True
            f2.ComboBox2.SelectedIndex = -1
            f2.ComboBox2.Text = typed
        End If
        f2.Button1.PerformClick()
    End Sub

    Private Function FileHex(ByVal f1 As Form1) As String
        Return BitConverter.ToString(File.ReadAllBytes(f1.globalname)).Replace("-", "")
    End Function

    <Fact>
    Public Sub OpenTicksTheCharactersWhoseCodesAreFound()
        Dim f1 As Form1 = OpenGct()
        Assert.Equal(41, f1.CheckedListBox1.CheckedIndices.Count)
        Assert.False(f1.CheckedListBox1.GetItemChecked(41))
        Assert.Equal(8, f1.VariableSlotsOffset)
        Assert.Equal(8 + 976, f1.RoySlotsOffset)
        f1.CheckedListBox1.SetSelected(0, True)

        f1.globalname = Path.GetTempFileName()
        File.WriteAllBytes(f1.globalname, Form1.HexStringToByteArray("00D0C0DE00D0C0DEF000000000000000"))
        f1.FindCodes(True)
        Assert.Equal(0, f1.CheckedListBox1.CheckedIndices.Count)
        Assert.False(f1.Button3.Enabled)
    End Sub

    <Fact>
    Public Sub EditWritesTheEntryIntoTheGct()
        Dim f1 As Form1 = OpenGct()
        Dim length As Integer = FileHex(f1).Length
        Apply(f1, 21, 5, 1)
        Apply(f1, 22, 3, 1, "Purple")
        Apply(f1, 23, 4, 3)

        Dim hex As String = FileHex(f1)
        Assert.Equal(length, hex.Length)
        ' Wario's entry starts at 16 + 16 + 21 * 48 in the file, Pit's 16 further on than 23 * 48.
        Dim wario As String = hex.Substring(32 + 21 * 48, 64)
        Assert.Equal("00", wario.Substring(0, 2))
        Assert.Equal("0C", wario.Substring(20, 2))
        ' Text typed over a picked team matches no team, so Meta Knight keeps the team it had.
        Assert.Equal("02", hex.Substring(32 + 16 + 22 * 48, 2))
        Dim pit As String = hex.Substring(32 + 16 + 23 * 48, 48)
        Assert.Equal("01", pit.Substring(0, 2))
        Assert.Equal("0C", pit.Substring(16, 2))
        Assert.Equal(23, f1.CheckedListBox1.SelectedIndex)
        Assert.True(f1.Button3.Enabled)
    End Sub

    <Fact>
    Public Sub EditRoyReplacesHisCode()
        Dim f1 As Form1 = OpenGct()
        Dim length As Integer = FileHex(f1).Length
        Apply(f1, 40, 4, 2)

        Dim hex As String = FileHex(f1)
        Assert.Equal(length, hex.Length)
        Dim roy As String = hex.Substring(f1.RoySlotsOffset * 2, 64)
        Assert.Equal(Form1.RoyCodeLine + "03", roy.Substring(0, 18))
        Assert.Equal("0C", roy.Substring(32, 2))

        ' A GCT that has lost Roy's code since it was opened: the edit fails, the timer closes its
        ' error box, and the file is left as it is.
        Dim changed As Byte() = Form1.HexStringToByteArray(hex.Substring(0, f1.RoySlotsOffset * 2) + "F000000000000000")
        File.WriteAllBytes(f1.globalname, changed)
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) Not TypeOf f Is Form1 And Not TypeOf f Is Form2)?.Close()
        Apply(f1, 40, 5, 1)
        closer.Dispose()
        Assert.Equal(changed, File.ReadAllBytes(f1.globalname))
    End Sub

    <Fact>
    Public Sub BrawlWithProjectMTakesItsOwnTable()
        Dim f1 As Form1 = OpenGct()
        f1.RadioButton3.Checked = True
        f1.CheckBox1.Checked = True
        Apply(f1, 0, 3, 0)
        Dim expected As String = f1.BrawlSlotsInfoPM.Substring(16, 48)
        Assert.Equal(expected.Substring(0, 12) + "0C" + expected.Substring(14), FileHex(f1).Substring(32, 48))

        ' PM 3.0 raises Mario's least count to 9 costumes.
        f1.CheckBox2.Checked = True
        Apply(f1, 0, 3, 0)
        expected = f1.BrawlSlotsInfoPM30.Substring(16, 48)
        Assert.Equal(expected.Substring(0, 40) + "0C" + expected.Substring(42), FileHex(f1).Substring(32, 48))
    End Sub
End Class
