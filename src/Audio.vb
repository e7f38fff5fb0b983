' Speaks text through the SAPI SpVoice COM object from three buttons. Button1 speaks TextBox1 with
' the second installed voice when there is one. Button3 runs a console loop that lets the user
' pick a voice by index and then speaks each typed line until an empty one. Button2 lists voices
' on the console and reads a voice index there, then turns TextBox2's text into SSML, with
' [pause=seconds] markers as silences, and speaks it once. Each handler creates its own SpVoice,
' so voice, rate and volume settings don't carry over between clicks.
Imports System.Console
Imports System.Text.RegularExpressions
Public Class Audio
    Private voice As New SpeechLib.SpVoice

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim voice As New SpeechLib.SpVoice
        Dim voices = voice.GetVoices
        ' Index 1 is the second installed voice; with one voice or none, the default voice stays.
        If voices.Count > 1 Then voice.Voice = voices.Item(1) '0:English-US/Microsoft Zira Desktop
        ' https://learn.microsoft.com/en-us/previous-versions/windows/desktop/ee413564(v=vs.85)
        ' https://learn.microsoft.com/en-us/previous-versions/windows/desktop/ms723627(v=vs.85)
        voice.Rate = 0 ' -10 To 10.
        voice.Volume = 100 ' 0 To 100. Default value 100.
        voice.Speak(TextBox1.Text)

    End Sub
    Private Sub orgCodeVoice()
        'https://github.com/dotnet/docs/blob/main/docs/visual-basic/developing-apps/programming/computer-resources/walkthrough-creating-a-text-to-speech-application.md
        Dim synthesizer As New SpeechLib.SpVoice()
        Dim voices As SpeechLib.ISpeechObjectTokens
        voices = synthesizer.GetVoices()

        If voices.Count = 0 Then
            WriteLine("No voices installed. Add voices in Settings > Time & Language > Speech > Manage voices.")
            Exit Sub
        End If

        For i = 0 To voices.Count - 1
            WriteLine($"{i}: {voices(i).GetDescription()}")
        Next

        Write("Choose voice index (Enter for default): ")
        Dim inputText As String = ReadLine()
        Dim index As Integer

        ' Non-numeric input, an empty line or an index outside 0 to Count-1 keeps the
        ' synthesizer's default voice.
        If Integer.TryParse(inputText, index) AndAlso
           index >= 0 AndAlso
           index < voices.Count Then

            synthesizer.Voice = voices.Item(index)
        End If

        synthesizer.Rate = 0
        synthesizer.Volume = 100

        WriteLine("Type text to speak (empty line exits).")
        ' Speak with SVSFDefault returns only after the line has been spoken, so each prompt waits
        ' for the previous speech.
        While (True)
            Write("> ")
            inputText = ReadLine()
            If String.IsNullOrEmpty(inputText) Then
                Exit While
            End If
            synthesizer.Speak(inputText, SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)

        End While
    End Sub
    Private Sub orgCodeVoice_with_pause()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        'https://github.com/dotnet/docs/blob/main/docs/visual-basic/developing-apps/programming/computer-resources/walkthrough-creating-a-text-to-speech-application.md
        Dim synthesizer As New SpeechLib.SpVoice()
        Dim voices As SpeechLib.ISpeechObjectTokens
        voices = synthesizer.GetVoices()

        For i = 0 To voices.Count - 1
            WriteLine($"{i}: {voices(i).GetDescription()}")
        Next

        Dim inputText As String
        Dim index As Integer

        ' The voice index comes from the console, so this click waits for a console line before it
        ' reads TextBox2.
        inputText = ReadLine()
        If Integer.TryParse(inputText, index) AndAlso
           index >= 0 AndAlso
           index < voices.Count Then

            synthesizer.Voice = voices.Item(index)
        End If

        synthesizer.Rate = 0
        synthesizer.Volume = 100

        While True

            inputText = TextBox2.Text
            ' An empty TextBox2 leaves the handler without speaking.
            If String.IsNullOrEmpty(inputText) Then
                Exit Sub
            End If

            ' Escapes < & > " and ' so the text stays text inside the SSML below.
            inputText = Security.SecurityElement.Escape(inputText)
            ' This runs after escaping, since escaping would otherwise mangle the inserted silence
            ' element; brackets, = and digits pass through escaping unchanged. Seconds parse with
            ' the invariant culture, so [pause=1.5] becomes a silence of msec 1500 on any locale.
            inputText = Regex.Replace(inputText, "\[pause=(\d+(\.\d+)?)\]", Function(m) $"<silence msec=""{CInt(Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture) * 1000)}""/>")
            ' SVSFIsXML needs one SSML root element.
            inputText = "<speak version=""1.0"" xmlns=""http://www.w3.org/2001/10/synthesis"">" & inputText & "</speak>"

            synthesizer.Speak(inputText, SpeechLib.SpeechVoiceSpeakFlags.SVSFIsXML)
            ' The loop body runs once; this ends it after a single Speak.
            Exit While

        End While
    End Sub

    Private Sub Audio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The console loop runs on the click's thread, so the form stays busy until an empty line
        ' is entered.
        orgCodeVoice()
    End Sub
End Class
