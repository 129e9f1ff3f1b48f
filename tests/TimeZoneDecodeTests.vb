''' <summary>
''' Builds a 172-byte time zone value, opens the decoder from the browser's menu and checks its text
''' for a valid value, a non-base64 value and a value of the wrong length.
''' </summary>
Public Class TimeZoneDecodeTests

    Private Shared Function TimeZoneValue() As String
        Using Data As New MemoryStream(), Writer As New BinaryWriter(Data)
            ' Each zone is a 64-byte NUL-padded name, eight 16-bit date fields and a 32-bit bias;
            ' 4 + 2 × (64 + 16 + 4) = 172.
            Dim WriteZone = Sub(Name As String, DateFields As Short(), ZoneBias As Integer)
                                Writer.Write(Text.Encoding.Unicode.GetBytes(Name.PadRight(32, ChrW(0))))
                                For Each Field As Short In DateFields
                                    Writer.Write(Field)
                                Next
                                Writer.Write(ZoneBias)
                            End Sub
            Writer.Write(300)
            ' Year 0, month 11, weekday 0, day 1 and hour 2 read as "First Sunday of November at
            ' 02:00".
            WriteZone("Eastern Standard Time", New Short() {0, 11, 0, 1, 2, 0, 0, 0}, 0)
            WriteZone("Eastern Daylight Time", New Short() {0, 3, 0, 2, 2, 0, 0, 0}, -60)
            Return Convert.ToBase64String(Data.ToArray())
        End Using
    End Function

    <Fact>
    Public Sub TimezoneDecodeShowsTheFieldsOfAPastedValue()
        Using Browser As New BrowserWindow()
            Browser.TimezoneDecodeToolStripMenuItem.PerformClick()
            ' The click has already returned, so the decoder is shown modeless and can be found
            ' among the open forms.
            Dim Decoder As frmTZDecode = Application.OpenForms.OfType(Of frmTZDecode)().Single()
            Try
                Decoder.TimeZoneTextBox.Text = TimeZoneValue()
                Decoder.DecodeButton.PerformClick()
                Assert.Equal(String.Join(vbCrLf, _
                    "Bias: 300", _
                    "StandardName: Eastern Standard Time", _
                    "StandardDate: First Sunday of November at 02:00", _
                    "StandardBias: 0", _
                    "DaylightName: Eastern Daylight Time", _
                    "DaylightDate: Second Sunday of March at 02:00", _
                    "DaylightBias: -60"), Decoder.DecodedTextBox.Text)

                Decoder.TimeZoneTextBox.Text = "not base64!"
                Decoder.DecodeButton.PerformClick()
                Assert.StartsWith("The value is not base64", Decoder.DecodedTextBox.Text)

                ' "AAAA" decodes to 3 bytes, so this checks the length test.
                Decoder.TimeZoneTextBox.Text = "AAAA"
                Decoder.DecodeButton.PerformClick()
                Assert.Contains("3 bytes", Decoder.DecodedTextBox.Text)
            Finally
                ' Closes the decoder even when an assertion fails.
                Decoder.Close()
            End Try
        End Using
    End Sub

End Class
