Imports System.Globalization
Imports System.IO

''' <summary>
''' The program's global state: the settings record, the retrieved tables, their ready flags and
''' the query strings that RetrieveData sends.
''' </summary>
Module Module_Globals

    ''' <summary>
    ''' The settings, written whole as record 1 of iniFile by every SaveINI routine.
    ''' </summary>
    Public Structure SystemSettings
        ''' <summary>
        ''' FilePut writes the fields, and FileGet reads them back, in declaration order. Adding,
        ''' removing or reordering fields therefore makes an existing WSPR.ini load into the wrong
        ''' fields.
        ''' </summary>
        Dim MainCall As String
        Dim CompCall As String
        Dim MainQRA As String
        Dim CompQRA As String
        ''' <summary>
        ''' Held as text, because the first-run default is "n.a." rather than a number.
        ''' </summary>
        Dim SNRmax As String
        Dim SNRmin As String
        ''' <summary>
        ''' "HH:mm:ss" text such as "07:00:00", joined to startDate or endDate when the query times
        ''' are built.
        ''' </summary>
        Dim startTimeStr As String
        Dim endTimeStr As String
        Dim myEmail As String
        Dim startDate As Date
        Dim endDate As Date
        Dim LT_selStartDate As Date
        Dim BandIndex As Integer
        ''' <summary>
        ''' The first-run defaults, 7 and 19, match the hours of the default time strings.
        ''' </summary>
        Dim endTimeIdx As Integer
        Dim startTimeIdx As Integer
        Dim maxSnrIdx As Integer
        Dim minSnrIdx As Integer
        ''' <summary>
        ''' 0 means no minimum. The main form hides lbl_minKmON in that case.
        ''' </summary>
        Dim minKMtoRep As Integer
        Dim txPower As Integer
        Dim voiceIndex As Integer
        Dim LT_band As Integer
        Dim LT_selCallSign As Integer
        Dim LT_selSunData As Integer
        Dim MainLat As Double
        Dim MainLon As Double
        Dim CompLat As Double
        Dim CompLon As Double
        Dim doCompare As Boolean
        Dim reloadDates As Boolean
        Dim QueryConfigOnTop As Boolean
        Dim txPowerSelected As Boolean
        Dim WsprDataRetrieveMinimizeAuto As Boolean
        Dim dgvSNRcolor As Boolean
        Dim emailAlarm As Boolean
        ''' <summary>
        ''' While False, the main form opens Updates at every load.
        ''' </summary>
        Dim readUpdates As Boolean
        ''' <summary>
        ''' One flag per band. On a first run only m40 and m20 are set.
        ''' </summary>
        Dim LF, MF, m160, m80, m60, m40, m30, m20, m17, m15, m12, m10, m6, m4, m2, cm70, cm23 As Boolean
    End Structure

    Public sysSet As SystemSettings
    ''' <summary>
    ''' Record length in bytes. The whole structure, strings included, must fit in one record of
    ''' this size when written.
    ''' </summary>
    Public Const RecLenSysFile As Integer = 2048
    ''' <summary>
    ''' Holds the FreeFile number only while LoadINI has the settings file open.
    ''' </summary>
    Public FileNumber As Integer
    Public Dres As DialogResult

    ' Everything the program keeps lies under WSPR in the public documents folder (the home
    ' folder under Mono, which has no public documents folder).
    Private ReadOnly documentsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
    Public ReadOnly baseFolder As String = Path.Combine(If(documentsFolder = "", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), documentsFolder), "WSPR")
    Public ReadOnly iniFile As String = Path.Combine(baseFolder, "WSPR.ini")
    ''' <summary>
    ''' Ends with a directory separator, so a file name can be appended directly.
    ''' </summary>
    Public ReadOnly updatesFolder As String = Path.Combine(baseFolder, "Updates") & Path.DirectorySeparatorChar
    Public ReadOnly downLoadFolder As String = Path.Combine(baseFolder, "Downloads") & Path.DirectorySeparatorChar
    Public ReadOnly licenseFolder As String = Path.Combine(baseFolder, "License") & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Not ReadOnly, so it can point to another map.
    ''' </summary>
    Public currentMap As String = Path.Combine(baseFolder, "Maps", "WorldMap.png")

    ''' <summary>
    ''' Trimmed copies of the sysSet strings, set by LoadINI. sysSet itself keeps the values as
    ''' read.
    ''' </summary>
    Public MainCall, CompCall, MainQRA, CompQRA As String
    Public BandIdx As Integer
    Public Historical, LicenseStatus, isAdmin, BrowserIsLoaded, Speaking, todaysSpots As Boolean
    Public TimeFrom, TimeTo As Date
    Public TimeFromStr, TimeToStr, periodStartStr, periodEndStr As String
    Public frmCompMaxWidth As Integer = 975
    ''' <summary>
    ''' Seven colours, at indexes 0 to 6.
    ''' </summary>
    Public DGV_SNRColors() As Color = {Color.Navy, Color.DarkBlue, Color.DarkGreen, Color.Green, Color.DarkGoldenrod, Color.OrangeRed, Color.DarkRed}
    Public cultureInfo As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>
    ''' getAsyncData sets a flag to True only after its table was parsed without error and has at
    ''' least one row.
    ''' </summary>
    Public WSPR_Table_Main_Ready, WSPR_Table_Comp_Ready, Reporter_Table_Main_Ready, Reporter_Table_Comp_Ready As Boolean
    Public azimuth_Table_Main_Ready, azimuth_Table_Comp_Ready, spotsPerSlotMain_Ready, spotsPerSlotComp_Ready, RepTbl_SortSptCnt_Ready As Boolean

    Public wsprSpotsQStrMain, wsprSpotsQStrComp, wsprRepQStrMain, wsprRepQStrComp, wsprRepQStrMainSrtCnt As String
    Public wsprTXSPOTSMainCall, wsprTXSPOTSCompCall, MainAzimSqlStr, CompAzimSqlStr As String
    Public Q_LF_RX, Q_LF_TX, Q_MF_RX, Q_MF_TX, Q_160m_RX, Q_160m_TX, Q_80m_RX, Q_80m_TX, Q_60m_RX, Q_60m_TX As String
    Public Q_40m_RX, Q_40m_TX, Q_30m_RX, Q_30m_TX, Q_20m_RX, Q_20m_TX, Q_17m_RX, Q_17m_TX, Q_15m_RX, Q_15m_TX As String
    Public Q_12m_RX, Q_12m_TX, Q_10m_RX, Q_10m_TX, Q_6m_RX, Q_6m_TX, Q_4m_RX, Q_4m_TX, Q_2m_RX, Q_2m_TX As String
    Public Q_70cm_RX, Q_70cm_TX, Q_23cm_RX, Q_23cm_TX As String

    ''' <summary>
    ''' The column order here is the order of the columns in the spots grid. TXSPOTS holds "M" or
    ''' "C".
    ''' </summary>
    Private ReadOnly spotColumns As String() = {"TXSPOTS", "Date", "Time", "Band", "Reporter", "Rep.QRA", "SNR", "QRG", "Call", "QRA", "TX dBm", "Drift", "Distance", "Heading"}
    Private ReadOnly reporterColumns As String() = {"Sel", "New", "QRA", "Spots", "Reporter", "Distance", "Heading", "SNR-avg", "SNRmin", "SNRmax", "Lon", "Lat"}

    ''' <summary>
    ''' Makes a table with the named columns. Numbers from wspr.live use "." as decimal point, so
    ''' every table converts text with the invariant culture.
    ''' </summary>
    Public Function NewTable(ParamArray columns As String()) As DataTable
        Dim table As New DataTable With {.Locale = CultureInfo.InvariantCulture}
        For Each name In columns
            ' The type is chosen by column name, so a given name has the same type in every table.
            ' Names not listed, such as "Time", "Heading" or a call sign, become String.
            Select Case name
                Case "Sel", "New"
                    table.Columns.Add(name, GetType(Boolean))
                Case "Band", "SNR", "TX dBm", "Distance", "Spots", "SNR-avg", "SNRmin", "SNRmax", "Spotcount", "SNRavg", "Azimuth", "Nspots", "Ncum", "dBm"
                    table.Columns.Add(name, GetType(Integer))
                Case "DateTime"
                    table.Columns.Add(name, GetType(Date))
                Case "Drift", "Lat", "Lon", "SSN", "Kp", "Ap"
                    table.Columns.Add(name, GetType(Double))
                Case Else
                    table.Columns.Add(name, GetType(String))
            End Select
        Next
        Return table
    End Function

    ''' <summary>
    ''' Main and compare tables share spotColumns, which lets btn_Update_Click merge them column for
    ''' column.
    ''' </summary>
    Public WSPR_Table_Main As DataTable = NewTable(spotColumns)
    Public WSPR_Table_Comp As DataTable = NewTable(spotColumns)
    ''' <summary>
    ''' The same as a spots table, with an extra String column "Crecord".
    ''' </summary>
    Public WSPRComp_Table_Main As DataTable = NewTable(spotColumns.Concat({"Crecord"}).ToArray())
    Public WSPRComp_Table_Comp As DataTable = NewTable(spotColumns)
    Public Reporter_Table_Main As DataTable = NewTable(reporterColumns)
    Public Reporter_Table_Comp As DataTable = NewTable(reporterColumns)
    Public RepTbl_SortSptCnt As DataTable = NewTable(reporterColumns)
    Public Reporter_Table_Main_Copy As DataTable = NewTable("Reporter")
    Public azimuth_Table_Main As DataTable = NewTable("Azimuth", "Distance", "Spotcount", "SNRavg", "SNRmin", "SNRmax")
    Public azimuth_Table_Comp As DataTable = NewTable("Azimuth", "Distance", "Spotcount", "SNRavg", "SNRmin", "SNRmax")
    Public spotsPerSlotMain As DataTable = NewTable("Time", "Nspots", "Ncum")
    Public spotsPerSlotComp As DataTable = NewTable("Time", "Nspots", "Ncum")
    Public allActiveTX_Table As DataTable = NewTable("Callsign", "QRA", "dBm", "Nspots")
    ''' <summary>
    ''' Starts with no columns. NewShortTermCompare replaces the object, so anything still holding
    ''' the old table keeps the old one.
    ''' </summary>
    Public ShortTermCompare As New DataTable
    Public SSNnumbers As DataTable = NewTable("DateTime", "SSN")
    Public KAnumbers As DataTable = NewTable("DateTime", "Kp", "Ap")

    Public Tbl_Activity_LF_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_LF_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_MF_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_MF_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_160m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_160m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_80m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_80m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_60m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_60m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_40m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_40m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_30m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_30m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_20m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_20m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_17m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_17m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_15m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_15m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_12m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_12m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_10m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_10m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_6m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_6m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_4m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_4m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_2m_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_2m_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_70cm_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_70cm_TX As DataTable = NewTable("Call", "Lat", "Lon")
    Public Tbl_Activity_23cm_RX As DataTable = NewTable("Reporter", "Lat", "Lon")
    Public Tbl_Activity_23cm_TX As DataTable = NewTable("Call", "Lat", "Lon")

    ''' <summary>
    ''' ShortTermCompare names two of its columns after the calls, so it is made anew for them.
    ''' </summary>
    Public Sub NewShortTermCompare()
        ' If both calls are the same, the second Add throws DuplicateNameException. The same
        ' happens when a call equals another column name here, such as "QRA". An empty call gets a
        ' default column name.
        ShortTermCompare = NewTable("Time", MainCall, "SNR-1", "Head-1", "Dis-1", "QRA", CompCall, "SNR-2", "Head-2", "Dis-2")
    End Sub

    ''' <summary>
    ''' Resets every ready flag. getAsyncData also clears each table's own flag before it parses.
    ''' </summary>
    Public Sub allReadyFalse()
        WSPR_Table_Main_Ready = False
        WSPR_Table_Comp_Ready = False
        Reporter_Table_Main_Ready = False
        Reporter_Table_Comp_Ready = False
        azimuth_Table_Main_Ready = False
        azimuth_Table_Comp_Ready = False
        spotsPerSlotMain_Ready = False
        spotsPerSlotComp_Ready = False
        RepTbl_SortSptCnt_Ready = False
    End Sub

    ''' <summary>
    ''' Reads the settings from record 1 of iniFile. A first run writes the defaults there.
    ''' </summary>
    Public Sub LoadINI()
        ' The files that ship with the program (update notes, world map) are copied there once.
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "WSPR")
        ' Shipped files are copied from the WSPR folder next to the executable, including
        ' subfolders. Existing files are never overwritten, so local changes survive. The shipped
        ' folder must exist, or GetFiles throws.
        For Each fileName In Directory.GetFiles(shipped, "*", SearchOption.AllDirectories)
            ' The relative part starts with a separator, so it is joined with & rather than
            ' Path.Combine. For example, "…\WSPR\Maps\WorldMap.png" becomes baseFolder &
            ' "\Maps\WorldMap.png".
            Dim target As String = baseFolder & fileName.Substring(shipped.Length)
            ' Creates baseFolder and any subfolder on first use, and does nothing when they
            ' already exist.
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            If Not File.Exists(target) Then File.Copy(fileName, target)
        Next
        Directory.CreateDirectory(downLoadFolder)
        ' Checked before FileOpen, because opening in Random mode creates the file.
        Dim firstRun As Boolean = Not File.Exists(iniFile)
        FileNumber = FreeFile()
        FileOpen(FileNumber, iniFile, OpenMode.Random, OpenAccess.Default, OpenShare.Default, RecLenSysFile)
        If firstRun Then
            ' Fields not set here keep their type defaults: numbers 0 and flags False. So
            ' minKMtoRep is 0, doCompare is off and readUpdates is False.
            sysSet = New SystemSettings With {.MainCall = "", .CompCall = "", .MainQRA = "", .CompQRA = "", .myEmail = "",
                .SNRmax = "n.a.", .SNRmin = "n.a.", .startTimeStr = "07:00:00", .endTimeStr = "19:00:00",
                .startDate = #12/31/2025#, .endDate = #12/31/2025#, .LT_selStartDate = #12/1/2025#, .BandIndex = 5,
                .startTimeIdx = 7, .endTimeIdx = 19, .voiceIndex = 1, .txPower = 100, .dgvSNRcolor = True, .m40 = True, .m20 = True}
            ' The settings always occupy record 1, both when written and when read.
            FilePut(FileNumber, sysSet, 1)
        Else
            FileGet(FileNumber, sysSet, 1)
        End If
        ' Closed at once. From here on, only sysSet and the globals hold the settings.
        FileClose(FileNumber)
        MainCall = Trim(sysSet.MainCall)
        CompCall = Trim(sysSet.CompCall)
        MainQRA = Trim(sysSet.MainQRA)
        CompQRA = Trim(sysSet.CompQRA)
        BandIdx = sysSet.BandIndex
    End Sub

    ''' <summary>
    ''' The GET that RetrieveData awaits. An answer that is not a success is an error, not data.
    ''' </summary>
    Public Async Function SafeGetAsync(url As String, token As Threading.CancellationToken) As Task(Of String)
        ' A new client is made for each request and disposed when the request ends.
        Using client As New Net.Http.HttpClient()
            ' Cancelling the token ends the request with an OperationCanceledException, which
            ' reaches the caller.
            Using response = Await client.GetAsync(url, token)
                ' Any status outside 200 to 299 throws HttpRequestException, so an error page is
                ' never returned as data.
                response.EnsureSuccessStatusCode()
                ' The body is read in full as one string. The token is not passed to this read.
                Return Await response.Content.ReadAsStringAsync()
            End Using
        End Using
    End Function
End Module
