' Stand-in for the SAPI speech COM library (SpeechLib) that is not to be had here.
' It speaks nothing: Speak writes the text it is given to standard output; with SVSFIsXML the text
' is read as XML, as SAPI reads SSML, and its text content is written.
Namespace SpeechLib

    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
        SVSFPurgeBeforeSpeak = 2
        SVSFIsFilename = 4
        SVSFIsXML = 8
    End Enum

    Public Class SpObjectToken
        Private ReadOnly description As String
        Public Sub New(description As String)
            Me.description = description
        End Sub
        Public Function GetDescription(Optional Locale As Integer = 0) As String
            Return description
        End Function
    End Class

    Public Interface ISpeechObjectTokens
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(Index As Integer) As SpObjectToken
    End Interface

    Public Class SpObjectTokens
        Implements ISpeechObjectTokens
        Private ReadOnly tokens As New List(Of SpObjectToken) From {New SpObjectToken("Stand-in voice 0 (standard output)"), New SpObjectToken("Stand-in voice 1 (standard output)")}
        Public ReadOnly Property Count As Integer Implements ISpeechObjectTokens.Count
            Get
                Return tokens.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As SpObjectToken Implements ISpeechObjectTokens.Item
            Get
                Return tokens(Index)
            End Get
        End Property
    End Class

    Public Class SpVoice
        Public Property Voice As SpObjectToken
        Public Property Rate As Integer
        Public Property Volume As Integer = 100

        Public Function GetVoices(Optional RequiredAttributes As String = "", Optional OptionalAttributes As String = "") As ISpeechObjectTokens
            Return New SpObjectTokens()
        End Function

        Public Function Speak(Text As String, Optional Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
            If (Flags And SpeechVoiceSpeakFlags.SVSFIsXML) <> 0 Then Text = System.Xml.Linq.XElement.Parse(Text).Value
            Console.Out.WriteLine("SPEAK: " & Text)
            Console.Out.Flush()
            Return 0
        End Function

        Public Function WaitUntilDone(msTimeout As Integer) As Boolean
            Return True
        End Function
    End Class
End Namespace
