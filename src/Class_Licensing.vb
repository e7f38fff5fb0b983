Imports System.Management

Public Class Class_Licensing

    ''' <summary>
    ''' Returns the serial of the last Win32_BaseBoard instance that WMI reports, trimmed and
    ''' uppercased, or an empty string when WMI reports none.
    ''' </summary>
    Public Function GetMotherBoardSN() As String
        Dim MotherBoardSN As String = ""
        Dim searcher As ManagementObjectSearcher
        Dim queryCollection As ManagementObjectCollection
        Dim m As ManagementObject
        searcher = New ManagementObjectSearcher("Select * From Win32_BaseBoard")
        queryCollection = searcher.Get()
        For Each m In queryCollection
            MotherBoardSN = Trim(m("SerialNumber").ToString)
        Next
        GetMotherBoardSN = UCase(MotherBoardSN)
    End Function

    ''' <summary>
    ''' Encodes each character as its character code plus a shift that starts at 121 and grows by 13
    ''' per position, and joins the decimal sums, so "ab" gives 97+121=218 and 98+134=232, i.e.
    ''' "218232".
    ''' </summary>
    Public Function CodeMyMB(ByVal MBSN As String) As String
        Dim Sh As Integer = &H79
        Dim ChSn As Integer
        Dim LengthStr As Integer = Len(MBSN)
        Dim Pos As Integer
        Dim ShStr As String = ""
        Dim TmpStr As String = ""

        For Pos = 1 To LengthStr
            ChSn = CInt(Format(Asc(Mid(MBSN, Pos, 1)), "000")) + Sh
            ShStr = ShStr & CStr(ChSn)
            Sh = Sh + 13
        Next Pos
        CodeMyMB = ShStr
    End Function

    Public Function DeCodeMyMB(ByVal CODEDMB As String) As String
        Dim Sh As Integer = &H79
        Dim ChSn As Integer
        Dim TmpChar As String
        Dim LengthStr As Integer = Len(CODEDMB)
        Dim Pos As Integer
        Dim ShStr As String = ""

        ' Reads three digits per character and subtracts the matching shift, so it expects every
        ' encoded sum to lie between 100 and 999.
        For Pos = 1 To LengthStr Step 3
            ChSn = CInt(Mid$(CODEDMB, Pos, 3)) - Sh
            TmpChar = Chr(ChSn)
            ShStr = ShStr & CStr(TmpChar)
            Sh = Sh + 13
        Next Pos
        ' The result is lowercased, while DeCodeWebStr below runs the same decoding but
        ' uppercases.
        DeCodeMyMB = LCase(ShStr)
    End Function

    Public Function DeCodeWebStr(ByVal WebStr As String) As String
        Dim Sh As Integer = &H79
        Dim ChSn As Integer
        Dim TmpChar As String
        Dim LengthStr As Integer = Len(WebStr)
        Dim Pos As Integer
        Dim ShStr As String = ""

        For Pos = 1 To LengthStr Step 3
            ChSn = CInt(Mid$(WebStr, Pos, 3)) - Sh
            TmpChar = Chr(ChSn)
            ShStr = ShStr & CStr(TmpChar)
            Sh = Sh + 13
        Next Pos
        DeCodeWebStr = UCase(ShStr)
    End Function

End Class
