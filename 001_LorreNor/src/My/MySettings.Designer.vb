Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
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
        Public Property ANG_ColOrder() As String
            Get
                Return CType(Me("ANG_ColOrder"),String)
            End Get
            Set
                Me("ANG_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ANG_ColWidths() As String
            Get
                Return CType(Me("ANG_ColWidths"),String)
            End Get
            Set
                Me("ANG_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RDC_ColOrder() As String
            Get
                Return CType(Me("RDC_ColOrder"),String)
            End Get
            Set
                Me("RDC_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UTL_ColOrder() As String
            Get
                Return CType(Me("UTL_ColOrder"),String)
            End Get
            Set
                Me("UTL_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PRS_ColOrder() As String
            Get
                Return CType(Me("PRS_ColOrder"),String)
            End Get
            Set
                Me("PRS_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property NRG_ColOrder() As String
            Get
                Return CType(Me("NRG_ColOrder"),String)
            End Get
            Set
                Me("NRG_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAZ_ColOrder() As String
            Get
                Return CType(Me("LAZ_ColOrder"),String)
            End Get
            Set
                Me("LAZ_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAZ_ColOrder() As String
            Get
                Return CType(Me("DAZ_ColOrder"),String)
            End Get
            Set
                Me("DAZ_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DRF_ColOrder() As String
            Get
                Return CType(Me("DRF_ColOrder"),String)
            End Get
            Set
                Me("DRF_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GST_ColOrder() As String
            Get
                Return CType(Me("GST_ColOrder"),String)
            End Get
            Set
                Me("GST_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PRD_ColOrder() As String
            Get
                Return CType(Me("PRD_ColOrder"),String)
            End Get
            Set
                Me("PRD_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CAR_ColOrder() As String
            Get
                Return CType(Me("CAR_ColOrder"),String)
            End Get
            Set
                Me("CAR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SCA_ColOrder() As String
            Get
                Return CType(Me("SCA_ColOrder"),String)
            End Get
            Set
                Me("SCA_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TRS_ColOrder() As String
            Get
                Return CType(Me("TRS_ColOrder"),String)
            End Get
            Set
                Me("TRS_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TFR_ColOrder() As String
            Get
                Return CType(Me("TFR_ColOrder"),String)
            End Get
            Set
                Me("TFR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TRT_ColOrder() As String
            Get
                Return CType(Me("TRT_ColOrder"),String)
            End Get
            Set
                Me("TRT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ITM_ColOrder() As String
            Get
                Return CType(Me("ITM_ColOrder"),String)
            End Get
            Set
                Me("ITM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMV_ColOrder() As String
            Get
                Return CType(Me("DMV_ColOrder"),String)
            End Get
            Set
                Me("DMV_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RGS_ColOrder() As String
            Get
                Return CType(Me("RGS_ColOrder"),String)
            End Get
            Set
                Me("RGS_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RPR_ColOrder() As String
            Get
                Return CType(Me("RPR_ColOrder"),String)
            End Get
            Set
                Me("RPR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RTR_ColOrder() As String
            Get
                Return CType(Me("RTR_ColOrder"),String)
            End Get
            Set
                Me("RTR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RST_ColOrder() As String
            Get
                Return CType(Me("RST_ColOrder"),String)
            End Get
            Set
                Me("RST_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RTT_ColOrder() As String
            Get
                Return CType(Me("RTT_ColOrder"),String)
            End Get
            Set
                Me("RTT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RSM_ColOrder() As String
            Get
                Return CType(Me("RSM_ColOrder"),String)
            End Get
            Set
                Me("RSM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DRG_ColOrder() As String
            Get
                Return CType(Me("DRG_ColOrder"),String)
            End Get
            Set
                Me("DRG_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STA_ColOrder() As String
            Get
                Return CType(Me("STA_ColOrder"),String)
            End Get
            Set
                Me("STA_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STS_ColOrder() As String
            Get
                Return CType(Me("STS_ColOrder"),String)
            End Get
            Set
                Me("STS_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STM_ColOrder() As String
            Get
                Return CType(Me("STM_ColOrder"),String)
            End Get
            Set
                Me("STM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SES_ColOrder() As String
            Get
                Return CType(Me("SES_ColOrder"),String)
            End Get
            Set
                Me("SES_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SCN_ColOrder() As String
            Get
                Return CType(Me("SCN_ColOrder"),String)
            End Get
            Set
                Me("SCN_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SAT_ColOrder() As String
            Get
                Return CType(Me("SAT_ColOrder"),String)
            End Get
            Set
                Me("SAT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SFG_ColOrder() As String
            Get
                Return CType(Me("SFG_ColOrder"),String)
            End Get
            Set
                Me("SFG_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SMR_ColOrder() As String
            Get
                Return CType(Me("SMR_ColOrder"),String)
            End Get
            Set
                Me("SMR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SMM_ColOrder() As String
            Get
                Return CType(Me("SMM_ColOrder"),String)
            End Get
            Set
                Me("SMM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MSR_ColOrder() As String
            Get
                Return CType(Me("MSR_ColOrder"),String)
            End Get
            Set
                Me("MSR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GTR_ColOrder() As String
            Get
                Return CType(Me("GTR_ColOrder"),String)
            End Get
            Set
                Me("GTR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCN_ColOrder() As String
            Get
                Return CType(Me("LCN_ColOrder"),String)
            End Get
            Set
                Me("LCN_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DCN_ColOrder() As String
            Get
                Return CType(Me("DCN_ColOrder"),String)
            End Get
            Set
                Me("DCN_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAT_ColOrder() As String
            Get
                Return CType(Me("LAT_ColOrder"),String)
            End Get
            Set
                Me("LAT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAT_ColOrder() As String
            Get
                Return CType(Me("DAT_ColOrder"),String)
            End Get
            Set
                Me("DAT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCA_ColOrder() As String
            Get
                Return CType(Me("LCA_ColOrder"),String)
            End Get
            Set
                Me("LCA_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DCA_ColOrder() As String
            Get
                Return CType(Me("DCA_ColOrder"),String)
            End Get
            Set
                Me("DCA_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MAG_ColOrder() As String
            Get
                Return CType(Me("MAG_ColOrder"),String)
            End Get
            Set
                Me("MAG_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAM_ColOrder() As String
            Get
                Return CType(Me("LAM_ColOrder"),String)
            End Get
            Set
                Me("LAM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAM_ColOrder() As String
            Get
                Return CType(Me("DAM_ColOrder"),String)
            End Get
            Set
                Me("DAM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LMM_ColOrder() As String
            Get
                Return CType(Me("LMM_ColOrder"),String)
            End Get
            Set
                Me("LMM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMM_ColOrder() As String
            Get
                Return CType(Me("DMM_ColOrder"),String)
            End Get
            Set
                Me("DMM_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SPR_ColOrder() As String
            Get
                Return CType(Me("SPR_ColOrder"),String)
            End Get
            Set
                Me("SPR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SDR_ColOrder() As String
            Get
                Return CType(Me("SDR_ColOrder"),String)
            End Get
            Set
                Me("SDR_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LOF_ColOrder() As String
            Get
                Return CType(Me("LOF_ColOrder"),String)
            End Get
            Set
                Me("LOF_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DOF_ColOrder() As String
            Get
                Return CType(Me("DOF_ColOrder"),String)
            End Get
            Set
                Me("DOF_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RDC_ColWidths() As String
            Get
                Return CType(Me("RDC_ColWidths"),String)
            End Get
            Set
                Me("RDC_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UTL_ColWidths() As String
            Get
                Return CType(Me("UTL_ColWidths"),String)
            End Get
            Set
                Me("UTL_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PRS_ColWidths() As String
            Get
                Return CType(Me("PRS_ColWidths"),String)
            End Get
            Set
                Me("PRS_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property NRG_ColWidths() As String
            Get
                Return CType(Me("NRG_ColWidths"),String)
            End Get
            Set
                Me("NRG_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAZ_ColWidths() As String
            Get
                Return CType(Me("LAZ_ColWidths"),String)
            End Get
            Set
                Me("LAZ_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAZ_ColWidths() As String
            Get
                Return CType(Me("DAZ_ColWidths"),String)
            End Get
            Set
                Me("DAZ_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LRF_ColWidths() As String
            Get
                Return CType(Me("LRF_ColWidths"),String)
            End Get
            Set
                Me("LRF_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DRF_ColWidths() As String
            Get
                Return CType(Me("DRF_ColWidths"),String)
            End Get
            Set
                Me("DRF_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GST_ColWidths() As String
            Get
                Return CType(Me("GST_ColWidths"),String)
            End Get
            Set
                Me("GST_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PRD_ColWidths() As String
            Get
                Return CType(Me("PRD_ColWidths"),String)
            End Get
            Set
                Me("PRD_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CAR_ColWidths() As String
            Get
                Return CType(Me("CAR_ColWidths"),String)
            End Get
            Set
                Me("CAR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SCA_ColWidths() As String
            Get
                Return CType(Me("SCA_ColWidths"),String)
            End Get
            Set
                Me("SCA_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TRS_ColWidths() As String
            Get
                Return CType(Me("TRS_ColWidths"),String)
            End Get
            Set
                Me("TRS_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TFR_ColWidths() As String
            Get
                Return CType(Me("TFR_ColWidths"),String)
            End Get
            Set
                Me("TFR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TRT_ColWidths() As String
            Get
                Return CType(Me("TRT_ColWidths"),String)
            End Get
            Set
                Me("TRT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ITM_ColWidths() As String
            Get
                Return CType(Me("ITM_ColWidths"),String)
            End Get
            Set
                Me("ITM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMV_ColWidths() As String
            Get
                Return CType(Me("DMV_ColWidths"),String)
            End Get
            Set
                Me("DMV_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RGS_ColWidths() As String
            Get
                Return CType(Me("RGS_ColWidths"),String)
            End Get
            Set
                Me("RGS_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RPR_ColWidths() As String
            Get
                Return CType(Me("RPR_ColWidths"),String)
            End Get
            Set
                Me("RPR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RTR_ColWidths() As String
            Get
                Return CType(Me("RTR_ColWidths"),String)
            End Get
            Set
                Me("RTR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RST_ColWidths() As String
            Get
                Return CType(Me("RST_ColWidths"),String)
            End Get
            Set
                Me("RST_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RTT_ColWidths() As String
            Get
                Return CType(Me("RTT_ColWidths"),String)
            End Get
            Set
                Me("RTT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RSM_ColWidths() As String
            Get
                Return CType(Me("RSM_ColWidths"),String)
            End Get
            Set
                Me("RSM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RIT_ColWidths() As String
            Get
                Return CType(Me("RIT_ColWidths"),String)
            End Get
            Set
                Me("RIT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DRG_ColWidths() As String
            Get
                Return CType(Me("DRG_ColWidths"),String)
            End Get
            Set
                Me("DRG_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RIE_ColOrder() As String
            Get
                Return CType(Me("RIE_ColOrder"),String)
            End Get
            Set
                Me("RIE_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RIE_ColWidths() As String
            Get
                Return CType(Me("RIE_ColWidths"),String)
            End Get
            Set
                Me("RIE_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STA_ColWidths() As String
            Get
                Return CType(Me("STA_ColWidths"),String)
            End Get
            Set
                Me("STA_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STS_ColWidths() As String
            Get
                Return CType(Me("STS_ColWidths"),String)
            End Get
            Set
                Me("STS_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property STM_ColWidths() As String
            Get
                Return CType(Me("STM_ColWidths"),String)
            End Get
            Set
                Me("STM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SES_ColWidths() As String
            Get
                Return CType(Me("SES_ColWidths"),String)
            End Get
            Set
                Me("SES_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SCN_ColWidths() As String
            Get
                Return CType(Me("SCN_ColWidths"),String)
            End Get
            Set
                Me("SCN_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SAT_ColWidths() As String
            Get
                Return CType(Me("SAT_ColWidths"),String)
            End Get
            Set
                Me("SAT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SFG_ColWidths() As String
            Get
                Return CType(Me("SFG_ColWidths"),String)
            End Get
            Set
                Me("SFG_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SMR_ColWidths() As String
            Get
                Return CType(Me("SMR_ColWidths"),String)
            End Get
            Set
                Me("SMR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SMM_ColWidths() As String
            Get
                Return CType(Me("SMM_ColWidths"),String)
            End Get
            Set
                Me("SMM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MSR_ColWidths() As String
            Get
                Return CType(Me("MSR_ColWidths"),String)
            End Get
            Set
                Me("MSR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GTR_ColWidths() As String
            Get
                Return CType(Me("GTR_ColWidths"),String)
            End Get
            Set
                Me("GTR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCN_ColWidths() As String
            Get
                Return CType(Me("LCN_ColWidths"),String)
            End Get
            Set
                Me("LCN_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DCN_ColWidths() As String
            Get
                Return CType(Me("DCN_ColWidths"),String)
            End Get
            Set
                Me("DCN_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAT_ColWidths() As String
            Get
                Return CType(Me("LAT_ColWidths"),String)
            End Get
            Set
                Me("LAT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAT_ColWidths() As String
            Get
                Return CType(Me("DAT_ColWidths"),String)
            End Get
            Set
                Me("DAT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCA_ColWidths() As String
            Get
                Return CType(Me("LCA_ColWidths"),String)
            End Get
            Set
                Me("LCA_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DCA_ColWidths() As String
            Get
                Return CType(Me("DCA_ColWidths"),String)
            End Get
            Set
                Me("DCA_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LFT_ColOrder() As String
            Get
                Return CType(Me("LFT_ColOrder"),String)
            End Get
            Set
                Me("LFT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LFT_ColWidths() As String
            Get
                Return CType(Me("LFT_ColWidths"),String)
            End Get
            Set
                Me("LFT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MAG_ColWidths() As String
            Get
                Return CType(Me("MAG_ColWidths"),String)
            End Get
            Set
                Me("MAG_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LAM_ColWidths() As String
            Get
                Return CType(Me("LAM_ColWidths"),String)
            End Get
            Set
                Me("LAM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DAM_ColWidths() As String
            Get
                Return CType(Me("DAM_ColWidths"),String)
            End Get
            Set
                Me("DAM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LMM_ColWidths() As String
            Get
                Return CType(Me("LMM_ColWidths"),String)
            End Get
            Set
                Me("LMM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMM_ColWidths() As String
            Get
                Return CType(Me("DMM_ColWidths"),String)
            End Get
            Set
                Me("DMM_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SPR_ColWidths() As String
            Get
                Return CType(Me("SPR_ColWidths"),String)
            End Get
            Set
                Me("SPR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SDR_ColWidths() As String
            Get
                Return CType(Me("SDR_ColWidths"),String)
            End Get
            Set
                Me("SDR_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LOF_ColWidths() As String
            Get
                Return CType(Me("LOF_ColWidths"),String)
            End Get
            Set
                Me("LOF_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DOF_ColWidths() As String
            Get
                Return CType(Me("DOF_ColWidths"),String)
            End Get
            Set
                Me("DOF_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LRF_ColOrder() As String
            Get
                Return CType(Me("LRF_ColOrder"),String)
            End Get
            Set
                Me("LRF_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RIT_ColOrder() As String
            Get
                Return CType(Me("RIT_ColOrder"),String)
            End Get
            Set
                Me("RIT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MOV_ColOrder() As String
            Get
                Return CType(Me("MOV_ColOrder"),String)
            End Get
            Set
                Me("MOV_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MOV_ColWidths() As String
            Get
                Return CType(Me("MOV_ColWidths"),String)
            End Get
            Set
                Me("MOV_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EOW_ColOrder() As String
            Get
                Return CType(Me("EOW_ColOrder"),String)
            End Get
            Set
                Me("EOW_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property EOW_ColWidths() As String
            Get
                Return CType(Me("EOW_ColWidths"),String)
            End Get
            Set
                Me("EOW_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMI_ColOrder() As String
            Get
                Return CType(Me("DMI_ColOrder"),String)
            End Get
            Set
                Me("DMI_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMI_ColWidths() As String
            Get
                Return CType(Me("DMI_ColWidths"),String)
            End Get
            Set
                Me("DMI_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DDT_ColOrder() As String
            Get
                Return CType(Me("DDT_ColOrder"),String)
            End Get
            Set
                Me("DDT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DDT_ColWidths() As String
            Get
                Return CType(Me("DDT_ColWidths"),String)
            End Get
            Set
                Me("DDT_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCP_ColOrder() As String
            Get
                Return CType(Me("LCP_ColOrder"),String)
            End Get
            Set
                Me("LCP_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCP_ColWidths() As String
            Get
                Return CType(Me("LCP_ColWidths"),String)
            End Get
            Set
                Me("LCP_ColWidths") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCT_ColOrder() As String
            Get
                Return CType(Me("LCT_ColOrder"),String)
            End Get
            Set
                Me("LCT_ColOrder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LCT_ColWidths() As String
            Get
                Return CType(Me("LCT_ColWidths"),String)
            End Get
            Set
                Me("LCT_ColWidths") = value
            End Set
        End Property
    End Class
End Namespace
