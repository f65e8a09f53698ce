Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property DocumentReadTimer() As Integer
            Get
                Return CType(Me("DocumentReadTimer"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DocumentReadTimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("30000")> _
        Public Property DocumentReloadTimer() As Integer
            Get
                Return CType(Me("DocumentReloadTimer"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DocumentReloadTimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property UmabanPickupCount() As Integer
            Get
                Return CType(Me("UmabanPickupCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UmabanPickupCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property UmabanJikuCount() As Integer
            Get
                Return CType(Me("UmabanJikuCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UmabanJikuCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property UmabanYuragiRate() As Integer
            Get
                Return CType(Me("UmabanYuragiRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UmabanYuragiRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property WakubanPickupCount() As Integer
            Get
                Return CType(Me("WakubanPickupCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WakubanPickupCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property WakubanJikuCount() As Integer
            Get
                Return CType(Me("WakubanJikuCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WakubanJikuCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property WakubanYuragiRate() As Integer
            Get
                Return CType(Me("WakubanYuragiRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WakubanYuragiRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property BackupHour() As Integer
            Get
                Return CType(Me("BackupHour"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("BackupHour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayYear() As Integer
            Get
                Return CType(Me("birthdayYear"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayYear") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayMonth() As Integer
            Get
                Return CType(Me("birthdayMonth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayMonth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayDay() As Integer
            Get
                Return CType(Me("birthdayDay"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayDay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property currentIndex() As Long
            Get
                Return CType(Me("currentIndex"), Long)
            End Get
            Set(ByVal value As Long)
                Me("currentIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property currentIndex2() As Long
            Get
                Return CType(Me("currentIndex2"), Long)
            End Get
            Set(ByVal value As Long)
                Me("currentIndex2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property currentIndex3() As Long
            Get
                Return CType(Me("currentIndex3"), Long)
            End Get
            Set(ByVal value As Long)
                Me("currentIndex3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property TargetFrom() As Date
            Get
                Return CType(Me("TargetFrom"), Date)
            End Get
            Set(ByVal value As Date)
                Me("TargetFrom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property TargetTo() As Date
            Get
                Return CType(Me("TargetTo"), Date)
            End Get
            Set(ByVal value As Date)
                Me("TargetTo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property PastBackupDate1() As Date
            Get
                Return CType(Me("PastBackupDate1"), Date)
            End Get
            Set(ByVal value As Date)
                Me("PastBackupDate1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property PastBackupDate2() As Date
            Get
                Return CType(Me("PastBackupDate2"), Date)
            End Get
            Set(ByVal value As Date)
                Me("PastBackupDate2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Code() As String
            Get
                Return CType(Me("Code"), String)
            End Get
            Set(ByVal value As String)
                Me("Code") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property KKType() As String
            Get
                Return CType(Me("KKType"), String)
            End Get
            Set(ByVal value As String)
                Me("KKType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ProcessEndExe() As String
            Get
                Return CType(Me("ProcessEndExe"), String)
            End Get
            Set(ByVal value As String)
                Me("ProcessEndExe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("獲得賞金÷10000＋勝率×100＋連対率×50＋騎手勝率×100＋騎手連対率×50")> _
        Public Property Keisansiki() As String
            Get
                Return CType(Me("Keisansiki"), String)
            End Get
            Set(ByVal value As String)
                Me("Keisansiki") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property CheckUpdate() As Boolean
            Get
                Return CType(Me("CheckUpdate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CheckUpdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Tan() As Boolean
            Get
                Return CType(Me("Tan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Tan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Fuku() As Boolean
            Get
                Return CType(Me("Fuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Fuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property BoxTan() As Boolean
            Get
                Return CType(Me("BoxTan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BoxTan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property BoxFuku() As Boolean
            Get
                Return CType(Me("BoxFuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BoxFuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Box3Tan() As Boolean
            Get
                Return CType(Me("Box3Tan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Box3Tan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Box3Fuku() As Boolean
            Get
                Return CType(Me("Box3Fuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Box3Fuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property BoxWide() As Boolean
            Get
                Return CType(Me("BoxWide"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BoxWide") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property BoxWakuTan() As Boolean
            Get
                Return CType(Me("BoxWakuTan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BoxWakuTan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property BoxWakuFuku() As Boolean
            Get
                Return CType(Me("BoxWakuFuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BoxWakuFuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property JikuTan() As Boolean
            Get
                Return CType(Me("JikuTan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("JikuTan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property JikuFuku() As Boolean
            Get
                Return CType(Me("JikuFuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("JikuFuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Jiku3Tan() As Boolean
            Get
                Return CType(Me("Jiku3Tan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Jiku3Tan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Jiku3Fuku() As Boolean
            Get
                Return CType(Me("Jiku3Fuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Jiku3Fuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property JikuWide() As Boolean
            Get
                Return CType(Me("JikuWide"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("JikuWide") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property JikuWakuTan() As Boolean
            Get
                Return CType(Me("JikuWakuTan"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("JikuWakuTan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property JikuWakuFuku() As Boolean
            Get
                Return CType(Me("JikuWakuFuku"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("JikuWakuFuku") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 競走馬出走時情報() As Boolean
            Get
                Return CType(Me("競走馬出走時情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("競走馬出走時情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 騎手最新情報() As Boolean
            Get
                Return CType(Me("騎手最新情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("騎手最新情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 過去レース出走表情報() As Boolean
            Get
                Return CType(Me("過去レース出走表情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("過去レース出走表情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 過去レース払戻金情報() As Boolean
            Get
                Return CType(Me("過去レース払戻金情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("過去レース払戻金情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 過去レース概要情報() As Boolean
            Get
                Return CType(Me("過去レース概要情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("過去レース概要情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property 過去レース結果情報() As Boolean
            Get
                Return CType(Me("過去レース結果情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("過去レース結果情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想情報_馬番単位簡易() As Boolean
            Get
                Return CType(Me("レース予想情報_馬番単位簡易"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想情報_馬番単位簡易") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想情報_馬番単位詳細() As Boolean
            Get
                Return CType(Me("レース予想情報_馬番単位詳細"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想情報_馬番単位詳細") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想情報_枠番単位() As Boolean
            Get
                Return CType(Me("レース予想情報_枠番単位"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想情報_枠番単位") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想購入馬券情報() As Boolean
            Get
                Return CType(Me("レース予想購入馬券情報"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想購入馬券情報") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想回収情報_馬券毎() As Boolean
            Get
                Return CType(Me("レース予想回収情報_馬券毎"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想回収情報_馬券毎") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想回収情報_レース毎() As Boolean
            Get
                Return CType(Me("レース予想回収情報_レース毎"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想回収情報_レース毎") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property レース予想回収情報_レース投票方法毎() As Boolean
            Get
                Return CType(Me("レース予想回収情報_レース投票方法毎"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("レース予想回収情報_レース投票方法毎") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowErrorMessage() As Boolean
            Get
                Return CType(Me("ShowErrorMessage"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowErrorMessage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowProcessEndMessage() As Boolean
            Get
                Return CType(Me("ShowProcessEndMessage"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowProcessEndMessage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DebugMode() As Boolean
            Get
                Return CType(Me("DebugMode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DebugMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DebugMode2() As Boolean
            Get
                Return CType(Me("DebugMode2"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DebugMode2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IsWriteXml() As Boolean
            Get
                Return CType(Me("IsWriteXml"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsWriteXml") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IsWriteCSV() As Boolean
            Get
                Return CType(Me("IsWriteCSV"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsWriteCSV") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ReGetKisyu() As Boolean
            Get
                Return CType(Me("ReGetKisyu"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ReGetKisyu") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ReGetUma() As Boolean
            Get
                Return CType(Me("ReGetUma"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ReGetUma") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoKidou() As Boolean
            Get
                Return CType(Me("AutoKidou"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoKidou") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.KeibaYosouTool.My.MySettings
            Get
                Return Global.KeibaYosouTool.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
