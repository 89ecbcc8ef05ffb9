Imports System.Text.RegularExpressions

Public Class ADIF_Read
    Public QSOList As New List(Of QSO_Data)
    Public MyCallsign As String = ""
    Public MyBand As String = ""
    Public MyMode As String = ""

    Public Sub New(FullFileName As String)
        ' The whole log is read into memory at once; a missing file throws from here.
        Dim Text As String = IO.File.ReadAllText(FullFileName)
        ' A field is <NAME:length> or <NAME:length:type> followed by exactly length characters of
        ' value; <EOH> ends the header and <EOR> each QSO record. Names may come in any case.
        Dim Tag As New Regex("<(\w+)(?::(\d+)(?::\w*)?)?>")
        Dim Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Scanning starts after <EOH> when there is one, so a header tag such as "<call:4>" never
        ' becomes a QSO field; without it, scanning starts at 0.
        Dim Header As Match = Regex.Match(Text, "<EOH>", RegexOptions.IgnoreCase)
        Dim m As Match = Tag.Match(Text, If(Header.Success, Header.Index + Header.Length, 0))

        While m.Success
            Dim Position As Integer = m.Index + m.Length
            ' Fields gathered since the previous <EOR> form one QSO, and any absent one reads as
            ' "". MyCallsign, MyBand and MyMode are overwritten by each record, so the last record
            ' decides them.
            If m.Groups(1).Value.ToUpper = "EOR" Then
                Dim QSO As New QSO_Data
                QSO.Callsign = Field(Fields, "CALL")
                ' Keeps hhmm, so "120059" becomes "1200".
                QSO.Time_On = Left(Field(Fields, "TIME_ON"), 4)
                QSO.SRX = Field(Fields, "SRX")
                QSO.Mode = Field(Fields, "MODE")
                QSOList.Add(QSO)
                MyCallsign = Field(Fields, "STATION_CALLSIGN")
                MyBand = Field(Fields, "BAND")
                MyMode = QSO.Mode
                Fields.Clear()
            ElseIf m.Groups(2).Success Then
                ' Clamps the length to the text that remains, so a value cut short at the end of
                ' the file is taken as it stands. Position then moves past the value, so a "<"
                ' inside it is never read as a tag.
                Dim Length As Integer = Math.Min(CInt(m.Groups(2).Value), Text.Length - Position)
                Fields(m.Groups(1).Value) = Text.Substring(Position, Length)
                Position += Length
            End If
            m = Tag.Match(Text, Position)
        End While
    End Sub

    Private Shared Function Field(Fields As Dictionary(Of String, String), Name As String) As String
        Dim Value As String = ""
        Fields.TryGetValue(Name, Value)
        Return Value
    End Function
End Class
