''' <summary>
''' Holds the program's shared constants and global state in one VB Module, so every member can be
''' reached from any form or thread without qualification. Address constants describe memory maps of
''' binary images: inclusive start and end pairs for the cal, ALDL, checksum, RAM and EEPROM areas,
''' plus fixed offsets where IDs and the VIN sit. Parallel arrays pair RAM or scheduler addresses
''' with display labels by index, so each pair must keep the same length and order. The fields that
''' are not constants are serial buffers, image buffers and status flags that all code reads and
''' writes in place.
''' </summary>
Module Defines
    Public Const RTEMUAllow As Boolean = True
    ''' <summary>
    ''' Each message category gets a color name as a string, so changing how a category is shown
    ''' only means editing its constant here.
    ''' </summary>
    Public Const ErrorMsg As String = "Red"
    Public Const Comms As String = "Orange"
    Public Const Program As String = "Blue"
    Public Const FileOp As String = "Yellow"
    Public Const Receive As String = "White"
    Public Const Transmit As String = "Green"
    ''' <summary>
    ''' A single Stopwatch is shared by the whole program, and New Stopwatch() leaves it stopped, so
    ''' callers must Start or Restart it; two timings that overlap read the same clock.
    ''' </summary>
    Public stopWatch As New Stopwatch()   'Used for timing functions

    ''' <summary>
    ''' The two layouts differ by 460 - 290 = 170, the extra size used when details are shown.
    ''' </summary>
    Public Const FormSize_With_Details As Integer = 460
    Public Const FormSize_No_Details As Integer = 290
    ''' <summary>
    ''' Unlike the constants around it, this is a field starting at False, so it can be switched
    ''' while the program runs.
    ''' </summary>
    Public DebugEnabled As Boolean = False
    Public Const ByteNumAdd As Byte = 85
    Public Const Mode0 As Byte = 0
    Public Const Mode1 As Byte = 1
    Public Const Mode2 As Byte = 2
    Public Const Mode3 As Byte = 3
    Public Const Mode4 As Byte = 4
    Public Const Mode5 As Byte = 5
    Public Const Mode6 As Byte = 6
    Public Const Mode7 As Byte = 7
    Public Const Mode8 As Byte = 8
    Public Const Mode9 As Byte = 9
    Public Const Mode10 As Byte = 10
    Public Const Mode11 As Byte = 11
    Public Const Mode12 As Byte = 12
    Public Const Mode13 As Byte = 13
    ''' <summary>
    ''' Mode13_sec and Mode13 both hold 13, so a comparison against a received byte matches both,
    ''' and a Select Case listing both only ever reaches the first.
    ''' </summary>
    Public Const Mode13_sec As Byte = 13
    Public Const Mode14 As Byte = 14
    Public Const Mode15 As Byte = 15
    Public Const Mode16 As Byte = 16
    Public Const Mode18 As Byte = 18
    ''' <summary>
    ''' Mode20 to Mode22 hold 32 to 34, which are &amp;H20 to &amp;H22, so these suffixes read as
    ''' hexadecimal while Mode0 to Mode18 read as decimal.
    ''' </summary>
    Public Const Mode20 As Byte = 32
    Public Const Mode21 As Byte = 33
    Public Const Mode22 As Byte = 34

    Public Const Message0 As Byte = 0
    Public Const Message1 As Byte = 1
    Public Const Message2 As Byte = 2
    Public Const Message3 As Byte = 3
    Public Const Message4 As Byte = 4
    Public Const Message5 As Byte = 5
    Public Const Message6 As Byte = 6
    Public Const Message7 As Byte = 7
    Public Const Message8 As Byte = 8
    Public Const Message9 As Byte = 9
    Public Const Message10 As Byte = 10

    ''' <summary>
    ''' ID addresses are absolute offsets into a binary image, and the decimal in each trailing
    ''' comment is the same number.
    ''' </summary>
    Public Const EcmPcmProgIDAddress As Integer = &HFF80 '=65408  Max. Fixed(old scheme)
    Public Const RTFactProgIDAddress_1 As Integer = &H7FE0 '=32736  Max 32K
    Public Const RTFactProgIDAddress_2 As Integer = &H7F00 '=32512  Max 32K-255
    Public Const RTFactProgIDAddress_3 As Integer = &HFF40 '=65344  Max 64K-255
    ''' <summary>
    ''' &amp;H9AF0 lies in the last bytes of the 32K cal area (&amp;H8000 to &amp;H9AFF), and the 5
    ''' bytes run to &amp;H9AF4; &amp;H9FF0 lies in the last bytes of the 32K ALDL area (&amp;H9B00
    ''' to &amp;H9FFF).
    ''' </summary>
    Public Const ECMCalIDAddress As Integer = &H9AF0  '=39664      5 bytes
    Public Const ECMALDLIDAddress As Integer = &H9FF0 '=40944      5 bytes
    ''' <summary>
    ''' &amp;H7FF0 sits near the top of the 64K cal area (&amp;H4000 to &amp;H7FFF), and &amp;H17F0
    ''' near the top of the 64K ALDL area (&amp;H1280 to &amp;H17FF).
    ''' </summary>
    Public Const PCMCalIDAddress As Integer = &H7FF0 '=32752      3 bytes
    Public Const PCMALDLIDAddress As Integer = &H17F0 '=6128       3 bytes
    ''' <summary>
    ''' 17 bytes from &amp;H0E00 run to &amp;H0E10, the start of the EEPROM ranges below, which for
    ''' the 424, 728 and 9238 all begin at &amp;HE00.
    ''' </summary>
    Public Const PCMVINAddress As Integer = &HE00  '=3584       17 bytes
    Public Const PCMTypeAddress As Integer = &H2080  '=8320        2 bytes
    Public Const PCMCalValidate As Integer = &H4000  '=16384

    ''' <summary>
    ''' In hex each of these addresses ends in F6 and lies nine bytes below a cal end defined below,
    ''' so the ID falls within the last ten bytes of that area: 28662 = &amp;H6FF6 = _WDS20CalEnd
    ''' &amp;H6FFF - 9, and 53238 = &amp;HCFF6 = _16KCalEnd &amp;HCFFF - 9.
    ''' </summary>
    Public Const Kal_SP3_IDAddress As Integer = &H9FF6 '=40950  Max Fixed(old scheme)
    Public Const Kal_WDS0_IDAddress As Integer = 53238 'bytes 2&3
    Public Const Kal_WDS1_IDAddress As Integer = 28662 'bytes 1&2
    Public Const Kal_WDS2_IDAddress As Integer = 22518
    Public Const Kal_WDS3_IDAddress As Integer = 23286
    Public Const Kal_WDS4_IDAddress As Integer = 23542
    Public Const Kal_WDS5_IDAddress As Integer = 24054
    Public Const Kal_WDS6_IDAddress As Integer = &H7FF6 '=32758  Max Fixed(old scheme)

    '----------------------
    '| New Universal scheme |
    '----------------------
    Public Const FactoryIDAddress As Integer = &HFFBE '64KB MAX SIZE 
    '16KB CAL AREA + ALDL STUFF ETC
    Public Const _16KStart As Integer = &HC000
    ''' <summary>
    ''' End values are inclusive, so size is End - Start + 1: &amp;HFFFF - &amp;HC000 + 1 = 16384
    ''' bytes, and the cal part &amp;HC000 to &amp;HCFFF is 4096 bytes.
    ''' </summary>
    Public Const _16KEnd As Integer = &HFFFF
    Public Const _16KCalStart As Integer = &HC000
    Public Const _16KCalEnd As Integer = &HCFFF
    '32KB CAL AREA + ALDL STUFF ETC
    Public Const _OSE32KStart As Integer = &H8000
    Public Const _OSE32KEnd As Integer = &HFFFF
    Public Const _OSE32KCalStart As Integer = &H8000
    ''' <summary>
    ''' The cal area &amp;H8000 to &amp;H9AFF, ALDL area &amp;H9B00 to &amp;H9FFF and summed area
    ''' &amp;HA000 to &amp;HFFFF follow each other with no gap or overlap.
    ''' </summary>
    Public Const _OSE32KCalEnd As Integer = &H9AFF
    Public Const _OSE32KALDLStart As Integer = &H9B00
    Public Const _OSE32KALDLEnd As Integer = &H9FFF
    Public Const _OSE32KCheckSumStart As Integer = &HA000 '16bit addition
    Public Const _OSE32KCheckSumStop As Integer = &HFFFF
    ''' <summary>
    ''' The sum is stored at &amp;H8006, inside the cal area and outside the summed range &amp;HA000
    ''' to &amp;HFFFF, so writing it does not change the bytes it covers.
    ''' </summary>
    Public Const _OSE32KCheckSumAddress As Integer = &H8006
    ''' <summary>
    ''' This range spans the whole 32K image, &amp;H8000 to &amp;HFFFF, which is 32768 bytes.
    ''' </summary>
    Public Const _OSE32KM16Start As Integer = &H8000
    Public Const _OSE32KM16End As Integer = &HFFFF
    Public Const _SP3Start As Integer = &H8000
    Public Const _SP3End As Integer = &HFFFF
    Public Const _SP3CalStart As Integer = &H8000
    Public Const _SP3CalEnd As Integer = &H9FFF
    '64KB CAL AREA + ALDL STUFF ETC
    Public Const _OSE64KStart As Integer = &H0
    Public Const _OSE64KEnd As Integer = &HFFFF
    Public Const _OSE64KCalStart As Integer = &H4000
    Public Const _OSE64KCalEnd As Integer = &H7FFF
    ''' <summary>
    ''' Here the ALDL area &amp;H1280 to &amp;H17FF lies below the cal area &amp;H4000 to
    ''' &amp;H7FFF, the reverse of the 32K layout.
    ''' </summary>
    Public Const _OSE64KALDLStart As Integer = &H1280
    Public Const _OSE64KALDLEnd As Integer = &H17FF
    Public Const _OSE64KCheckSumStart As Integer = &H8000 '16bit addition
    Public Const _OSE64KCheckSumStop As Integer = &HFFFF
    ''' <summary>
    ''' &amp;H4006 falls in the cal area and outside the summed range &amp;H8000 to &amp;HFFFF
    ''' (32768 bytes), so storing the sum leaves that range unchanged.
    ''' </summary>
    Public Const _OSE64KCheckSumAddress As Integer = &H4006
    ''' <summary>
    ''' Unlike the 32K version, this range starts at the ALDL start &amp;H1280 rather than at the
    ''' image start.
    ''' </summary>
    Public Const _OSE64KM16Start As Integer = &H1280
    Public Const _OSE64KM16End As Integer = &HFFFF
    '128KB CAL AREA + ALDL STUFF ETC
    Public Const _OSE128KStart As Integer = &H0
    Public Const _OSE128KEnd As Integer = &H1FFFF
    ''' <summary>
    ''' The cal area &amp;H2000 to &amp;H5FFF is 16384 bytes, while the image end &amp;H1FFFF =
    ''' 131071 needs more than 16 bits.
    ''' </summary>
    Public Const _OSE128KCalStart As Integer = &H2000
    Public Const _OSE128KCalEnd As Integer = &H5FFF
    '64K_2 FLEX SIZE CAL+ALDL_2
    Public Const _WDS20Start As Integer = &H0
    Public Const _WDS20End As Integer = &HFFFF
    ''' <summary>
    ''' Cal area &amp;H4000 to &amp;H6FFF is 12288 bytes.
    ''' </summary>
    Public Const _WDS20CalStart As Integer = &H4000
    Public Const _WDS20CalEnd As Integer = &H6FFF
    '64K_4 FLEX SIZE CAL+ALDL_4
    Public Const _WDS40Start As Integer = &H0
    Public Const _WDS40End As Integer = &HFFFF
    ''' <summary>
    ''' Cal area &amp;H2000 to &amp;H57FF is 14336 bytes.
    ''' </summary>
    Public Const _WDS40CalStart As Integer = &H2000
    Public Const _WDS40CalEnd As Integer = &H57FF
    '64K_5 FLEX SIZE CAL+ALDL_5
    Public Const _WDS50Start As Integer = &H0
    Public Const _WDS50End As Integer = &HFFFF
    ''' <summary>
    ''' Cal area &amp;H2000 to &amp;H5BFF is 15360 bytes, the same range as _WDS80.
    ''' </summary>
    Public Const _WDS50CalStart As Integer = &H2000
    Public Const _WDS50CalEnd As Integer = &H5BFF
    '64K_6.5 FLEX SIZE CAL+ALDL_6.5
    Public Const _WDS65Start As Integer = &H0
    Public Const _WDS65End As Integer = &HFFFF
    ''' <summary>
    ''' Cal area &amp;H2000 to &amp;H5AFF is 15104 bytes.
    ''' </summary>
    Public Const _WDS65CalStart As Integer = &H2000
    Public Const _WDS65CalEnd As Integer = &H5AFF
    '64K_B3FLEX SIZE CAL+ALDL_B3
    Public Const _WDSB3Start As Integer = &H0
    Public Const _WDSB3End As Integer = &HFFFF
    ''' <summary>
    ''' This cal range is identical to the generic _64KCal range below.
    ''' </summary>
    Public Const _WDSB3CalStart As Integer = &H4000
    Public Const _WDSB3CalEnd As Integer = &H7FFF
    '64K_8 FLEX SIZE CAL+ALDL_8
    Public Const _WDS80Start As Integer = &H0
    Public Const _WDS80End As Integer = &HFFFF
    Public Const _WDS80CalStart As Integer = &H2000
    Public Const _WDS80CalEnd As Integer = &H5BFF

    '32KB GENERIC SIZES
    Public Const _32KStart As Integer = &H8000
    Public Const _32KEnd As Integer = &HFFFF
    ''' <summary>
    ''' The generic 32K cal area &amp;H8000 to &amp;H8FFF is 4096 bytes.
    ''' </summary>
    Public Const _32KCalStart As Integer = &H8000
    Public Const _32KCalEnd As Integer = &H8FFF
    '64KB GENERIC SIZES
    Public Const _64KStart As Integer = &H0
    Public Const _64KEnd As Integer = &HFFFF
    Public Const _64KCalStart As Integer = &H4000
    Public Const _64KCalEnd As Integer = &H7FFF
    '128KB GENERIC SIZES
    Public Const _128KStart As Integer = &H0
    Public Const _128KEnd As Integer = &H1FFFF
    Public Const _128KCalStart As Integer = &H2000
    Public Const _128KCalEnd As Integer = &H5FFF
    ''' <summary>
    ''' _128KCalEnd2 is 64 bytes past _128KCalEnd (&amp;H603F - &amp;H5FFF = &amp;H40).
    ''' </summary>
    Public Const _128KCalEnd2 As Integer = &H603F
    ''' <summary>
    ''' All RAM ranges start at 0: &amp;H1FF gives 512 bytes, &amp;H8FF gives 2304, and &amp;H1FFF
    ''' gives 8192.
    ''' </summary>
    Public Const _808RAMStart As Integer = &H0
    Public Const _808RAMEnd As Integer = &H1FF
    Public Const _424RAMStart As Integer = &H0
    Public Const _424RAMEnd As Integer = &H8FF
    ''' <summary>
    ''' &amp;HE00 to &amp;HFFF is 512 bytes; the 9238 range, ending at &amp;HEFF, is 256.
    ''' </summary>
    Public Const _424EEPROMStart As Integer = &HE00
    Public Const _424EEPROMEnd As Integer = &HFFF
    Public Const _728RAMStart As Integer = &H0
    Public Const _728RAMEnd As Integer = &H1FFF
    Public Const _728EEPROMStart As Integer = &HE00
    Public Const _728EEPROMEnd As Integer = &HFFF
    Public Const _9238RAMStart As Integer = &H0
    Public Const _9238RAMEnd As Integer = &H1FFF
    Public Const _9238EEPROMStart As Integer = &HE00
    Public Const _9238EEPROMEnd As Integer = &HEFF
    '****** the following numbers are not correct - just put in place to end error
    Public Const _FlashCalStart As Integer = &H4000
    Public Const _FlashCalEnd As Integer = &H7FFF
    Public Const _FlashStart As Integer = &H0
    Public Const _FlashEnd As Integer = &H1FFFF
    Public Const _MAF2MAP_EEPROMStart As Integer = &H0
    Public Const _MAF2MAP_EEPROMEnd As Integer = &H3FF
    '********Logger V2 Defines *********
    Public Const LoggerV2_ID As Byte = 226

    ''' <summary>
    ''' Part pass switches between 3 and 0; ALDL and 808 pass are told apart by 1 and 0.
    ''' </summary>
    Public Const LoggerV2_EnablePartPass As Integer = 3
    Public Const LoggerV2_DisablePartPass As Integer = 0

    Public Const LoggerV2_EnableALDLPass As Integer = 1
    Public Const LoggerV2_Enable808Pass As Integer = 0
    '***************12P Defines************************
    'Flex 12 Page strategy CALID/Prom ID Defines
    'These come from calID lookup table
    Public Const Flex12P000000 As Integer = &H0
    Public Const Flex12P000001 As Integer = &H11B0
    Public Const Flex12P000002 As Integer = &H1158
    Public Const Flex12P000003 As Integer = &H1157
    Public Const Flex12P000004 As Integer = &H11FC
    Public Const Flex12P010000 As Integer = &H11FC
    Public Const Flex12P010001 As Integer = &H11FC
    Public Const Flex12P010002 As Integer = &H11FC
    Public Const Flex12P010003 As Integer = &H14D1
    Public Const Flex12P010004 As Integer = &H1578
    Public Const Flex12P010005 As Integer = &H1583

    Public Const Flex12P010100 As Integer = &H1583
    Public Const Flex12P010101 As Integer = &H1583
    Public Const Flex12P010102 As Integer = &H1583


    'Defines for Flex 12P RAM registers AND Combo Boxes...
    'These are all of the ram locations that can be used for Flex assignments...
    '  NOTE... If you add or remove a location you need to increment or 
    '          decrement this number.
    Public Const Flex12PMAPA As Integer = 12
    Public Const Flex12PMAPB As Integer = 16
    ''' <summary>
    ''' Its 18 entries pair by index with the 18 labels of Flex12P_Combo: index 0 &amp;HB2 is "RPM",
    ''' index 13 &amp;H97 is "Charge Temp", and indices 14 to 17 (&amp;H76 to &amp;H79) are Flex A
    ''' to D. Adding a location means inserting its label at the same index. Because this is an
    ''' array field, not a constant, its contents can be changed at run time.
    ''' </summary>
    Public Flex12P_RAM() As Integer = New Integer() { _
                                                        &HB2, _
                                                        &H7E, _
                                                        &H8F, _
                                                        &H95, _
                                                        &HA7, _
                                                        &HDF, _
                                                        &H4C, _
                                                        &H10D, _
                                                        &H81, _
                                                        &H7A, _
                                                        &H13E, _
                                                        &HA6, _
                                                        &HC0, _
                                                        &H97, _
                                                        &H76, _
                                                        &H77, _
                                                        &H78, _
                                                        &H79}
    Public Flex12P_Combo() As String = New String() {"RPM", "MAP", "CTS", "MAT", "TPS", _
                                                                 "KPH", "Baro", _
                                                                 "Knock", _
                                                                 "Battery Voltage", "Boost Multiplier", "Target AFR", "Wideband AFR", _
                                                                 "Universal A/D", _
                                                                 "Charge Temp", "Flex A DC %", "Flex B DC %", "Flex C DC %", "Flex D DC %"}
    '**************11P Defines ***************
    'Flex 11 Page strategy CALID/Prom ID Defines
    'These come from calID lookup table
    Public Const Flex11P010002 As Integer = &H7B04
    Public Const Flex11P010003 As Integer = &H7B04
    Public Const Flex11P010004 As Integer = &H7B04


    'Defines for Flex 11P RAM registers AND Combo Boxes...
    'These are all of the ram locations that can be used for Flex assignments...
    '  NOTE... If you add or remove a location you need to increment or 
    '          decrement this number.
    Public Const Flex11PMAPA As Integer = &H6003
    Public Const Flex11PMAPB As Integer = &H6068
    ''' <summary>
    ''' Its 14 entries pair by index with the 14 labels of Flex11P_Combo, for example index 12
    ''' &amp;H1E9 with "Charge Temp" and index 13 &amp;H3E1 with "Flex DC %".
    ''' </summary>
    Public Flex11P_RAM() As Integer = New Integer() { _
                                                        &H203, _
                                                        &H3DA, _
                                                        &HAD, _
                                                        &H1E7, _
                                                        &H199, _
                                                        &H231, _
                                                        &H37A, _
                                                        &H25E, _
                                                        &HAB, _
                                                        &H3D9, _
                                                        &H29C, _
                                                        &H3D6, _
                                                        &H1E9, _
                                                        &H3E1}
    Public Flex11P_Combo() As String = New String() {"RPM", "MAP", "CTS", "MAT", "TPS", _
                                                                 "KPH", "Baro", _
                                                                 "Knock", _
                                                                 "Battery Voltage", "Boost Multiplier", "Target AFR", "Wideband AFR", _
                                                                 "Charge Temp", _
                                                                 "Flex DC %"}

    '*********12P and 11P defines which are common *************
    Public ALDL12P_RAM() As Integer = New Integer() {&HFFFF, &HB8, &HFF, &H7E, &H8F, &H95, &HA7, &HDF, &H4C, &H10D, &H81, &H7A, _
                                                            &H13E, &HA6, &HC0, &H76, &H77, &H78, &H79, &H87, &H97, _
                                                            &HE6, &H181, &H142, &H15F, &H16D, &H10B, &H139, &H10F, &H110}
    Public ALDL12P_Combo() As String = New String() {"Double", "RPM(Double)", "Spk Adv(Double)", "MAP", "CTS", "MAT", "TPS", _
                                                            "KPH", "Baro", _
                                                            "Knock", _
                                                            "Battery Voltage", "Boost Multiplier", "Target AFR", "Wideband AFR", _
                                                            "Universal A/D", _
                                                            "Flex A DC %", "Flex B DC %", "Flex C DC %", "Flex D DC %", _
                                                            "O2 Volts", _
                                                            "Charge Temp", "Ignore Knock Counts", _
                                                            "Fuel BPW(Double)", "Current VE", "Current BLM", "Desired Idle RPM(Double)", _
                                                            "Knock Retard", "Delivered Fuel PW(Double)", _
                                                            "Knock Counter", "BKRTD"}
    ''' <summary>
    ''' Its 25 entries pair by index with the 25 labels of ALDL11P_Combo. &amp;H1E9 is "Charge Temp"
    ''' and &amp;H3E1 is "Flex DC %", as in the Flex11P lists.
    ''' </summary>
    Public ALDL11P_RAM() As Integer = New Integer() {&HFFFF, &H20A, &H24E, &H3DA, &HAD, &H1E7, &H199, &H231, &H37A, &H25E, _
                                                            &HAB, &H3D9, &H29C, &H3D6, &H1D7, &H1E9, &H2F7, &H2A0, &H2BE, &H210, &H262, _
                                                            &H263, &H3E0, &H3E1, &H371}
    Public ALDL11P_Combo() As String = New String() {"Double", "RPM(Double)", "Spk Adv(Double)", "MAP", "CTS", "MAT", "TPS", _
                                                            "KPH", "Baro", _
                                                            "Knock Retard", _
                                                            "Battery Voltage", "Boost Multiplier", "Target AFR", "Wideband AFR", _
                                                            "O2 Volts", _
                                                            "Charge Temp", _
                                                            "Fuel BPW(Double)", "Current VE", "Current BLM", "Desired Idle RPM(Double)", _
                                                            "Knock Counter", "BKRTD", "Ignore Knock Counts", _
                                                            "Flex DC %", "IAC Steps"}
    '*********12P and 11P defines which are common *************
    'Defines for ALDL RAM locations for both 11P and 12P
    '  12P
    Public Const ALDLByteNumOffset12P As Integer = &H9D42  '=40258
    ''' <summary>
    ''' The message offset sits 5 above the byte-number offset (&amp;H9D47 - &amp;H9D42). The V102
    ''' pair is moved up by 7 but keeps the same gap, and all four lie in the 32K ALDL area
    ''' &amp;H9B00 to &amp;H9FFF.
    ''' </summary>
    Public Const ALDLMessageOffset12P As Integer = &H9D47
    Public Const ALDLByteNumOffset12PV102 As Integer = &H9D49  '=40265
    Public Const ALDLMessageOffset12PV102 As Integer = &H9D4E
    '  11P
    Public Const ALDLByteNumOffset11P As Integer = &H1598
    ''' <summary>
    ''' Here the gap is 6 (&amp;H159E - &amp;H1598), and both lie in the 64K ALDL area &amp;H1280 to
    ''' &amp;H17FF.
    ''' </summary>
    Public Const ALDLMessageOffset11P As Integer = &H159E

    'Defines for ALDL Scheduler locations for both 11P and 12P
    Public Const ALDLSchedulerOffset12P As Integer = &H9B00
    Public Const ALDLSchedulerOffset11P As Integer = &H1280
    'These used to use the 2300 bytes of RAM from ALDLScheduler12POffset
    'to ALDLScheduler12POffset + 2303 (or $9EFF)
    'Now they simply look up to the byte numbers in the ECM, and 
    'RAM within the ECM is of no interest to this tool
    Public ALDL12P_scheduleRAM() As Integer = New Integer() {Flex12P000000, &H9B3F, &H9B2D, &H9BA0, &H9D3E}
    Public ALDL12P_scheduleCombo() As String = New String() {"None", "VS VATS", "VR VATS", "ALDL Engine Data", "ALDL Custom"}
    Public ALDL12PV102_scheduleRAM() As Integer = New Integer() {Flex12P000000, &H9B3F, &H9B2D, &H9BA7, &H9D45, &H9EAB, &H9EDB, &H9EEC, &H9F11}
    Public ALDL12PV102_scheduleCombo() As String = New String() {"None", "VS VATS", "VR VATS", "ALDL Eng Msg 0", "ALDL Msg 6", _
                                                                        "Dash Status VY", _
                                                                        "General Status VY", "Dash Status VT", "General Status VT"}

    ''' <summary>
    ''' Its 11 entries match the 11 labels, and every nonzero entry lies between &amp;H1280 and
    ''' &amp;H17FF.
    ''' </summary>
    Public ALDL11P_scheduleRAM() As Integer = New Integer() {Flex12P000000, &H12C1, &H12AE, &H1666, &H1697, &H16A9, &H16CF, &H16E2, &H132E, &H1446, &H1594}
    Public ALDL11P_scheduleCombo() As String = New String() {"None", "VS VATS", "VR VATS", "Dash Status VY", "General Status VY", "Dash Status VT", _
                                                                    "General Status VT", "VS BCM Fan", "ALDL Eng Msg 0", "ALDL Trans Msg 4", "ALDL Msg 11"}
    'Global data variables for serial communications
    Public TxFrame() As Byte = New Byte(200) {}
    Public RxByte() As Byte = New Byte(200) {}
    Public RxFrame() As Byte = New Byte(200) {}
    ''' <summary>
    ''' New Byte(131072) gives 131073 bytes. That covers a full 128K image, 0 to &amp;H1FFFF, index
    ''' for index, with one byte spare.
    ''' </summary>
    Public DumpBin() As Byte = New Byte(131072) {}
    Public WriteBin() As Byte = New Byte(131072) {}
    ''' <summary>
    ''' This gives 11 bytes, indices 0 to 10.
    ''' </summary>
    Public ExpectedHeartBeatFrame() As Byte = New Byte(10) {}
    ''' <summary>
    ''' These module fields are shared by every form and by WriteThread. Booleans start False,
    ''' numbers start 0 and Strings start Nothing, unless set otherwise here.
    ''' </summary>
    Public CancelTask As Boolean
    Public ResetComm As Boolean
    Public WriteMode As Byte
    Public CALStart As Long
    Public CALEnd As Long
    Public ROMStart As Long
    Public ROMEnd As Long
    Public RAMStart As Long
    Public RAMEnd As Long
    Public BinWriteStart As Long
    Public BinWriteEnd As Long
    Public EEPROMStart As Long
    Public EEPROMEnd As Long
    Public ALDLStart As Long
    Public ALDLEnd As Long
    Public CheckSumStart As Long
    Public CheckSumStop As Long
    Public CheckSumAddress As Long
    Public EchoByteCounter As Integer
    ''' <summary>
    ''' EchoFinished starts True and EchoPartWay starts False, so no echo is pending before the
    ''' first send.
    ''' </summary>
    Public EchoFinished As Boolean = True
    Public ExpectedReturnDeviceID As Byte
    Public LookingForHeartBeat As Boolean
    Public FrameSent As Boolean
    Public EchoPartWay As Boolean = False
    Public DeviceCodeID As String
    Public DeviceCodeID_str As String 'Device Id - "VE" "4X"
    Public DeviceType As String
    Public DeviceType_str As String 'Device Type - "PCM" "ECM" "VIN" "BCC"
    Public DeviceVersion As String
    Public DeviceVIN As String
    Public DeviceCodeBase As String
    Public DeviceBCC As String
    ''' <summary>
    ''' These start at 0 until code assigns one of the fixed ID addresses above.
    ''' </summary>
    Public CalIDAddress As Integer
    Public ALDLIDAddress As Integer
    Public ProgIDAddress As Integer
    Public FlashBasedPCM As Boolean
    Public UnlockedFlashPCM As Boolean
    Public DeviceConnected As Boolean
    Public RxFrameReady As Boolean
    Public RxingFrame As Boolean
    Public RxFrameCSOk As Boolean
    Public ByteCount As Byte
    Public RxingHeartbeat As Boolean
    Public HeartBeatDetected As Boolean
    Public CSError As Boolean = False
    Public DataRxd As Boolean
    Public BinaryWritten As Boolean
    Public BinaryRxd As Boolean
    Public CPURegStart As Integer
    Public CPURegEnd As Integer
    Public TxDataLEDTime As Integer
    Public RxDataLEDTime As Integer
    Public ChatterDisabled As Boolean
    Public ChatterEnabled As Boolean
    Public SilenceDetected As Boolean
    Public SerialActivity As Boolean
    'These variables allow the use of unknown PROMIDS with defined byte counts.
    Public UseUnKnownButtons As Boolean
    Public UKROMSize As Integer
    Public UKRAMSize As Integer
    Public UKCALSize As Integer
    Public UKEEPROMSize As Integer
    'Binary file information window defines
    Public FileID As String
    Public FileType As String
    Public FileArea As String
    Public FileVersion As String
    'These variables can be used for auto select of read and write modes
    'if these are zero it is assumed the code will default to the first combo selection
    'otherwise it will use these values
    Public HighSpeedWriteMode As Integer
    Public HighSpeedWriteBytes As Integer
    Public NormSpeedWriteMode As Integer
    Public NormSpeedWriteBytes As Integer
    Public HighSpeedReadMode As Integer
    Public HighSpeedReadBytes As Integer
    Public NormSpeedReadMode As Integer
    Public NormSpeedReadBytes As Integer
    ''' <summary>
    ''' These buffers match DumpBin's 131073 bytes, so a full image can be copied between them index
    ''' for index.
    ''' </summary>
    Public BinBuffer() As Byte = New Byte(131072) {}
    ''' <summary>
    ''' This stays Nothing until a thread is assigned, and that thread works on the same module
    ''' buffers and flags as the forms.
    ''' </summary>
    Public WriteThread As Threading.Thread
    Public EmuBin() As Byte = New Byte(131072) {}
    Public EmuBinModified() As Byte = New Byte(131072) {}
    Public Emulating As Boolean

    'Used When the device is configured as the Server. 
    Public TPRxCmd(2) As Byte
    Public TPRxLen(2) As Byte
    Public TPRxAddress(2) As Byte
    ''' <summary>
    ''' A Byte rather than a Boolean, so it can hold more than two states.
    ''' </summary>
    Public BinChanged As Byte
    Public ListenForChatter As Boolean

End Module
