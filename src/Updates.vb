' Shows the text of updates.txt from the updates folder in a rich text box when the form loads.
' Ticking or unticking the checkbox stores the choice in sysSet.readUpdates, writes the whole
' sysSet record to the ini file and closes the form. Closing the form sets Config_Queries to
' topmost.
Imports System.IO

Public Class Updates

    Private Sub Updates_Closing(sender As Object, e As EventArgs) Handles MyBase.Closing

        Config_Queries.TopMost = True
    End Sub

    Private Sub Updates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim fileName As String = updatesFolder & "updates.txt"
        ' Load text from a file into RichTextBox
        If File.Exists(fileName) Then
            Try
                Using reader As StreamReader = New StreamReader(fileName)
                    Do While True
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        ' Each line is appended with a CRLF, so the box text ends with a line
                        ' break; a missing file or read error only writes a console message.
                        rtb.Text = rtb.Text & line & vbCrLf
                    Loop
                End Using
            Catch ex As Exception
                Console.WriteLine("Error reading file: " & ex.Message)
            End Try
        Else
            Console.WriteLine("File not found: " & fileName)
        End If

    End Sub

    Private Sub chk_NotShow_CheckedChanged(sender As Object, e As EventArgs) Handles chk_NotShow.CheckedChanged
        If chk_NotShow.Checked = True Then
            sysSet.readUpdates = True
        Else
            sysSet.readUpdates = False
        End If
        SaveINI()
        Me.Close()

    End Sub
    Private Sub SaveINI()

        FileNumber = FreeFile()
        ' Opens the ini file in random-access mode with record length RecLenSysFile and overwrites
        ' record 1 with sysSet.
        FileOpen(FileNumber, iniFile, OpenMode.Random, OpenAccess.Default, OpenShare.Default, RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0

    End Sub

End Class
