''' <summary>
''' Reads the data config file that the P3DataConfig app setting names: a config file whose
''' appSettings hold servername, Catalog, UID and PWD (PWD encrypted with clsSecurity). When
''' bBesideProgram is True a relative file name is taken from the program's folder.
''' </summary>
Public Class appsettings
    Private mSettings As System.Configuration.KeyValueConfigurationCollection

    Public Sub New(ByVal sFileName As String, ByVal bBesideProgram As Boolean)
        If bBesideProgram Then sFileName = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sFileName)
        Dim fileMap As New System.Configuration.ExeConfigurationFileMap
        fileMap.ExeConfigFilename = sFileName
        mSettings = System.Configuration.ConfigurationManager.OpenMappedExeConfiguration(fileMap, System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings
    End Sub

    Public ReadOnly Property Item(ByVal sKey As String) As System.Configuration.KeyValueConfigurationElement
        Get
            Return mSettings(sKey)
        End Get
    End Property
End Class
