Imports System.Data.OleDb
Imports LiveLineD20.LiveLine20Functions
''' <summary>
''' Builds one GlobalSettings and one LocalSettings when it is constructed and exposes them
''' read-only.
''' </summary>
Public Class Settings

    ''' <summary>
    ''' Each member has an explicit numeric value from 0 to 4, so integers map to these names.
    ''' </summary>
    Enum StartUp As Integer
        SETTINGS = 0
        POS = 1
        ANALYSIS = 2
        CASHIER = 3
        KDS = 4
    End Enum

#Region "Local and Global Settings"
    Public ReadOnly Property GlobalSetting() As GlobalSettings
        Get
            Return objGlobalSetting
        End Get
    End Property
    Public ReadOnly Property LocalSetting() As LocalSettings
        Get
            Return objLocalSetting
        End Get
    End Property

    Private objGlobalSetting As GlobalSettings
    Private objLocalSetting As LocalSettings
#End Region

#Region "New Entry"
    ''' <summary>
    ''' If either constructor fails, the error is shown and that setting, and any setting after it,
    ''' stays Nothing.
    ''' </summary>
    Sub New(ByVal LocalMACAddress As String)
        Try
            objGlobalSetting = New GlobalSettings
            objLocalSetting = New LocalSettings(LocalMACAddress)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

End Class
