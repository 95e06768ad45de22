Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' The code lines that FindCodes looks for: "06", an address, then the byte count. The
    ' addresses are placeholders.
    Friend Const SlotsCodeLine As String = "06400000000003C8"
    Friend Const RoyCodeLine As String = "0640040000000018"
    Friend Const MewtwoCodeLine As String = "0640042000000018"

    ' Each mode's default slots code. The entries are placeholders: 11 costume slots, then "0C00".
    Public CBlissSlotsInfo As String = DefaultSlots("020000010002000300040005000600070008000900100C00")
    Public CBlissTeamsSlotsInfo As String = DefaultSlots("000001010102010301040105010601070108010901100C00")
    Public CBlissTeamsSlotsInfoPM As String = DefaultSlots("030002010202020302040205020602070208020902100C00")
    Public BrawlSlotsInfo As String = DefaultSlots("020003010302030303040305030603070308030903100C00")
    Public BrawlSlotsInfoPM As String = DefaultSlots("010004010402040304040405040604070408040904100C00")
    Public BrawlSlotsInfoPM30 As String = DefaultSlots("020005010502050305040505050605070508050905100C00")

    ' The codes as found in the open GCT, in hex, and their byte offsets in the file.
    Public VariableSlotsInfo As String = ""
    Public VariableSlotsOffset As Integer
    Public RoySlotsInfo As String = ""
    Public RoySlotsOffset As Integer
    Public MewtwoSlotsInfo As String = ""
    Public MewtwoSlotsOffset As Integer
    Public globalname As String
    Public ProjectM As Boolean = False
    Public PM30 As Boolean = False

    ' The code line, then the entry for each of the 40 characters; entry 21 is 16 chars longer.
    Private Shared Function DefaultSlots(ByVal entry As String) As String
        ' Builds 16 hex chars of code line plus 40 entries: 21 entries, one 64-char entry with
        ' "0C000C000C000C00" added, then 18 more. With 48-char entries that is 16 + 21 * 48 + 64 +
        ' 18 * 48 = 1952 hex chars, or 976 bytes.
        Return SlotsCodeLine + String.Concat(Enumerable.Repeat(entry, 21)) + entry + "0C000C000C000C00" + String.Concat(Enumerable.Repeat(entry, 18))
    End Function

    Public Shared Function HexStringToByteArray(ByVal hex As String) As Byte()
        ' Two hex chars make each byte, so an odd last char is dropped. Convert.ToByte throws on
        ' any pair that is not hex.
        Dim bytes(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next
        Return bytes
    End Function

    Public Sub RemoveLine(ByVal offset As Integer, ByVal start As Integer, ByVal length As Integer)
        ' The whole file is read, changed in memory and written back. RemoveRange throws if offset
        ' + start + length runs past the end of the file.
        Dim data As New List(Of Byte)(File.ReadAllBytes(globalname))
        data.RemoveRange(offset + start, length)
        File.WriteAllBytes(globalname, data.ToArray())
    End Sub

    Public Sub AddLine(ByVal offset As Integer, ByVal bytes As Byte(), ByVal length As Integer, ByVal filename As String)
        ' Only the first length bytes of the array are inserted, at byte offset in the named file.
        Dim data As New List(Of Byte)(File.ReadAllBytes(filename))
        data.InsertRange(offset, bytes.Take(length))
        File.WriteAllBytes(filename, data.ToArray())
    End Sub

    Public Sub UpdateGCT()
        ' Nothing is written when the open GCT had no slots code.
        If VariableSlotsInfo = "" Then Exit Sub
        ' Removing before inserting keeps VariableSlotsOffset valid for the insert. The file keeps
        ' its size only while VariableSlotsInfo is still 1952 hex chars long.
        RemoveLine(VariableSlotsOffset, 0, CBlissSlotsInfo.Length \ 2)
        AddLine(VariableSlotsOffset, HexStringToByteArray(VariableSlotsInfo), VariableSlotsInfo.Length \ 2, globalname)
    End Sub

    Public Sub FillListBox(ByVal check As Boolean)
        CheckedListBox1.Items.Clear()
        ' The order sets the indices FindCodes ticks: 0 to 39 are covered by the slots code, 40 is
        ' Roy and 41 is Mewtwo.
        For Each name As String In New String() {"Mario", "Donkey Kong", "Link", "Samus", "Zero Suit Samus", "Yoshi", "Kirby", "Fox", "Pikachu", "Luigi", "Captain Falcon", "Ness", "Bowser", "Peach", "Zelda", "Sheik", "Ice Climbers", "Marth", "Mr. Game & Watch", "Falco", "Ganondorf", "Wario", "Meta Knight", "Pit", "Olimar", "Lucas", "Diddy Kong", "Pokemon Trainer", "Charizard", "Squirtle", "Ivysaur", "King Dedede", "Lucario", "Ike", "R.O.B.", "Jigglypuff", "Toon Link", "Wolf", "Snake", "Sonic", "Roy", "Mewtwo"}
            CheckedListBox1.Items.Add(name, check)
        Next
    End Sub

    ' Returns the code that starts with line, length hex chars long, and its byte offset; "" where
    ' the GCT lacks it.
    Private Function FindCode(ByVal hex As String, ByVal line As String, ByVal length As Integer, ByRef offset As Integer) As String
        ' The search runs on the hex string, so the result is a character index.
        offset = hex.IndexOf(line)
        If offset < 0 Then Return ""
        ' Substring throws if the file ends before length hex chars follow the match.
        FindCode = hex.Substring(offset, length)
        ' Two hex chars per byte turn the char index into a byte offset: a match at char 16 gives
        ' byte offset 8.
        offset \= 2
    End Function

    Public Sub FindCodes(ByVal quiet As Boolean)
        ' BitConverter gives upper-case pairs split by dashes. The code-line constants are also
        ' upper case, so plain IndexOf matches them.
        Dim hex As String = BitConverter.ToString(File.ReadAllBytes(globalname)).Replace("-", "")
        VariableSlotsInfo = FindCode(hex, SlotsCodeLine, CBlissSlotsInfo.Length, VariableSlotsOffset)
        ' The 64 hex chars are the 16-char code line plus one 48-char entry.
        RoySlotsInfo = FindCode(hex, RoyCodeLine, 64, RoySlotsOffset)
        MewtwoSlotsInfo = FindCode(hex, MewtwoCodeLine, 64, MewtwoSlotsOffset)
        For i As Integer = 0 To 39
            CheckedListBox1.SetItemChecked(i, VariableSlotsInfo <> "")
        Next
        CheckedListBox1.SetItemChecked(40, RoySlotsInfo <> "")
        CheckedListBox1.SetItemChecked(41, MewtwoSlotsInfo <> "")
        ' Ticking items does not raise SelectedIndexChanged, so the handler is called here to
        ' bring Button3 in line with the new ticks.
        CheckedListBox1_SelectedIndexChanged(CheckedListBox1, EventArgs.Empty)
        ' Passing quiet as True skips the message box but leaves the ticks and offsets unchanged.
        If VariableSlotsInfo = "" And Not quiet Then MsgBox("This GCT holds no costume slots code.")
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillListBox(False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A cancelled dialog keeps the previous file and its found codes.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        globalname = OpenFileDialog1.FileName
        FindCodes(False)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim f2 As New Form2
        ' Form2 gets this form so it can read and change its fields; ShowDialog blocks until it
        ' closes.
        f2.f1 = Me
        f2.ShowDialog()
    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        ' Editing is allowed only for a ticked, selected character. With no selection,
        ' SelectedIndex is -1 and is never among the checked indices.
        Button3.Enabled = CheckedListBox1.CheckedIndices.Contains(CheckedListBox1.SelectedIndex)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ProjectM = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        PM30 = CheckBox2.Checked
    End Sub
End Class
