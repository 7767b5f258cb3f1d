''' <summary>
''' Public fields shared by every module and form, holding the samples received over the serial
''' link, the graph and spectrum settings, and the flags that coordinate waiting. The Comandi
''' routines clear dati_ricevuti and Time_expired before each request, then loop on DoEvents until
''' dati_ricevuti or Time_expired becomes True, or until ALT does. Arrays declared with a bound such
''' as (1000) hold bound+1 elements, indices 0 to 1000; arrays declared with empty parentheses are
''' Nothing until ReDim sizes them.
''' </summary>
Public Module Variables
    Public y(1000) As Single
    Public x(1000) As Single
    ''' <summary>
    ''' ricN fills one entry per 9-byte frame, as a signed 24-bit value. When
    ''' buffer_ricezione_continua is 6000, numbytes is 9000, i runs 0..8991 in steps of 9, and
    ''' entries 0..999 are written.
    ''' </summary>
    Public dati_x(20000) As Single
    Public dati_y(20000) As Single
    Public dati_z(20000) As Single
    ''' <summary>
    ''' ricN reads numbytes = 3 * buffer_ricezione_continua / 2 bytes into this 20001-byte array, so
    ''' buffer_ricezione_continua may be at most 13334. At 13334 the count is exactly 20001; at
    ''' 13335 it rounds to 20002.
    ''' </summary>
    Public data_rx(20000) As Byte
    ''' <summary>
    ''' Read_Nbytes reads into this 33-byte array. With two bytes it returns Data(0)*256 + Data(1),
    ''' so bytes &amp;H01 and &amp;H2C give 300.
    ''' </summary>
    Public Data(32) As Byte
    Public codice As Integer
    Public Geofoni As Integer ' numer of geophone output
    Public Fs As Integer ' Sempling freq
    Public Ts As Single
    Public N_samples As Long
    ''' <summary>
    ''' Sized only by a later ReDim, so it must not be indexed before that.
    ''' </summary>
    Public X_s() As Single
    Public x_f(20000) As Single
    Public Table(,) As Single ' tabella triggers
    Public Table_f(,) As Single ' tabella filtrata
    Public Table_int(,) As Single ' tabella integralte
    ''' <summary>
    ''' Set False before each request. The waits in Comandi end once it is True.
    ''' </summary>
    Public dati_ricevuti As Boolean ' flag settato true al termine della ricezione
    Public Bcoeff(10) As Single
    Public Acoeff(10) As Single
    Public iniz_area(32) As Single ' Initial position of Markers
    Public fine_area(32) As Single ' End position of Markers
    Public elimina_settore(100) As Boolean
    Public verdetto(4) As Boolean
    ''' <summary>
    ''' Each waiting loop checks it on every pass. ricN then returns 2, data_ready returns 0, and
    ''' Read_Nbytes leaves with the default 0.
    ''' </summary>
    Public ALT As Boolean
    Public Barra_variata As Boolean
    ''' <summary>
    ''' Cleared right after timer_ric starts. When it is True, ricN returns 0 and Read_Nbytes
    ''' returns -1, and it is the only exit from the wait in Reset_micro.
    ''' </summary>
    Public Time_expired As Boolean
    Public gain As Integer
    Public traccia_spettro As Integer
    Public app_path As String
    Public N_grafico As Long
    Public comando As Byte
    Public colore As Integer
    ''' <summary>
    ''' Set to the same count as ReceivedBytesThreshold by ricN and Read_Nbytes.
    ''' </summary>
    Public N_bytes_da_ricevere As Integer
    Public graph_offset As Single 'offset grafici
    Public graph_ampl As Single 'ampl grafici
    Public graph_ampl_x As Single 'ampl grafici
    Public graph_ampl_y As Single 'ampl grafici
    Public graph_ampl_z As Single 'ampl grafici
    Public max_largh_stato_batt As Integer
    Public vbatt As Single
    Public N_spettro As Integer
    Public dist_tra_geof As Single
    Public Num_bytes As Integer
    Public Esito_Read_Nbytes As Integer
    Public Progress_sequence As String
    Public attesa As Integer
    Public no_filter As Boolean
    Public Unita_errata As Integer
    Public NO_DC As Boolean
    Public Ampl_mems As Integer
    Public TRG_offset As Integer
    ''' <summary>
    ''' Defines the frame block that ricN requests: three halves of this value in bytes.
    ''' </summary>
    Public buffer_ricezione_continua As Integer
    Public mediax As Long
    Public mediay As Long
    Public mediaz As Long
    Public durata_running As Integer
    Public Timeout As Boolean
    Public asse_x() As Single
    Public asse_y() As Single
    Public asse_z() As Single
    Public ore As Integer
    Public minuti As Integer
    Public secondi As Integer
    Public N_camp As Long
    Public traccia_percorso As String
    Public N_camp_file_vero As Long
    Public inverse_FFT As Boolean
    Public max_N_settori As Integer
    Public coordinata_x_tempo As Long
    Public delta_x As Single
    Public x1 As Single
    Public disabilita_grafico_scorr As Boolean
    Public max_freq_HVSR As Integer
    Public opacita As Integer
    Public Re() As Single
    Public Im() As Single
    Public fine_header As Integer
    Public Linee_lette() As String
    Public incr_graph_temp As Integer
    Public N_settore As Integer 'passo temporale rotazione dei settori
    Public N_sub_pezzi As Integer ' divisori di 60 sec del campionamento
    Public larghezza_settori_spettro As Integer
    Public abil_sel_settori As Boolean 'variabile che consente il click sui settori
    Public smoothing_fattore_prop_triang As Single
    Public smoothing_Triangolo_B As Single
    ''' <summary>
    ''' In VB.NET the single As clause types all three names as Boolean.
    ''' </summary>
    Public HP_filtro_abilitato, LP_filtro_50Hz, LP_filtro_10Hz As Boolean
    Public Triang_band_cost As Boolean
    Public N_samples_scorr As Integer
    ''' <summary>
    ''' All three pens are Nothing until assigned.
    ''' </summary>
    Public myPen1, myPen2, myPen3 As System.Drawing.Pen
    Public offsetx As Integer
    Public offsety As Integer
    Public offsetz As Integer
    Public step_scorr As Integer
    Public gain_scorr_x As Single
    Public gain_scorr_y As Single
    Public gain_scorr_z As Single
    Public fine_finestra_scorr As Integer
    Public HVSR_abilitato As Boolean
    Public settori_per_spettro_x(,) As Single
    Public settori_per_spettro_y(,) As Single
    Public settori_per_spettro_z(,) As Single
    Public yprecx As Single
    Public yprecy As Single
    Public yprecz As Single
    Public S_x() As Single
    Public S_y() As Single
    Public S_z() As Single
    Public S_xm() As Single
    Public S_ym() As Single
    Public S_zm() As Single
    Public HV(,) As Single
    Public HVm() As Single
    Public passaggio() As Single
    Public passaggio2() As Single
    Public chi() As Single
    Public CheckBox_settori() As CheckBox
    Public f0 As Single
    Public f1 As Single
    Public f2 As Single
    Public St_Dev() As Single

    Public der_limit As Integer
    Public sensor_type As String
    Public ripeti_HVSR As Boolean
    Public N_sub_pezzi_pulito As Integer

    REM CONFIGURAZIONE ACQ
    Public ACoeff_50_500() As Object = {0.0012792586093999779, 0.006396293046999889, 0.012792586093999778,
                                        0.012792586093999778, 0.006396293046999889, 0.0012792586093999779, 0, 0}
    ''' <summary>
    ''' Holds 1.0 first, followed by the rest of the series. The array is Object, so each Double is
    ''' boxed and needs conversion when used in arithmetic.
    ''' </summary>
    Public BCoeff_50_500() As Object = {1.0, -2.9754221097456828, 3.806018119320411,
                                        -2.5452528683304667, 0.8811300754378366, -0.12543062215535564, 0, 0}
    ''' <summary>
    ''' The four nonzero values stand in the ratio 1:3:3:1, and zeros pad the array to eight
    ''' entries.
    ''' </summary>
    Public ACoeff_10_500() As Object = {0.0002225121502465794, 0.0006675364507397382, 0.0006675364507397382,
                                        0.0002225121502465794, 0, 0, 0, 0}
    ''' <summary>
    ''' Unlike the other sets it has nine entries, with the zeros after the four meaningful values.
    ''' </summary>
    Public BCoeff_10_500() As Object = {1.0, -2.7488358092146754, 2.528231219142559,
                                        -0.7776385602380803, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' The three nonzero values are in the ratio 1:-2:1. The middle one is exactly minus twice the
    ''' outer ones.
    ''' </summary>
    Public Acoeff_H_1_500() As Object = {0.9911691623496282, -1.9823383246992563,
                                         0.9911691623496282, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' Leading 1.0 followed by two values, then zero padding to eight entries.
    ''' </summary>
    Public Bcoeff_H_1_500() As Object = {1.0, -1.982228929794017, 0.9823854506155971, 0, 0, 0, 0, 0}

    ''' <summary>
    ''' The values rise to a single peak of about 0.0134 and then repeat in mirror order. One extra,
    ''' smaller value closes the list.
    ''' </summary>
    Public FIRCoef() As Object = {0.005423096488368508, 0.005631285325388842, 0.005841255010304108,
                                  0.006052791604655644, 0.00626567422089383, 0.006479675281170471, 0.006694560798191001,
                                  0.00691009067841608, 0.007126019047880587, 0.007342094600875095, 0.007558060971741473,
                                  0.007773657130008416, 0.007988617799110118, 0.008202673898929326, 0.008415553012438952,
                                  0.008626979876745638, 0.008836676898910007, 0.00904436469700367, 0.0092497626669918,
                                  0.00945258957621335, 0.009652564184475921, 0.009849405894124592, 0.01004283543089455,
                                  0.010232575557991537, 0.01041835182668123, 0.010599893367824798, 0.010776933730376845,
                                  0.010949211775039117, 0.011116472634292914, 0.011278468754290949, 0.011434961040150838,
                                  0.011585720134927915, 0.011730527875350161, 0.011869178986495487, 0.012001483106632597,
                                  0.012127267278660045, 0.012246379116708716, 0.012358690975022587, 0.012464105647518181,
                                  0.012562564481547814, 0.012654059444266298, 0.012738651952446464, 0.01281650390848056,
                                  0.012887932260776022, 0.01295351283769779, 0.013014299313048271, 0.013072355012915968,
                                  0.013132349288915683, 0.013208480212815404, 0.013400673519205448, 0.013208480212815404,
                                  0.013132349288915683, 0.013072355012915968, 0.013014299313048271, 0.01295351283769779,
                                  0.012887932260776022, 0.01281650390848056, 0.012738651952446464, 0.012654059444266298,
                                  0.012562564481547814, 0.012464105647518181, 0.012358690975022587, 0.012246379116708716,
                                  0.012127267278660045, 0.012001483106632597, 0.011869178986495487, 0.011730527875350161,
                                  0.011585720134927915, 0.011434961040150838, 0.011278468754290949, 0.011116472634292914,
                                  0.010949211775039117, 0.010776933730376845, 0.010599893367824798, 0.01041835182668123,
                                  0.010232575557991537, 0.01004283543089455, 0.009849405894124592, 0.009652564184475921,
                                  0.00945258957621335, 0.0092497626669918, 0.00904436469700367, 0.008836676898910007,
                                  0.008626979876745638, 0.008415553012438952, 0.008202673898929326, 0.007988617799110118,
                                  0.007773657130008416, 0.007558060971741473, 0.007342094600875095, 0.007126019047880587,
                                  0.00691009067841608, 0.006694560798191001, 0.006479675281170471, 0.00626567422089383,
                                  0.006052791604655644, 0.005841255010304108, 0.005631285325388842, 0.005423096488368508,
                                  0.0052168952515825135}

    End Module

''' <summary>
''' Declares no members. The byte-count waits are done by Read_Nbytes in Comandi.
''' </summary>
Public Class Attesa_Nbytes

End Class
