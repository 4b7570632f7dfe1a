Namespace My.Resources

    ''' <summary>
    ''' The texts the main form shows, read from proAISFormStrings.resx.
    ''' </summary>
    Friend Module proAISFormStrings

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("proAIS.proAISFormStrings", GetType(proAISFormStrings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property str12V_supply_fault() As String
            Get
                Return ResourceManager.GetString("str12V_supply_fault")
            End Get
        End Property

        Friend ReadOnly Property str3V_supply_fault() As String
            Get
                Return ResourceManager.GetString("str3V_supply_fault")
            End Get
        End Property

        Friend ReadOnly Property str6V_supply_fault() As String
            Get
                Return ResourceManager.GetString("str6V_supply_fault")
            End Get
        End Property

        Friend ReadOnly Property strAutonomous() As String
            Get
                Return ResourceManager.GetString("strAutonomous")
            End Get
        End Property

        Friend ReadOnly Property strBaud_rate_update() As String
            Get
                Return ResourceManager.GetString("strBaud_rate_update")
            End Get
        End Property

        Friend ReadOnly Property strCOG_data_fault() As String
            Get
                Return ResourceManager.GetString("strCOG_data_fault")
            End Get
        End Property

        Friend ReadOnly Property strCan_not_open() As String
            Get
                Return ResourceManager.GetString("strCan_not_open")
            End Get
        End Property

        Friend ReadOnly Property strCant_communicate_with() As String
            Get
                Return ResourceManager.GetString("strCant_communicate_with")
            End Get
        End Property

        Friend ReadOnly Property strChan_A_noise_fault() As String
            Get
                Return ResourceManager.GetString("strChan_A_noise_fault")
            End Get
        End Property

        Friend ReadOnly Property strChan_B_noise_fault() As String
            Get
                Return ResourceManager.GetString("strChan_B_noise_fault")
            End Get
        End Property

        Friend ReadOnly Property strClose_file() As String
            Get
                Return ResourceManager.GetString("strClose_file")
            End Get
        End Property

        Friend ReadOnly Property strCommunication_Error() As String
            Get
                Return ResourceManager.GetString("strCommunication_Error")
            End Get
        End Property

        Friend ReadOnly Property strConfirm_SRM() As String
            Get
                Return ResourceManager.GetString("strConfirm_SRM")
            End Get
        End Property

        Friend ReadOnly Property strConnected() As String
            Get
                Return ResourceManager.GetString("strConnected")
            End Get
        End Property

        Friend ReadOnly Property strConnecting() As String
            Get
                Return ResourceManager.GetString("strConnecting")
            End Get
        End Property

        Friend ReadOnly Property strCorrect_query() As String
            Get
                Return ResourceManager.GetString("strCorrect_query")
            End Get
        End Property

        Friend ReadOnly Property strCustom_STM_too_short() As String
            Get
                Return ResourceManager.GetString("strCustom_STM_too_short")
            End Get
        End Property

        Friend ReadOnly Property strDifferential() As String
            Get
                Return ResourceManager.GetString("strDifferential")
            End Get
        End Property

        Friend ReadOnly Property strDisabled() As String
            Get
                Return ResourceManager.GetString("strDisabled")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_RX_only() As String
            Get
                Return ResourceManager.GetString("strDisabled_RX_only")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_alarm() As String
            Get
                Return ResourceManager.GetString("strDisabled_alarm")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_external_or_NMEA() As String
            Get
                Return ResourceManager.GetString("strDisabled_external_or_NMEA")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_external_switch() As String
            Get
                Return ResourceManager.GetString("strDisabled_external_switch")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_no_mmsi() As String
            Get
                Return ResourceManager.GetString("strDisabled_no_mmsi")
            End Get
        End Property

        Friend ReadOnly Property strDisabled_test_mode() As String
            Get
                Return ResourceManager.GetString("strDisabled_test_mode")
            End Get
        End Property

        Friend ReadOnly Property strDisconnect() As String
            Get
                Return ResourceManager.GetString("strDisconnect")
            End Get
        End Property

        Friend ReadOnly Property strDisconnected() As String
            Get
                Return ResourceManager.GetString("strDisconnected")
            End Get
        End Property

        Friend ReadOnly Property strEnabled() As String
            Get
                Return ResourceManager.GetString("strEnabled")
            End Get
        End Property

        Friend ReadOnly Property strFile_input() As String
            Get
                Return ResourceManager.GetString("strFile_input")
            End Get
        End Property

        Friend ReadOnly Property strGNSS_locked() As String
            Get
                Return ResourceManager.GetString("strGNSS_locked")
            End Get
        End Property

        Friend ReadOnly Property strGPS_locked() As String
            Get
                Return ResourceManager.GetString("strGPS_locked")
            End Get
        End Property

        Friend ReadOnly Property strGPS_satellite_levels() As String
            Get
                Return ResourceManager.GetString("strGPS_satellite_levels")
            End Get
        End Property

        Friend ReadOnly Property strGeneral_AIS_fault() As String
            Get
                Return ResourceManager.GetString("strGeneral_AIS_fault")
            End Get
        End Property

        Friend ReadOnly Property strIn_use() As String
            Get
                Return ResourceManager.GetString("strIn_use")
            End Get
        End Property

        Friend ReadOnly Property strInvalid_MMSI() As String
            Get
                Return ResourceManager.GetString("strInvalid_MMSI")
            End Get
        End Property

        Friend ReadOnly Property strInvalid_beam_dimension() As String
            Get
                Return ResourceManager.GetString("strInvalid_beam_dimension")
            End Get
        End Property

        Friend ReadOnly Property strInvalid_length_dimension() As String
            Get
                Return ResourceManager.GetString("strInvalid_length_dimension")
            End Get
        End Property

        Friend ReadOnly Property strInvalid_update_file() As String
            Get
                Return ResourceManager.GetString("strInvalid_update_file")
            End Get
        End Property

        Friend ReadOnly Property strIs_the_MMSI() As String
            Get
                Return ResourceManager.GetString("strIs_the_MMSI")
            End Get
        End Property

        Friend ReadOnly Property strLoss_fix_warning() As String
            Get
                Return ResourceManager.GetString("strLoss_fix_warning")
            End Get
        End Property

        Friend ReadOnly Property strMMSI_Invalid() As String
            Get
                Return ResourceManager.GetString("strMMSI_Invalid")
            End Get
        End Property

        Friend ReadOnly Property strMMSI_not_prog() As String
            Get
                Return ResourceManager.GetString("strMMSI_not_prog")
            End Get
        End Property

        Friend ReadOnly Property strMMSI_prompt() As String
            Get
                Return ResourceManager.GetString("strMMSI_prompt")
            End Get
        End Property

        Friend ReadOnly Property strNo_fix() As String
            Get
                Return ResourceManager.GetString("strNo_fix")
            End Get
        End Property

        Friend ReadOnly Property strNo_serial_ports() As String
            Get
                Return ResourceManager.GetString("strNo_serial_ports")
            End Get
        End Property

        Friend ReadOnly Property strNo_unit_detected() As String
            Get
                Return ResourceManager.GetString("strNo_unit_detected")
            End Get
        End Property

        Friend ReadOnly Property strPA_fault() As String
            Get
                Return ResourceManager.GetString("strPA_fault")
            End Get
        End Property

        Friend ReadOnly Property strPlease_check_connections() As String
            Get
                Return ResourceManager.GetString("strPlease_check_connections")
            End Get
        End Property

        Friend ReadOnly Property strPlease_confirm_transmission() As String
            Get
                Return ResourceManager.GetString("strPlease_confirm_transmission")
            End Get
        End Property

        Friend ReadOnly Property strPlease_cycle_power() As String
            Get
                Return ResourceManager.GetString("strPlease_cycle_power")
            End Get
        End Property

        Friend ReadOnly Property strPlease_select_update() As String
            Get
                Return ResourceManager.GetString("strPlease_select_update")
            End Get
        End Property

        Friend ReadOnly Property strPlease_use_a_different() As String
            Get
                Return ResourceManager.GetString("strPlease_use_a_different")
            End Get
        End Property

        Friend ReadOnly Property strPosition_sensor_fault() As String
            Get
                Return ResourceManager.GetString("strPosition_sensor_fault")
            End Get
        End Property

        Friend ReadOnly Property strRX_1_fault() As String
            Get
                Return ResourceManager.GetString("strRX_1_fault")
            End Get
        End Property

        Friend ReadOnly Property strRX_2_fault() As String
            Get
                Return ResourceManager.GetString("strRX_2_fault")
            End Get
        End Property

        Friend ReadOnly Property strReady_to_start() As String
            Get
                Return ResourceManager.GetString("strReady_to_start")
            End Get
        End Property

        Friend ReadOnly Property strResetting_unit() As String
            Get
                Return ResourceManager.GetString("strResetting_unit")
            End Get
        End Property

        Friend ReadOnly Property strSOG_data_fault() As String
            Get
                Return ResourceManager.GetString("strSOG_data_fault")
            End Get
        End Property

        Friend ReadOnly Property strSRM_set_Mayday() As String
            Get
                Return ResourceManager.GetString("strSRM_set_Mayday")
            End Get
        End Property

        Friend ReadOnly Property strSRM_text_set_to() As String
            Get
                Return ResourceManager.GetString("strSRM_text_set_to")
            End Get
        End Property

        Friend ReadOnly Property strSending_update() As String
            Get
                Return ResourceManager.GetString("strSending_update")
            End Get
        End Property

        Friend ReadOnly Property strSilent_mode_disabled_txon() As String
            Get
                Return ResourceManager.GetString("strSilent_mode_disabled_txon")
            End Get
        End Property

        Friend ReadOnly Property strSilent_mode_enabled_txoff() As String
            Get
                Return ResourceManager.GetString("strSilent_mode_enabled_txoff")
            End Get
        End Property

        Friend ReadOnly Property strSoftware_update_completed() As String
            Get
                Return ResourceManager.GetString("strSoftware_update_completed")
            End Get
        End Property

        Friend ReadOnly Property strStatic_data_updated() As String
            Get
                Return ResourceManager.GetString("strStatic_data_updated")
            End Get
        End Property

        Friend ReadOnly Property strTransmitter_fault() As String
            Get
                Return ResourceManager.GetString("strTransmitter_fault")
            End Get
        End Property

        Friend ReadOnly Property strUpdate_completed() As String
            Get
                Return ResourceManager.GetString("strUpdate_completed")
            End Get
        End Property

        Friend ReadOnly Property strUpdate_sent() As String
            Get
                Return ResourceManager.GetString("strUpdate_sent")
            End Get
        End Property

        Friend ReadOnly Property strVSWR_fault() As String
            Get
                Return ResourceManager.GetString("strVSWR_fault")
            End Get
        End Property

        Friend ReadOnly Property strWaiting_first_tx() As String
            Get
                Return ResourceManager.GetString("strWaiting_first_tx")
            End Get
        End Property
    End Module
End Namespace
