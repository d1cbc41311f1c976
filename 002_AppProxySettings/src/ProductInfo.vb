''' <summary>
''' クライアント環境設定で利用する定数、定義を外部クラスに定義する
''' </summary>
Friend Class ProductInfo
    Inherits EvvavoLicenseAdmin.Constants

#Region "定数"

    ''' <summary>
    ''' The major and minor version parts are kept as strings, so any code that compares or orders
    ''' versions must convert them to numbers first.
    ''' </summary>
    Friend Const MajorVersion As String = "28"
    Friend Const MinorVersion As String = "15"
    ''' <summary>
    ''' Unlike the two version parts above, the build stamp is an Integer, so it can be compared
    ''' numerically.
    ''' </summary>
    Friend Const BuildDate As Integer = 20200423
    Friend Const ProductShortName As String = "ＰＲＸ"
    Friend Const CompanyName As String = "（株）サンプル商事"
    Friend Const CompanyShortName As String = "ＥＸ"
    Friend Const CopyrightNotice As String = "Copyright (C) （株）サンプル商事 2010"
    Friend Const SupportPhone As String = "03-0000-0000"
    Friend Const SupportFax As String = "03-0000-0001"
    Friend Const ProductTitle As String = "ユーザライセンス管理ツール"
    Friend Const AdminExecutable As String = "UserLicenseAdminister.exe"

    Friend Const ClientAssemblyName As String = "EvvavoClient"
    ''' <summary>
    ''' Const concatenation is evaluated at compile time, so renaming ClientAssemblyName also
    ''' renames the client installer file.
    ''' </summary>
    Friend Const ClientInstallerFile As String = ClientAssemblyName + ".msi"
    Friend Const ClientLiveUpdateFile As String = "ClientDllLiveUpdate.exe"
    Friend Const UpdateAssemblyName As String = "EvvavoClientUpdate"
    Friend Const UpdateInstallerFile As String = UpdateAssemblyName + ".msi"
    ''' <summary>
    ''' The URL ends with UpdateInstallerFile, so changing UpdateAssemblyName changes both the
    ''' update installer file name and its download path.
    ''' </summary>
    Friend Const UpdateDownloadUrl As String = "http://update.example/liveupdate/evvavo/" + UpdateInstallerFile

    ''' <summary>
    ''' The product GUIDs are plain lowercase text without braces, so any code comparing them with
    ''' other GUID text must use the same form.
    ''' </summary>
    Friend Const ClientProductGuid As String = "d4cfdaec-48cc-4019-8b32-47dbc2524821"
    Friend Const UpdateProductGuid As String = "c8fa93d5-b9bb-469a-b688-71a6bd1d3a24"
    Friend Const AdminProductGuid As String = "aa6382a0-b181-4cfd-8a92-4d34505e8191"

#End Region

#Region "性能管理ライブラリ"
    ''' <summary>
    ''' As a Byte constant, this value must stay within 0 to 255.
    ''' </summary>
    Friend Const ByteCode As Byte = 170
    Friend Const RetryCount As Integer = 2
    Friend Const TimeoutSeconds As Integer = 10
    Friend Const DefaultMode As Integer = 1
#End Region

    ''' <summary>
    ''' This is Shared ReadOnly rather than Const because GetFolderPath runs at run time, once, when
    ''' the type is first used. The two parts are joined by plain concatenation, so any path
    ''' separator must come from UiStrings.InstallPath.
    ''' </summary>
    Friend Shared ReadOnly ProgramFilesPath As String = _
        System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & UiStrings.InstallPath

    ''' <summary>
    ''' These fields copy their UiStrings values when the type is initialised, so later changes to
    ''' those resources are not seen here.
    ''' </summary>
    Friend Shared ReadOnly ClientFolderName As String = UiStrings.ClientFolderName

    Friend Shared ReadOnly ClientFolderPath As String = UiStrings.ClientFolderPath


    ''' <summary>
    ''' This flag is fixed at False and cannot be changed at run time.
    ''' </summary>
    Friend Shared ReadOnly IsDebug As Boolean = False

    Friend Shared ReadOnly LogFileName As String = UiStrings.LogFileName

    ''' <summary>
    ''' Personal is the user's documents folder, so this path differs for each Windows user.
    ''' </summary>
    Friend Shared ReadOnly UserDataPath As String = _
        System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & UiStrings.UserDataFolder

    Friend Shared ReadOnly ConfigFileName As String = UiStrings.ConfigFileName
    Friend Shared ReadOnly ConfigFilePath As String = UiStrings.ConfigFilePath
    Friend Shared ReadOnly BackupFileName As String = UiStrings.BackupFileName
    Friend Shared ReadOnly BackupFilePath As String = UiStrings.BackupFilePath
    Friend Shared ReadOnly CacheFileName As String = UiStrings.CacheFileName
    Friend Shared ReadOnly CacheFilePath As String = UiStrings.CacheFilePath
    Friend Shared ReadOnly TempFileName As String = UiStrings.TempFileName
    Friend Shared ReadOnly TempFilePath As String = UiStrings.TempFilePath
    Friend Shared ReadOnly LockFileName As String = UiStrings.TempFilePath

    ''' <summary>
    ''' This is built the same way as UserDataPath, from the documents folder, but with the root
    ''' folder name from UiStrings.
    ''' </summary>
    Friend Shared ReadOnly UserDataRoot As String = _
        System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & UiStrings.UserDataRootFolder

    Friend Shared ReadOnly StateFileName As String = UiStrings.StateFileName
    Friend Shared ReadOnly StateFilePath As String = UiStrings.StateFilePath
    Friend Shared ReadOnly ArchiveFileName As String = UiStrings.ArchiveFileName
    Friend Shared ReadOnly ArchiveFilePath As String = UiStrings.ArchiveFilePath
    Friend Shared ReadOnly ExportFileName As String = UiStrings.ExportFileName
    Friend Shared ReadOnly ExportFilePath As String = UiStrings.ExportFilePath

    Friend Shared ReadOnly MaxItems As Integer = 10
    ''' <summary>
    ''' 2147483647 equals Integer.MaxValue, so adding anything to this limit in Integer arithmetic
    ''' overflows.
    ''' </summary>
    Friend Shared ReadOnly MaxLimit As Integer = 2147483647

End Class
