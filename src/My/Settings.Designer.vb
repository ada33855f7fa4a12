Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.7.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Ссылка() As String
            Get
                Return CType(Me("Ссылка"),String)
            End Get
            Set
                Me("Ссылка") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Штриховка() As String
            Get
                Return CType(Me("Штриховка"),String)
            End Get
            Set
                Me("Штриховка") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Стиль() As Integer
            Get
                Return CType(Me("Стиль"),Integer)
            End Get
            Set
                Me("Стиль") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Program Files (x86)\PDF24\gs\bin\gswin32c.exe")>  _
        Public Property PDF() As String
            Get
                Return CType(Me("PDF"),String)
            End Get
            Set
                Me("PDF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Последнийтом() As String
            Get
                Return CType(Me("Последнийтом"),String)
            End Get
            Set
                Me("Последнийтом") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0*1*0")>  _
        Public Property Полилиния() As String
            Get
                Return CType(Me("Полилиния"),String)
            End Get
            Set
                Me("Полилиния") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Программа() As String
            Get
                Return CType(Me("Программа"),String)
            End Get
            Set
                Me("Программа") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Пример проекта*ИД00*ИД10*ИД01*ИД6*ИД7*ИД1*ИД2*ИД4*ИД5*ИД11*ИД12*ИД13*ИД22*ИД23*ИД24*ИД25*" & _ 
            "ИД26*ИД27*ИД28*ИД29*ИД30*ИД3*ИД21*ИД14*ИД15*ИД16*ИД17*ИД18*ИД19*ИД20*ИД9")>  _
        Public Property Исполнительная() As String
            Get
                Return CType(Me("Исполнительная"),String)
            End Get
            Set
                Me("Исполнительная") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Последнийпроект() As String
            Get
                Return CType(Me("Последнийпроект"),String)
            End Get
            Set
                Me("Последнийпроект") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0#")>  _
        Public Property Списокпроектов() As String
            Get
                Return CType(Me("Списокпроектов"),String)
            End Get
            Set
                Me("Списокпроектов") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Координаты() As String
            Get
                Return CType(Me("Координаты"),String)
            End Get
            Set
                Me("Координаты") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property КоординатыС() As String
            Get
                Return CType(Me("КоординатыС"),String)
            End Get
            Set
                Me("КоординатыС") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ПутьБД() As String
            Get
                Return CType(Me("ПутьБД"),String)
            End Get
            Set
                Me("ПутьБД") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ПоследняяЛиния() As String
            Get
                Return CType(Me("ПоследняяЛиния"),String)
            End Get
            Set
                Me("ПоследняяЛиния") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ПоследняяМуфта() As String
            Get
                Return CType(Me("ПоследняяМуфта"),String)
            End Get
            Set
                Me("ПоследняяМуфта") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property НастройкиКЛ() As String
            Get
                Return CType(Me("НастройкиКЛ"),String)
            End Get
            Set
                Me("НастройкиКЛ") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Выноскадлины() As String
            Get
                Return CType(Me("Выноскадлины"),String)
            End Get
            Set
                Me("Выноскадлины") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1^1^2^1^1^1^1^0^-10^2,5^")>  _
        Public Property Кабель2024() As String
            Get
                Return CType(Me("Кабель2024"),String)
            End Get
            Set
                Me("Кабель2024") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Раздел() As String
            Get
                Return CType(Me("Раздел"),String)
            End Get
            Set
                Me("Раздел") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Нумерация() As Integer
            Get
                Return CType(Me("Нумерация"),Integer)
            End Get
            Set
                Me("Нумерация") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Узел установки щита учёта №1 (2023) *0*1*^Узел установки щита учёта №2 (2023) *0*2*^Узел " & _ 
            "установки щита учёта №3 (2023) *0*4*^Узел установки щита учёта №4 (2023) *0*6*^У" & _ 
            "зел установки щита учёта №5 (2023) *0*8*^Узел установки щита учёта №6 (2023) *0*" & _ 
            "12*^Узел установки щита учёта №7 (2023) *1*0*^Узел установки щита учёта №8 (2023" & _ 
            ") *3*0*^Узел установки щита учёта №9 (2023) *2*0*^Узел установки щита учёта №10 " & _ 
            "(2023) *4*0*^Узел установки щита учёта №11 (2023) *1*1*^Узел установки щита учёт" & _ 
            "а №12 (2023) *2*1*^Узел установки щита учёта №13 (2023) *3*1*^Узел установки щит" & _ 
            "а учёта №14 (2023) *4*1*^Узел установки щита учёта №15 (2023) *1*2*^Узел установ" & _ 
            "ки щита учёта №16 (2023) *2*2*^Узел установки щита учёта №17 (2023) *3*2*^Узел ус" & _ 
            "тановки щита учёта №18 (2023) *4*2*^Узел установки щита учёта №19 (2023) *1*4*^У" & _ 
            "зел установки щита учёта №20 (2023) *2*4*^Узел установки щита учёта №21 (2023) *3" & _ 
            "*4*^Узел установки щита учёта №22 (2023) *4*4*^Узел установки щита учёта №23 (202" & _ 
            "3) *1*6*^Узел установки щита учёта №24 (2023) *2*6*^Узел установки щита учёта №25" & _ 
            " (2023) *3*6*^Узел установки щита учёта №26 (2023) *4*6*^Узел установки щита учё" & _ 
            "та №27 (2023) *1*8*^Узел установки щита учёта №28 (2023) *2*8*^Узел установки щи" & _ 
            "та учёта №29 (2023) *1*12*^Узел установки щита учёта №30 (2023) *0*16*")>  _
        Public Property Абонент() As String
            Get
                Return CType(Me("Абонент"),String)
            End Get
            Set
                Me("Абонент") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1^1^1^1^1^1^1^1^1^1^1^1^1^1^1^1")>  _
        Public Property НастройкиГабарит() As String
            Get
                Return CType(Me("НастройкиГабарит"),String)
            End Get
            Set
                Me("НастройкиГабарит") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=|DataDirectory|\Database1.sdf")>  _
        Public ReadOnly Property Database1ConnectionString() As String
            Get
                Return CType(Me("Database1ConnectionString"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=|DataDirectory|\Database2.sdf")>  _
        Public ReadOnly Property Database2ConnectionString() As String
            Get
                Return CType(Me("Database2ConnectionString"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property НастройкиЦвет() As String
            Get
                Return CType(Me("НастройкиЦвет"),String)
            End Get
            Set
                Me("НастройкиЦвет") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ПроверкаТочек() As String
            Get
                Return CType(Me("ПроверкаТочек"),String)
            End Get
            Set
                Me("ПроверкаТочек") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ZENTATIX.My.MySettings
            Get
                Return Global.ZENTATIX.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
