''' <summary>
''' Gives names to the byte values used in USB traffic with the device. These are command codes for
''' the running application, command codes for the boot loader, the boot loader's acknowledge bytes
''' and the reasons for a negative acknowledge, plus the expected device type and processor
''' identifier. The class holds only constants, so it keeps no state and needs no instance.
''' Application commands sit at &amp;H1B and in the block &amp;H30 through &amp;H4D, and boot loader
''' commands sit at &amp;H80 through &amp;H89, so the two groups share no value.
''' </summary>
Public Class GpShifterVocabulary
    ' This object is just a collection of constant definitions.


    ' ---------------------------------------
    '     USB command definitions
    ' ---------------------------------------
    Public Const APPLICATION_USB_COMMAND__CANCEL_CURRENT_OPERATION As Byte = &H1B

    ''' <summary>
    ''' From here the application codes rise by one per command without gaps up to &amp;H4D, which
    ''' leaves &amp;H4E and &amp;H4F as the next unused values below the reserved range.
    ''' </summary>
    Public Const APPLICATION_USB_COMMAND__SEND_INITIAL_DATA As Byte = &H30
    Public Const APPLICATION_USB_COMMAND__SEND_NEXT_PACKET As Byte = &H31
    Public Const APPLICATION_USB_COMMAND__SEND_CPU_RUN_TIME_STATS_STRING_ONCE As Byte = &H32
    Public Const APPLICATION_USB_COMMAND__SEND_FIRMWARE_VERSION As Byte = &H33
    Public Const APPLICATION_USB_COMMAND__START_LEARNING_MODE_OVER As Byte = &H34
    Public Const APPLICATION_USB_COMMAND__RESET_SERVICE_RUN_TIME As Byte = &H35
    Public Const APPLICATION_USB_COMMAND__RESET_MAX_RPM As Byte = &H36
    Public Const APPLICATION_USB_COMMAND__RESET_MAX_SPEED As Byte = &H37
    ''' <summary>
    ''' The send and accept codes for configuration parts 1 and 2 form pairs (&amp;H38 and &amp;H39
    ''' send, &amp;H3A and &amp;H3B accept), while parts 3 and 4 alternate send and accept from
    ''' &amp;H47 to &amp;H4A, so a part number cannot be found from a code by one fixed offset.
    ''' </summary>
    Public Const APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_1 As Byte = &H38
    Public Const APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_2 As Byte = &H39
    Public Const APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_1 As Byte = &H3A
    Public Const APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_2 As Byte = &H3B
    Public Const APPLICATION_USB_COMMAND__RESET_TO_FACTORY_DEFAULTS As Byte = &H3C
    Public Const APPLICATION_USB_COMMAND__RESET_ADC_CHIP As Byte = &H3D
    Public Const APPLICATION_USB_COMMAND__SEND_STORED_EVENT_LOG As Byte = &H3E
    Public Const APPLICATION_USB_COMMAND__CLEAR_STORED_EVENT_LOG As Byte = &H3F
    Public Const APPLICATION_USB_COMMAND__RESET_RUN_TIME_STATS As Byte = &H40
    Public Const APPLICATION_USB_COMMAND__AM_I_TALKING_TO_BOOT_LOADER As Byte = &H41
    Public Const APPLICATION_USB_COMMAND__LET_ME_TALK_TO_BOOT_LOADER As Byte = &H42
    Public Const APPLICATION_USB_COMMAND__LOG_FIRMWARE_UPDATE As Byte = &H43
    Public Const APPLICATION_USB_COMMAND__TURN_ON_DEVELOPMENT_LOGGING As Byte = &H44
    Public Const APPLICATION_USB_COMMAND__TURN_OFF_DEVELOPMENT_LOGGING As Byte = &H45
    Public Const APPLICATION_USB_COMMAND__ERASE_EEPROM As Byte = &H46
    Public Const APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_3 As Byte = &H47
    Public Const APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_3 As Byte = &H48
    Public Const APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_4 As Byte = &H49
    Public Const APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_4 As Byte = &H4A
    Public Const APPLICATION_USB_COMMAND__START_TCS_LEARNING_SESSION As Byte = &H4B
    Public Const APPLICATION_USB_COMMAND__UPDATE_PARC_FERME_INFO As Byte = &H4C
    Public Const APPLICATION_USB_COMMAND__CLEAR_STORED_EVENT_LOG_RL_SECURED As Byte = &H4D


    ' value range of &H50 thru &H7F set aside for additional non-boot-loader commands

    Public Const BOOT_LOADER_USB_COMMAND__READ_PROGRAM_MEMORY_PAGE As Byte = &H80
    Public Const BOOT_LOADER_USB_COMMAND__WRITE_PROGRAM_MEMORY As Byte = &H81
    Public Const BOOT_LOADER_USB_COMMAND__JUMP_TO_APPLICATION_ENTRY_POINT As Byte = &H82
    Public Const BOOT_LOADER_USB_COMMAND__READ_PROCESSOR_ID As Byte = &H83
    Public Const BOOT_LOADER_USB_COMMAND__READ_BOOT_LOADER_VERSION As Byte = &H84
    Public Const BOOT_LOADER_USB_COMMAND__READ_DEVICE_TYPE As Byte = &H85
    Public Const BOOT_LOADER_USB_COMMAND__RECORD_PROGRAM_HAS_BEEN_VALIDATED As Byte = &H86
    Public Const BOOT_LOADER_USB_COMMAND__READ_MEMORY_WORD As Byte = &H87
    Public Const BOOT_LOADER_USB_COMMAND__IS_APPLICATION_PRESENT As Byte = &H88
    ''' <summary>
    ''' Boot loader codes run without gaps from &amp;H80 to &amp;H89, all with the top bit set, so
    ''' bit 7 alone separates them from every application code above.
    ''' </summary>
    Public Const BOOT_LOADER_USB_COMMAND__ACCEPTED_FIRMWARE_TYPE As Byte = &H89

    ' value range of &H90 thru &HBF set aside for additional boot loader commands

    Public Const BOOT_LOADER_USB_RESPONSE__NACK As Byte = &H0
    ''' <summary>
    ''' The acknowledge values and the NACK reason values both start at zero, so a zero byte means
    ''' NACK or "no reason" depending on which field it is read from.
    ''' </summary>
    Public Const BOOT_LOADER_USB_RESPONSE__ACK As Byte = &H1


    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__NA As Byte = &H0
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__INVALID_SEGMENT_INDEX As Byte = &H1
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__INVALID_ADDRESS As Byte = &H2
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__ACTION_OUT_OF_SEQUENCE As Byte = &H3
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__WRITE_FAILURE As Byte = &H4
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__EEPROM_WRITE_FAILURE As Byte = &H5
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__UNRECOGNIZED_COMMAND As Byte = &H6
    Public Const BOOT_LOADER_USB_RESPONSE__NACK_REASON__CRC_ERROR As Byte = &H7

    Public Const DEVICE_TYPE__GP_SHIFTER As Byte = 1

    ''' <summary>
    ''' Declared as UInt32, unlike every other constant here, because the value is far beyond the
    ''' Byte range of 0 to 255.
    ''' </summary>
    Public Const PROCESSOR_ID__PIC32MX250F128B As UInt32 = &H4D00053 ' 80740435 dec

End Class
