Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource module, for looking up the images and the operator table in
    '''  Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MivaTec.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_0_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_0_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_1_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_1_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_2_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_2_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_3_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_3_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_4_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_4_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_connessione_5_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_connessione_5_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_luce_accesa_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_luce_accesa_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_luce_spenta_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_luce_spenta_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_sensore_porta_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_sensore_porta_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_sensore_porta_allarmato_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_sensore_porta_allarmato_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_sim_card_normal_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_sim_card_normal_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_sim_card_not_inserted_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_sim_card_not_inserted_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_sim_card_ok_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_sim_card_ok_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_switch_off_40() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_switch_off_40"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_switch_off_high_40() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_switch_off_high_40"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_switch_on_40() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_switch_on_40"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_switch_on_high_40() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_switch_on_high_40"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  The operator table: one operator a line, lines split by CRLF, fields by commas.
        '''</summary>
        Friend ReadOnly Property mcc_mnc() As String
            Get
                Return ResourceManager.GetString("mcc_mnc")
            End Get
        End Property
    End Module
End Namespace
