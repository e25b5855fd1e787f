''' <summary>
''' Holds shared, publicly writable program settings: identifying strings, an error-report version,
''' and two web script addresses passed once through sysCore.adoptHTTPS_urlForWinXP at
''' initialization; the install and uninstall hooks currently do nothing.
''' </summary>
Module JupiterSettings
    Public SCN As String = "hiddis"

    Public softwareTitle As String = "Hidden Disk"

    Public unhandledErrorReportingEngineVersion As String = "4"

    Public fpSW As String = "tango"

    Public sysProtocolScriptOnTheWeb As String = sysCore.adoptHTTPS_urlForWinXP("https://www.galretor.example/core-system/jupiter.pl")
    Public unhandledErrorsReport_ScriptOnTheWeb As String = sysCore.adoptHTTPS_urlForWinXP("https://www.galretor.example/core-system/jupiter-unhandled-errors.pl")

    Public Sub systemExecutedDuringInstallation()

    End Sub

    Public Sub systemExecutedDuringUninstall()

    End Sub
End Module
