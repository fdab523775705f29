Namespace My

    'The user's options, kept between runs in the user's settings file. The defaults are those of
    'the "OSE 12P '808" vehicle preset with the "USB ALDL" interface preset.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        'Saves the settings when the program ends, if My.Application.SaveMySettingsOnExit is set.
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        'Mono writes a setting that was neither read nor set in this run as empty, so each one is
        'given its own value before it is written.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("/dev/ttyUSB0")> _
        Public Property ECMComPort() As String
            Get
                Return CType(Me("ECMComPort"), String)
            End Get
            Set(ByVal value As String)
                Me("ECMComPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8192")> _
        Public Property ECMBaudRate() As Integer
            Get
                Return CType(Me("ECMBaudRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ECMBaudRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property ECMCommRetries() As Integer
            Get
                Return CType(Me("ECMCommRetries"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ECMCommRetries") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("60")> _
        Public Property ECMCommTimeout() As Integer
            Get
                Return CType(Me("ECMCommTimeout"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ECMCommTimeout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property InterFrameDelay() As Integer
            Get
                Return CType(Me("InterFrameDelay"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("InterFrameDelay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("F4")> _
        Public Property DeviceID() As String
            Get
                Return CType(Me("DeviceID"), String)
            End Get
            Set(ByVal value As String)
                Me("DeviceID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("BD")> _
        Public Property BCMDeviceID() As String
            Get
                Return CType(Me("BCMDeviceID"), String)
            End Get
            Set(ByVal value As String)
                Me("BCMDeviceID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Auto")> _
        Public Property UseHighSpeedRead() As String
            Get
                Return CType(Me("UseHighSpeedRead"), String)
            End Get
            Set(ByVal value As String)
                Me("UseHighSpeedRead") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Auto")> _
        Public Property UseHighSpeedWrite() As String
            Get
                Return CType(Me("UseHighSpeedWrite"), String)
            End Get
            Set(ByVal value As String)
                Me("UseHighSpeedWrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property AutoRetries() As Integer
            Get
                Return CType(Me("AutoRetries"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AutoRetries") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property IgnoreEcho() As Boolean
            Get
                Return CType(Me("IgnoreEcho"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IgnoreEcho") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoEcho() As Boolean
            Get
                Return CType(Me("AutoEcho"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoEcho") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("25")> _
        Public Property WaitForSilence() As Integer
            Get
                Return CType(Me("WaitForSilence"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WaitForSilence") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SilenceOnlyConnect() As Boolean
            Get
                Return CType(Me("SilenceOnlyConnect"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SilenceOnlyConnect") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DisableChatter() As Boolean
            Get
                Return CType(Me("DisableChatter"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DisableChatter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DisableBCMChatter() As Boolean
            Get
                Return CType(Me("DisableBCMChatter"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DisableBCMChatter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0x08,0x55,0xA3")> _
        Public Property HeartBeatFrame() As String
            Get
                Return CType(Me("HeartBeatFrame"), String)
            End Get
            Set(ByVal value As String)
                Me("HeartBeatFrame") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("400")> _
        Public Property HeartBeatTimeOut() As Integer
            Get
                Return CType(Me("HeartBeatTimeOut"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("HeartBeatTimeOut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DetectHeartBeat() As Boolean
            Get
                Return CType(Me("DetectHeartBeat"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DetectHeartBeat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property EraseBeforeWrite() As Boolean
            Get
                Return CType(Me("EraseBeforeWrite"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("EraseBeforeWrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DetectKalmaker() As Boolean
            Get
                Return CType(Me("DetectKalmaker"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DetectKalmaker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DetectRTFactoryDevices() As Boolean
            Get
                Return CType(Me("DetectRTFactoryDevices"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DetectRTFactoryDevices") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DetectFactory() As Boolean
            Get
                Return CType(Me("DetectFactory"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DetectFactory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ValidateBeforeWrite() As Boolean
            Get
                Return CType(Me("ValidateBeforeWrite"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ValidateBeforeWrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FlashAutoCSFix() As Boolean
            Get
                Return CType(Me("FlashAutoCSFix"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FlashAutoCSFix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property PadOutCal() As Boolean
            Get
                Return CType(Me("PadOutCal"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PadOutCal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DisplayDetails() As Boolean
            Get
                Return CType(Me("DisplayDetails"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DisplayDetails") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ALDL")> _
        Public Property LoggerMode() As String
            Get
                Return CType(Me("LoggerMode"), String)
            End Get
            Set(ByVal value As String)
                Me("LoggerMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LoggerPassThrough() As Boolean
            Get
                Return CType(Me("LoggerPassThrough"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LoggerPassThrough") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property UKROMStart() As String
            Get
                Return CType(Me("UKROMStart"), String)
            End Get
            Set(ByVal value As String)
                Me("UKROMStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("FFFF")> _
        Public Property UKROMEnd() As String
            Get
                Return CType(Me("UKROMEnd"), String)
            End Get
            Set(ByVal value As String)
                Me("UKROMEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("4000")> _
        Public Property UKCALStart() As String
            Get
                Return CType(Me("UKCALStart"), String)
            End Get
            Set(ByVal value As String)
                Me("UKCALStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("7FFF")> _
        Public Property UKCALEnd() As String
            Get
                Return CType(Me("UKCALEnd"), String)
            End Get
            Set(ByVal value As String)
                Me("UKCALEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property UKRAMStart() As String
            Get
                Return CType(Me("UKRAMStart"), String)
            End Get
            Set(ByVal value As String)
                Me("UKRAMStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1FF")> _
        Public Property UKRAMEnd() As String
            Get
                Return CType(Me("UKRAMEnd"), String)
            End Get
            Set(ByVal value As String)
                Me("UKRAMEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("E00")> _
        Public Property UKEEPROMStart() As String
            Get
                Return CType(Me("UKEEPROMStart"), String)
            End Get
            Set(ByVal value As String)
                Me("UKEEPROMStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("FFF")> _
        Public Property UKEEPROMEnd() As String
            Get
                Return CType(Me("UKEEPROMEnd"), String)
            End Get
            Set(ByVal value As String)
                Me("UKEEPROMEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property UK_ReadMode() As Integer
            Get
                Return CType(Me("UK_ReadMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UK_ReadMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("12")> _
        Public Property UK_WriteMode() As Integer
            Get
                Return CType(Me("UK_WriteMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UK_WriteMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("64")> _
        Public Property UK_ReadBytes() As Integer
            Get
                Return CType(Me("UK_ReadBytes"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UK_ReadBytes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("64")> _
        Public Property UK_WriteBytes() As Integer
            Get
                Return CType(Me("UK_WriteBytes"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UK_WriteBytes") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.WindowsApplication1.My.MySettings
            Get
                Return Global.WindowsApplication1.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
