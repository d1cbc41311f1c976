' Holds the license administration tool's fixed identity, contact, installer, update and path
' settings as class-level values that other code reads without creating an instance. Literal
' values are Const, so they are copied into calling code at compile time. Entries built from
' StringTable calls or Environment folders are Shared ReadOnly and are computed once, when the
' class is first initialized. Those entries therefore rely on StringTable working at that moment,
' and a failure there surfaces as a type initialization error on first access to a Shared ReadOnly
' member.
Namespace EvvavoLicenseAdmin
Friend Class ProductInfo
    Inherits Constants

    Friend Const SiteCode As String = "28"
    Friend Const ProductCode As String = "15"
    Friend Const CompanyShortName As String = "ＳＣＮＰ"
    Friend Const CompanyFullName As String = "（株）サンプルシステムズ"
    Friend Const CompanyCode As String = "ＳＳ"
    Friend Const CopyrightNotice As String = "Copyright (C) （株）サンプルシステムズ 2010"
    Friend Const SupportPhoneNumber As String = "03-0000-0001"
    Friend Const SupportFaxNumber As String = "03-0000-0002"
    Friend Const ProductDisplayName As String = "ユーザライセンス管理ツール"
    Friend Const LicenseAdminExeName As String = "UserLicenseAdminister.exe"
    Friend Const ClientAppName As String = "EvvavoClient"
    Friend Const ClientInstallerName As String = "EvvavoClient.msi"
    ''' <summary>
    ''' The Program Files location depends on the process, so a 32-bit process on 64-bit Windows
    ''' receives the x86 folder. The decoded suffix is appended with no separator added, so it has
    ''' to supply its own leading separator for the path to be well formed.
    ''' </summary>
    Friend Shared ReadOnly ClientInstallDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & CStr(StringTable.DecodeText1968Len44())
    Friend Const LiveUpdateExeName As String = "ClientDllLiveUpdate.exe"
    Friend Const UpdateAppName As String = "EvvavoClientUpdate"
    Friend Const UpdateInstallerName As String = "EvvavoClientUpdate.msi"
    Friend Const UpdateDownloadUrl As String = "http://updates.example/liveupdate/evvavo/EvvavoClientUpdate.msi"
    Friend Const ClientProductId As String = "d4cfdaec-48cc-4019-8b32-47dbc2524821"
    Friend Const UpdateProductId As String = "c8fa93d5-b9bb-469a-b688-71a6bd1d3a24"
    Friend Const LicenseProductId As String = "aa6382a0-b181-4cfd-8a92-4d34505e8191"
    Friend Shared ReadOnly ClientConfigName As String = CStr(StringTable.DecodeText180Len46())
    Friend Shared ReadOnly ClientConfigPath As String = CStr(StringTable.DecodeText2124Len142())
    Friend Shared ReadOnly IsDemoMode As Boolean = False
    Friend Const ChecksumSeed As Byte = 170
    Friend Shared ReadOnly ProgramDataFolder As String = CStr(StringTable.DecodeText244Len10())
    ''' <summary>
    ''' Personal is the current user's Documents folder, and the same rule about a leading separator
    ''' in the decoded suffix applies here and in ReportFilePath.
    ''' </summary>
    Friend Shared ReadOnly UserDataDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & CStr(StringTable.DecodeText86Len40())
    Friend Shared ReadOnly LogFileName As String = CStr(StringTable.DecodeText2092Len22())
    Friend Shared ReadOnly LogFilePath As String = CStr(StringTable.DecodeText1692Len44())
    Friend Shared ReadOnly ExportFileName As String = CStr(StringTable.DecodeText2502Len86())
    Friend Shared ReadOnly ExportFilePath As String = CStr(StringTable.DecodeText380Len86())
    ''' <summary>
    ''' These indexes match the FilterIndex defaults of CommonClass.ShowSaveFileDialog (2) and
    ''' OpenFileDialog (1). FilterIndex is 1-based, so with a filter of "CSV|*.csv|All|*.*" the
    ''' value 2 preselects All.
    ''' </summary>
    Friend Const SaveFilterIndex As Integer = 2
    Friend Const TimeoutSeconds As Integer = 10
    Friend Const OpenFilterIndex As Integer = 1
    Friend Shared ReadOnly ServerName As String = CStr(StringTable.DecodeText1408Len28())
    Friend Shared ReadOnly ServerAddress As String = CStr(StringTable.DecodeText1002Len28())
    Friend Shared ReadOnly HelpFileName As String = CStr(StringTable.DecodeText588Len32())
    Friend Shared ReadOnly HelpFilePath As String = CStr(StringTable.DecodeText592Len28())
    Friend Shared ReadOnly ReportFileName As String = CStr(StringTable.DecodeText592Len28())
    Friend Shared ReadOnly ReportFilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & CStr(StringTable.DecodeText2644Len78())
    Friend Shared ReadOnly ArchiveName As String = CStr(StringTable.DecodeText1186Len40())
    Friend Shared ReadOnly ArchivePath As String = CStr(StringTable.DecodeText726Len118())
    Friend Shared ReadOnly TempFileName As String = CStr(StringTable.DecodeText2792Len56())
    Friend Shared ReadOnly TempFilePath As String = CStr(StringTable.DecodeText1626Len52())
    Friend Shared ReadOnly SettingsFileName As String = CStr(StringTable.DecodeText278Len76())
    Friend Shared ReadOnly SettingsFilePath As String = CStr(StringTable.DecodeText1848Len26())
    Friend Shared ReadOnly RetryCount As Integer = 10
    Friend Shared ReadOnly MaxIntegerValue As Integer = Integer.MaxValue

End Class
End Namespace
