Imports System.Runtime.CompilerServices
Imports Button1ForRamp
Imports System.IO

''' <summary>
''' Every Public member of this module is global to the project. The price-bar arrays below share
''' the upper bound 2610, so each holds 2611 entries, index 0 to 2610.
''' </summary>
Public Module main
    Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Long)

    'Global variables
    Public O(2610) As Single        'open
    Public H(2610) As Single        'high
    Public l(2610) As Single        'low
    Public C(2610) As Single        'close
    Public Vol(2610) As Long        'volume
    Public T(2610) As Single        'unused field for daily typical (super old code may still use this)
    Public BarTime(2610) As String  'Time for the Bar (0930, 1000, 1030...)
    Public Dates(2610) As Long      'Dates
    Public PriceDivider(2610) As Single
    Public PriceDividerDate(2610) As Long
    Public gAbort As Boolean = False            'Abort the scan set in the progress form
    Public gAPF As String = ""                  'Application folder
    Public gBaseE As Single = 2.71828183#       'Math constant
    Public gBatchAutoStart As String = ""       'Used to auto start a batch file in scanner mode if a file is present
    Public gBatchClose As String = ""           'Used to close the Ramp program when a flag file is present in Security folder
    Public gBatchDontClose As String = ""       'Used to disable a tool which sets close flag so program is not closed eventhough the flag is in the Security folder
    Public gBatchLoop As String = ""            'Scanner will loop rather than close if this flag is set to yes and a batch file is used
    Public gBobChartFailed As Boolean = False
    Public gBobChartSwingSize As Integer = 2
    Public gBobChartBarsBack As Integer = 1000
    Public gBobChartLines As Integer = 3
    Public gBobChartPercFromSupport As Single = 0#
    Public gBobChartPercFromResistance As Single = 0#
    Public gBobChartz As Single = 1
    Public gBobChartCalledFrom As String = ""
    Public gChartBars As Single = 125           'Number of bars to plot on a chart (shrinks chart bars when in eod mode in Ramp which has to use a few more bars to find fractals etc)
    Public gChartColor As String = "-5384490"
    Public gChartDesktopColor As String = "-1447993"
    Public gCandleUpColor As String = "-1"
    Public gCandleDownColor As String = "-9868951"
    Public gChartTop As Integer = 50
    Public gChartLeft As Integer = 50
    Public gChartWidth As Integer = 900
    Public gChartHeight As Integer = 600
    Public gChartType As String = "bar"
    Public gChannelFolder As String = ""            'Channel folder
    Public gClickSound As Integer = 0           'Flag to turn on or off the click sound when the mouse drawing is used on a bar chart
    Public gColorButtonBlueBackground As Color  'Generic button color from Ramp
    Public gColorLightGray As Color             'Generic color 
    Public gColorTemp1 As Color = Color.Aqua    'Temp color
    Public gCrosshairs As Integer = 0                       'Flag to turn on or off the Ramp program crosshair feature in bar chart mode
    Public gD As Integer = 0
    Public gDataFileDateTime As Date            'Datafile data time - used in Broker performance reports - not in base code
    Public gDataFolder As String = "none"       'Data folder
    Public gDataSource As String = "internet1"  'Code for default data source, name is a hold over from Ramp original development
    Public gDateFormat As String = "yyyymmdd"   'Date format for chart data files
    ''' <summary>
    ''' Now() is taken once, when the module is initialised, and not each time the value is read.
    ''' </summary>
    Public gDayZero As Date = Now()
    Public gDaysPerBar As Integer = 0
    Public gDelay As Single = 1
    Public gDownloadsStarted As Boolean = False
    Public gDwellTimer As Long = 0              'A used for debugging to make sure the program does not freeze
    Public gE As String = ""
    Public gEndIndex As Integer = 0
    Public gExpMACD As Boolean = False
    Public gFieldValue As String = ""
    Public gImageFileName As String = ""        'Name stored in c;y; and array of chart image file names for any symbol at any timeframe
    Public gImageHeight As Integer = 480        'Image height in pixel for referenced images for a given symbol and timeframe
    Public gImageWidth As Integer = 800         'Image width in pixel for referenced images for a given symbol and timeframe
    Public gl As Integer = 0
    Public gLevel As String = ""
    Public gLocalTestFolder As String = ""      'Local test folder
    Public gLogCharts As Integer = 0            'Flag to indicate that logrithmic charts are requested
    Public gLogoRotator As Integer = 1
    Public gMACD1 As Integer = 5                'Short simple MA or EMA
    Public gMACD2 As Integer = 34               'Longer MA or EMA
    Public gMACD3 As Integer = 1
    Public gMakeLogChart As Boolean = False
    Public gMyScanName As String = "Default-Scan"   'Common name used to drive a Ramp scan from the progress form
    Public gNewRelease As Boolean = False
    Public gOutputFolder As String = ""         'Folder for output reports
    Public gPW As String = ""                   'Password
    Public gRamp8Path As String = ""
    Public gRampSleepCounter As Long = 0        'Archaic
    Public gRealTimeData As Boolean = False
    Public gReleaseNumber As String = 0
    Public gRoamingFolderPath As String = ""    'Roaming Folder Path
    Public gRT_Alerts As Boolean = False        'Incomplete now
    Public gRunDate As Integer = 0
    Public gRunNumber As Long = 0
    Public gScannerFormName As String = ""      'Scanner form name
    Public gScannerName As String = ""          'Scanner name
    Public gSoundFile As String = ""            'Name for a sound bite to be played if desired on a symbol
    Public gStartIndex As Integer = 0           'Starting bar number for a load in scanner mode or other cases where Ramp is operating but IDE is not present to breakpoint
    Public gSymbol As String = ""               'Symbol - generally defined in calling form code now instead of in module so can be local and save some memory
    ''' <summary>
    ''' Upper bound 10000 gives 10001 slots, index 0 to 10000.
    ''' </summary>
    Public gSymbolArray(10000) As String        'Array of symbols for the IDE mode or running Ramp minimized
    Public gSymbolCount As Integer = 0          'Number of symbols in gSymbolArray
    Public gSymbolItemData(10000) As String     'Fundamental data - not in base code
    Public gSymbolIndex As Integer = 0
    Public gSymbolListName As String = "SP-500" ' default name for the symbol list to download
    Public gSymbolListsDownloaded As Boolean = False    'Flag to tell program that symbol lists have been downloaded - not working right now
    Public gSymbolToPlot As String = "AA"       '.Default symbol to plot in the IDE mode before the program is "Kicked off" 
    Public gtempStringArray(1000) As String
    Public gtempstringArrayCount As Integer
    Public gThreadNum As Integer = 0            'thread you are working on - normally expect 1 but maybe used for testing something or another
    Public gTotalThreads As Integer = 0         'Number of threads to test with in test scans - not normally used for anything
    Public gTrendlinesOnClose As Integer = 0    'Flag to tell program to draw support and resistance lines on what level
    Public gUseOldDataForTestingRTA As Boolean = False      'Not really working
    Public gUserName As String = ""             'Windows User Name (gets the windows credentials for the current users profile
    Public gWaitTimer As Long = 0               'Debugging counter
    Public gSorE As String = "simple"           'Flag to tell SMA or EMA
    Public gCorA As String = "close"            'Flag to tell close or open
    Public gSwingSize As Integer = 2
    Public gFractalz As Integer = 1
    Public gUpFractalCount As Integer = 0
    Public gDownFractalCount As Integer = 0
    ''' <summary>
    ''' The four fractal arrays share the bound 360, giving 361 entries each.
    ''' </summary>
    Public gUFBar(360) As Integer
    Public gUFVal(360) As Single
    Public gDFBar(360) As Integer
    Public gDFVal(360) As Single
    Public gFractal1RightBarBarsRequired As Integer
    Public gNumFractalsRequred As Integer
    Public gCompanyName As String = ""         'Company name from yahoo
    Public gWebSite As String = ""             'Company web site from yahoo
    Public gBarsRequested As Integer = 1000
    Public gPeriod As String = "1"             '1, 5, 30, daily wnd, M (rsi period or other flags)
    Public gBarsBack As Integer = 0             'defaults to 0
    Public gTimePerBar As String = ""           '1min, 5min, daily
    Public gUseSurgeFilter As Integer = 0
    Public gUsePVFilters As Integer = 0
    Public gAverageBars As String = ""
    Public gMinPrice As String = ""
    Public gMaxPrice As String = ""
    Public gMinVol As String = ""
    Public gMaxVol As String = ""
    Public gSurgeBars As String = ""
    Public gSurgePerc As String = ""
    Public gSendEmailAlerts As Boolean = False
    Public gFromEmailAddress As String = ""
    Public gToEmailAddress1 As String = ""
    Public gToEmailAddress2 As String = ""
    Public gEmailServer As String = ""
    Public gEMailServerUserName As String = ""
    Public gEMailServerPassword As String = ""
    Public gEmailSubject As String = ""
    Public gEmailMessage As String = ""
    Public gEmailAttachmentFileName As String = ""
    Public gCSVReport As Boolean = False
    Public gInStartup As Boolean = False
    Public gMachineKey As String = "000000"                 'Machine key
    '----------------------------------------------------------------
    'TEXT FILE VARIABLES
    Public gTextDataFolder As String = "C:"
    Public gTextDPos As Integer = 1
    Public gTextOPos As Integer = 2
    Public gTextHPos As Integer = 3
    Public gTextLPos As Integer = 4
    Public gTextCPos As Integer = 5
    Public gTextVPos As Integer = 6
    Public gTextFileFirstLine As Integer = 1
    Public gTextFileDateFormat As String = "YYYYMMDD"
    Public gTextFilesNumFields As Integer = 7
    Public gTextFilesAscending As String = "descending"
    Public gBobChartSaveGlobalTLArrays As Boolean = False
    Public gClosestResistance1 As Single = 0
    Public gClosestSupport1 As Single = 0
    Public gClosestResistanceSlope As Single = 0
    Public gClosestSupportSlope As Single = 0

    'Support and resistance stuff
    Public gp1() As Single
    ''' <summary>
    ''' Like gp1, these are declared without bounds. They stay Nothing until sized with ReDim, and
    ''' indexing them before that throws.
    ''' </summary>
    Public gp2() As Single
    Public gj1() As Integer
    Public gj2() As Integer
    Public gsr() As String
    Public gLineColor() As String
    Public gMovingAverageArray(2510) As Single      'Array of weekly moving averages used for bob chart panel 5
    Public gMovingAverageArrayCount As Integer
    Public gBottomChartYLabel As String = ""
    Public gSummaryBars As Integer = 0
    Public gBullMACDSlopeSum As Single = 0
    Public gBearMACDSlopeSum As Single = 0
    Public gBullMACDScore As Single = 0
    Public gBearMACDScore As Single = 0
    '--------------------------------------------------------------------------------------------------------
    'A bunch of stuff for Ramp8
    Public gShowWebBrowser As Boolean = False                           'Archaic from the old Ramp program
    Public gLastImageArray(210) As String                               'Archaic from the old Ramp program
    Public gWebPageOutputTop As Integer = 5                             'Archaic from the old Ramp program
    Public gWebPageOutputLeft As Integer = 5                            'Archaic from the old Ramp program
    Public gWebPageOutputHeight As Integer = 600                        'Archaic from the old Ramp program
    Public gShowChartsAsFound As Boolean = True
    Public gShowMPT As Boolean = False


    ''' <summary>
    ''' Writes the timeframe checkboxes from RampForm1, and the chart, scan, filter, text-file and
    ''' e-mail globals, to GlobalSettings.txt in gAPF. As a side effect it raises gImageHeight and
    ''' gImageWidth in memory to their minimums.
    ''' </summary>
    Sub SaveGlobalSettings()
        Dim lSubName As String = "SaveGlobalSettings"
        Dim lSection As String = "dims"
        Dim lMsg As String
        Try

            ' Releases file number 1 in case another routine left it open, because FileOpen on a
            ' number already in use raises an error. LoadGlobalSettings uses the same number.
            FileClose(1)
            ' OpenMode.Output replaces the whole file, so any setting that should survive a
            ' restart must be written here on every save. Each line is "name,value", which
            ' LoadGlobalSettings splits at the first comma.
            FileOpen(1, gAPF & "\GlobalSettings.txt", OpenMode.Output)
            ' Str puts a leading space before non-negative numbers, and Trim removes it so the
            ' line reads "chk1Min,1". The CheckState is stored as its integer value (0 unchecked,
            ' 1 checked, 2 indeterminate), and the loader converts it back.
            lMsg = "chk1Min," & Trim(Str(RampForm1.chk1Min.CheckState))
            PrintLine(1, lMsg)

            lMsg = "chk5Min," & Trim(Str(RampForm1.chk5Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk10Min," & Trim(Str(RampForm1.chk10Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk15Min," & Trim(Str(RampForm1.chk15Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk30Min," & Trim(Str(RampForm1.chk30Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk60Min," & Trim(Str(RampForm1.chk60Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk120Min," & Trim(Str(RampForm1.chk120Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk180Min," & Trim(Str(RampForm1.chk180Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk240Min," & Trim(Str(RampForm1.chk240Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk360Min," & Trim(Str(RampForm1.chk360Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk480Min," & Trim(Str(RampForm1.chk480Min.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk1Day," & Trim(Str(RampForm1.chk1Day.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk1Week," & Trim(Str(RampForm1.chk1Week.CheckState))
            PrintLine(1, lMsg)
            lMsg = "chk1Month," & Trim(Str(RampForm1.chk1Month.CheckState))
            PrintLine(1, lMsg)


            lMsg = "gAverageBars," & gAverageBars
            PrintLine(1, lMsg)

            lMsg = "gBarsBack," & Trim(Str(gBarsBack))
            PrintLine(1, lMsg)

            lMsg = "gBobChartSwingSize," & Trim(Str(gBobChartSwingSize))
            PrintLine(1, lMsg)

            lMsg = "gBobChartBarsBack," & Trim(Str(gBobChartBarsBack))
            PrintLine(1, lMsg)

            lMsg = "gBobChartLines," & Trim(Str(gBobChartLines))
            PrintLine(1, lMsg)

            ' Two decimal places are kept, so 1.234 is stored as "1.23" and reloads as 1.23.
            lMsg = "gBobChartPercFromSupport," & gBobChartPercFromSupport.ToString("0.00", CultureInfo.InvariantCulture)
            PrintLine(1, lMsg)

            lMsg = "gBobChartPercFromResistance," & gBobChartPercFromResistance.ToString("0.00", CultureInfo.InvariantCulture)
            PrintLine(1, lMsg)

            lMsg = "gChartColor," & gChartColor
            PrintLine(1, lMsg)

            lMsg = "gChartDesktopColor," & gChartDesktopColor
            PrintLine(1, lMsg)

            lMsg = "gCandleUpColor," & gCandleUpColor
            PrintLine(1, lMsg)

            lMsg = "gCandleDownColor," & gCandleDownColor
            PrintLine(1, lMsg)

            lMsg = "gChartTop," & Format(gChartTop, "0")
            PrintLine(1, lMsg)

            lMsg = "gChartLeft," & Format(gChartLeft, "0")
            PrintLine(1, lMsg)

            lMsg = "gChartWidth," & Format(gChartWidth, "0")
            PrintLine(1, lMsg)

            lMsg = "gChartHeight," & Format(gChartHeight, "0")
            PrintLine(1, lMsg)

            lMsg = "gChartType," & gChartType
            PrintLine(1, lMsg)

            lMsg = "gClickSound," & Trim(Str(gClickSound))
            PrintLine(1, lMsg)

            lMsg = "gCrosshairs," & Trim(Str(gCrosshairs))
            PrintLine(1, lMsg)

            ' A Boolean concatenates as "True" or "False". The loader turns it back by assigning
            ' the string to the Boolean global.
            lMsg = "gCSVReport," & gCSVReport
            PrintLine(1, lMsg)

            lMsg = "gD," & Trim(Str(gD))
            PrintLine(1, lMsg)
            lMsg = "gDataSource," & Trim(gDataSource)
            PrintLine(1, lMsg)

            ' Written from the combo box's SelectedIndex, which is -1 when nothing is selected,
            ' and not from gDaysPerBar. The loader puts this number into gDaysPerBar and leaves
            ' the combo box alone.
            lMsg = "gDaysPerBar," & Trim(Str((RampForm1.cmbDaysPerBar.SelectedIndex)))
            PrintLine(1, lMsg)

            ' Str always writes a period as the decimal separator, which Val reads on load, so 0.5
            ' is stored as "0.5" and reloads as 0.5.
            lMsg = "gDelay," & Trim(Str(gDelay))
            PrintLine(1, lMsg)

            lMsg = "gSendEmailAlerts," & Trim(gSendEmailAlerts)
            PrintLine(1, lMsg)

            lMsg = "gFromEmailAddress," & Trim(gFromEmailAddress)
            PrintLine(1, lMsg)

            lMsg = "gToEmailAddress1," & Trim(gToEmailAddress1)
            PrintLine(1, lMsg)

            lMsg = "gToEmailAddress2," & Trim(gToEmailAddress2)
            PrintLine(1, lMsg)

            lMsg = "gEmailServer," & Trim(gEmailServer)
            PrintLine(1, lMsg)

            lMsg = "gEMailServerUserName," & Trim(gEMailServerUserName)
            PrintLine(1, lMsg)

            lMsg = "gEMailServerPassword," & Trim(gEMailServerPassword)
            PrintLine(1, lMsg)

            lMsg = "gEmailSubject," & Trim(gEmailSubject)
            PrintLine(1, lMsg)

            ' The file is read line by line, so a message containing a line break comes back only
            ' up to the break. The text after the break is read as further lines.
            lMsg = "gEmailMessage," & Trim(gEmailMessage)
            PrintLine(1, lMsg)

            ' The loader applies the same minimums, 400 high and 500 wide. Raising the value here
            ' keeps the file and the globals in agreement.
            If gImageHeight < 400 Then
                gImageHeight = 400
            End If
            lMsg = "gImageHeight," & Trim(Str(gImageHeight))
            PrintLine(1, lMsg)

            If gImageWidth < 500 Then
                gImageWidth = 500
            End If
            lMsg = "gImageWidth," & Trim(Str(gImageWidth))
            PrintLine(1, lMsg)

            lMsg = "gLogCharts," & Format(gLogCharts, "0")
            PrintLine(1, lMsg)

            lMsg = "gMaxPrice," & gMaxPrice
            PrintLine(1, lMsg)

            lMsg = "gMaxVol," & gMaxVol
            PrintLine(1, lMsg)

            lMsg = "gMinPrice," & gMinPrice
            PrintLine(1, lMsg)

            lMsg = "gMinVol," & gMinVol
            PrintLine(1, lMsg)

            lMsg = "gMyScanName," & gMyScanName
            PrintLine(1, lMsg)

            lMsg = "gOutputFolder," & gOutputFolder
            PrintLine(1, lMsg)

            lMsg = "gScannerFormName," & gScannerFormName
            PrintLine(1, lMsg)

            lMsg = "gScannerName," & gScannerName
            PrintLine(1, lMsg)

            lMsg = "gShowChartsAsFound," & gShowChartsAsFound
            PrintLine(1, lMsg)

            lMsg = "gShowMPT," & gShowMPT
            PrintLine(1, lMsg)

            lMsg = "gShowWebBrowser," & gShowWebBrowser
            PrintLine(1, lMsg)

            lMsg = "gSurgeBars," & gSurgeBars
            PrintLine(1, lMsg)

            lMsg = "gSurgePerc," & gSurgePerc
            PrintLine(1, lMsg)

            lMsg = "gSymbolListName," & gSymbolListName
            PrintLine(1, lMsg)

            lMsg = "gTextDataFolder," & gTextDataFolder
            PrintLine(1, lMsg)

            lMsg = "gTextDPos," & Trim(Str(gTextDPos))
            PrintLine(1, lMsg)

            lMsg = "gTextOPos," & Trim(Str(gTextOPos))
            PrintLine(1, lMsg)

            lMsg = "gTextHPos," & Trim(Str(gTextHPos))
            PrintLine(1, lMsg)

            lMsg = "gTextLPos," & Trim(Str(gTextLPos))
            PrintLine(1, lMsg)

            lMsg = "gTextCPos," & Trim(Str(gTextCPos))
            PrintLine(1, lMsg)

            lMsg = "gTextVPos," & Trim(Str(gTextVPos))
            PrintLine(1, lMsg)

            lMsg = "gTextFileFirstLine," & Trim(Str(gTextFileFirstLine))
            PrintLine(1, lMsg)

            lMsg = "gTextFileDateFormat," & gTextFileDateFormat
            PrintLine(1, lMsg)

            lMsg = "gTextFilesNumFields," & Trim(Str(gTextFilesNumFields))
            PrintLine(1, lMsg)

            lMsg = "gTextFilesAscending," & gTextFilesAscending
            PrintLine(1, lMsg)

            lMsg = "gTrendlinesOnClose," & Trim(Str(gTrendlinesOnClose))
            PrintLine(1, lMsg)

            lMsg = "gUsePVFilters," & (Format(gUsePVFilters, "0"))
            PrintLine(1, lMsg)

            lMsg = "gUseSurgeFilter," & (Format(gUseSurgeFilter, "0"))
            PrintLine(1, lMsg)

            lMsg = "gWebPageOutputTop," & (Format(gWebPageOutputTop, "0"))
            PrintLine(1, lMsg)

            lMsg = "gWebPageOutputLeft," & (Format(gWebPageOutputLeft, "0"))
            PrintLine(1, lMsg)

            lMsg = "gWebPageOutputHeight," & (Format(gWebPageOutputHeight, "0"))
            PrintLine(1, lMsg)

            FileClose(1)

        Catch errError As Exception
            ' The error is only stored in gE, and the message box appears only when gD is 1, so by
            ' default a failed save is silent. A failure partway leaves a file holding only the
            ' lines written so far, and on the next load the rest keep their defaults.
            gE = "Error in sub " & lSubName &
            vbCrLf & "Section = " & lSection &
            vbCrLf & "Error = " & errError.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If
        End Try
        ' Runs on both paths, so file number 1 is released even when the Try block throws before
        ' its own FileClose.
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Reads GlobalSettings.txt from gAPF and applies each recognised line to a RampForm1 checkbox
    ''' or a global. A missing file, a missing line or an empty value leaves the current value in
    ''' place.
    ''' </summary>
    Sub LoadGlobalSettings()

        Dim lPos As Integer = 0
        Dim gLoadString As String = ""
        Dim lSection As String = "Dims"

        Dim lNameField As String = ""
        Dim lValue As String = ""
        Dim lSubName As String = "LoadGlobalSettings"

        Try
            lNameField = gAPF & "\GlobalSettings.txt"
            ' Dir returns an empty string when the file does not exist. Nothing is then read, and
            ' every global keeps its declared default. lNameField is reused further down for the
            ' setting name.
            lValue = Dir(lNameField)    'check to see if the file exists.
            If Not (lValue = "") Then

                'read in the hash table of global settings and then set the global variables here
                FileClose(1)
                FileOpen(1, lNameField, OpenMode.Input)
                Do While EOF(1) = False     'loop through the file until the end
                    gLoadString = LineInput(1)
                    ' A line of two characters or fewer cannot hold a name, a comma and a value.
                    ' The shortest line SaveGlobalSettings writes, such as "gD,0", has four.
                    If Len(gLoadString) > 2 Then    'there must be something there for us to process it
                        ' Only the first comma splits name from value, so a value may itself
                        ' contain commas. For "gDelay,1.5" lPos is 7, and Right takes the last 10
                        ' - 7 = 3 characters, "1.5".
                        lPos = InStr(1, gLoadString, ",")
                        ' A leading comma gives lPos 1 and an empty name, and such a line is
                        ' ignored.
                        If lPos > 1 Then
                            lNameField = Left(gLoadString, lPos - 1)
                            lValue = Right(gLoadString, Len(gLoadString) - lPos)
                            ' Lines with an empty value are skipped, so the global keeps its
                            ' in-memory value. An empty string is saved as "name," and comes back
                            ' as no change: an empty gSymbolListName reloads as its default
                            ' "SP-500", not "".
                            If Len(lValue) > 0 Then
                                'just set the global variable from the file after confirming it is there.

                                'reorganized tools
                                If lNameField = "chk1Min" Then RampForm1.chk1Min.CheckState = Val(lValue)
                                ' Every line is tested against every name. The order of lines
                                ' therefore does not matter, unknown names are ignored, and a name
                                ' that appears twice takes its last value.
                                If lNameField = "chk5Min" Then RampForm1.chk5Min.CheckState = Val(lValue)
                                If lNameField = "chk10Min" Then RampForm1.chk10Min.CheckState = Val(lValue)
                                If lNameField = "chk15Min" Then RampForm1.chk15Min.CheckState = Val(lValue)
                                If lNameField = "chk30Min" Then RampForm1.chk30Min.CheckState = Val(lValue)
                                If lNameField = "chk60Min" Then RampForm1.chk60Min.CheckState = Val(lValue)
                                If lNameField = "chk120Min" Then RampForm1.chk120Min.CheckState = Val(lValue)
                                If lNameField = "chk180Min" Then RampForm1.chk180Min.CheckState = Val(lValue)
                                If lNameField = "chk240Min" Then RampForm1.chk240Min.CheckState = Val(lValue)
                                If lNameField = "chk360Min" Then RampForm1.chk360Min.CheckState = Val(lValue)
                                If lNameField = "chk480Min" Then RampForm1.chk480Min.CheckState = Val(lValue)
                                If lNameField = "chk1Day" Then RampForm1.chk1Day.CheckState = Val(lValue)
                                If lNameField = "chk1Week" Then RampForm1.chk1Week.CheckState = Val(lValue)
                                If lNameField = "chk1Month" Then RampForm1.chk1Month.CheckState = Val(lValue)


                                If lNameField = "gAverageBars" Then gAverageBars = lValue
                                ' Val reads leading digits and returns 0 when there are none, so a
                                ' non-numeric value becomes 0 instead of raising an error.
                                ' Assigning the Double result to an Integer rounds it, so "2.6"
                                ' gives 3.
                                If lNameField = "gBarsBack" Then gBarsBack = Val(lValue)
                                If lNameField = "gBobChartSwingSize" Then gBobChartSwingSize = Val(lValue)
                                If lNameField = "gBobChartBarsBack" Then gBobChartBarsBack = Val(lValue)
                                If lNameField = "gBobChartLines" Then gBobChartLines = Val(lValue)
                                If lNameField = "gBobChartPercFromSupport" Then gBobChartPercFromSupport = Val(lValue)
                                If lNameField = "gBobChartPercFromResistance" Then gBobChartPercFromResistance = Val(lValue)
                                If lNameField = "gChartColor" Then gChartColor = lValue
                                If lNameField = "gChartDesktopColor" Then gChartDesktopColor = lValue
                                If lNameField = "gCandleUpColor" Then gCandleUpColor = lValue
                                If lNameField = "gCandleDownColor" Then gCandleDownColor = lValue
                                ' A negative top is reset to 50. Text that is not a number reads
                                ' as 0 and is kept.
                                If lNameField = "gChartTop" Then
                                    gChartTop = Val(lValue)
                                    If gChartTop < 0 Then
                                        gChartTop = 50
                                    End If

                                End If

                                ' The left edge may sit up to 20 pixels past zero. A value of -30
                                ' becomes 1, while -10 is kept.
                                If lNameField = "gChartLeft" Then
                                    gChartLeft = Val(lValue)
                                    If gChartLeft < -20 Then
                                        gChartLeft = 1
                                    End If
                                End If
                                If lNameField = "gChartWidth" Then gChartWidth = Val(lValue)
                                If lNameField = "gChartHeight" Then gChartHeight = Val(lValue)
                                If lNameField = "gChartType" Then gChartType = lValue
                                ' Here the string converts to Integer implicitly, not through Val.
                                ' A non-numeric value therefore throws, the load stops at this
                                ' line, and later lines in the file are not read.
                                If lNameField = "gClickSound" Then gClickSound = lValue
                                If lNameField = "gCrosshairs" Then gCrosshairs = Val(lValue)
                                ' Boolean settings accept only text the runtime can convert, such
                                ' as "True" or "False". Anything else throws and stops the load,
                                ' so the remaining settings keep their current values.
                                If lNameField = "gCSVReport" Then gCSVReport = lValue
                                If lNameField = "gD" Then gD = Val(lValue)
                                If lNameField = "gDataSource" Then gDataSource = lValue
                                If lNameField = "gDaysPerBar" Then gDaysPerBar = Val(lValue)
                                If lNameField = "gDelay" Then gDelay = Val(lValue)
                                If lNameField = "gSendEmailAlerts" Then gSendEmailAlerts = lValue
                                If lNameField = "gFromEmailAddress" Then gFromEmailAddress = lValue
                                If lNameField = "gToEmailAddress1" Then gToEmailAddress1 = lValue
                                If lNameField = "gToEmailAddress2" Then gToEmailAddress2 = lValue
                                If lNameField = "gEmailServer" Then gEmailServer = lValue
                                If lNameField = "gEMailServerUserName" Then gEMailServerUserName = lValue
                                If lNameField = "gEMailServerPassword" Then gEMailServerPassword = lValue
                                If lNameField = "gEmailSubject" Then gEmailSubject = lValue
                                If lNameField = "gEmailMessage" Then gEmailMessage = lValue
                                If lNameField = "gImageHeight" Then
                                    gImageHeight = Val(lValue)
                                    If gImageHeight < 400 Then
                                        gImageHeight = 400
                                    End If
                                End If
                                If lNameField = "gImageWidth" Then
                                    gImageWidth = Val(lValue)
                                    If gImageWidth < 500 Then
                                        gImageWidth = 500
                                    End If
                                End If
                                If lNameField = "gLogCharts" Then gLogCharts = Val(lValue)
                                If lNameField = "gMaxPrice" Then gMaxPrice = lValue
                                If lNameField = "gMaxVol" Then gMaxVol = lValue
                                If lNameField = "gMinPrice" Then gMinPrice = lValue
                                If lNameField = "gMinVol" Then gMinVol = lValue
                                If lNameField = "gMyScanName" Then gMyScanName = lValue
                                If lNameField = "gOutputFolder" Then gOutputFolder = lValue
                                If lNameField = "gScannerFormName" Then gScannerFormName = lValue
                                If lNameField = "gScannerName" Then gScannerName = lValue
                                ' Read when present, but SaveGlobalSettings does not write this
                                ' line, so a file it saved never sets gSummaryBars.
                                If lNameField = "gSummaryBars" Then gSummaryBars = Val(lValue)
                                If lNameField = "gSurgeBars" Then gSurgeBars = lValue
                                If lNameField = "gSurgePerc" Then gSurgePerc = lValue
                                If lNameField = "gSymbolListName" Then gSymbolListName = lValue
                                If lNameField = "gTrendlinesOnClose" Then gTrendlinesOnClose = Val(lValue)
                                If lNameField = "gTextDataFolder" Then gTextDataFolder = lValue
                                If lNameField = "gTextDPos" Then gTextDPos = Val(lValue)
                                If lNameField = "gTextOPos" Then gTextOPos = Val(lValue)
                                If lNameField = "gTextHPos" Then gTextHPos = Val(lValue)
                                If lNameField = "gTextLPos" Then gTextLPos = Val(lValue)
                                If lNameField = "gTextCPos" Then gTextCPos = Val(lValue)
                                If lNameField = "gTextVPos" Then gTextVPos = Val(lValue)
                                If lNameField = "gTextFileFirstLine" Then gTextFileFirstLine = Val(lValue)
                                If lNameField = "gTextFileDateFormat" Then gTextFileDateFormat = lValue
                                If lNameField = "gTextFilesNumFields" Then gTextFilesNumFields = Val(lValue)
                                If lNameField = "gTextFilesAscending" Then gTextFilesAscending = lValue
                                If lNameField = "gUsePVFilters" Then gUsePVFilters = Val(lValue)
                                If lNameField = "gUseSurgeFilter" Then gUseSurgeFilter = Val(lValue)
                                If lNameField = "gShowWebBrowser" Then gShowWebBrowser = lValue
                                If lNameField = "gWebPageOutputTop" Then gWebPageOutputTop = Val(lValue)
                                If lNameField = "gWebPageOutputLeft" Then gWebPageOutputLeft = Val(lValue)
                                If lNameField = "gWebPageOutputHeight" Then gWebPageOutputHeight = Val(lValue)
                                If lNameField = "gShowChartsAsFound" Then
                                    gShowChartsAsFound = lValue
                                    lNameField = lNameField
                                End If

                                If lNameField = "gShowMPT" Then gShowMPT = lValue
                            End If
                        End If
                    End If


                Loop
            End If      'end of test for file exsistence
        Catch errError As Exception
            gE = "Error in sub " & lSubName &
            vbCrLf & "Section = " & lSection &
            vbCrLf & "Error = " & errError.ToString
            ' gD is itself loaded from this file. Whether a load error is shown therefore depends
            ' on whether the gD line was read before the failure.
            If gD = 1 Then
                MsgBox(gE)
            End If
        End Try
        ' Closes file number 1 on every path, including when the file was missing and never
        ' opened.
        FileClose(1)

    End Sub
End Module
