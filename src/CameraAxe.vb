' Connects to a camera controller over a serial port and builds and uploads its Arduino firmware.
' InitCom opens the port, starts the RXData thread and sends G until the reply lists the
' controller's enabled menus; GetAdvMenus turns that list into a CameraAxe_EEpromAddress table
' that maps setting names to the numbers the controller uses. After that, Send_SetEEpromValue
' sends S lines through SendData, which polls AnswerString, the last complete line the receive
' thread stored, and incoming S lines with a known address are mapped back to names and raised as
' GotNewValue. close stops the thread and the port before a reconnect, and SetOnline shows the
' state on targetform. The nested Arduino class merges the sketch files, compiles and links them
' with the AVR tools under the Arduino folder, and uploads the hex file with avrdude.
Imports System.IO.Ports
Imports System.Threading
Imports System.Reflection


Public Class CameraAxe
    ''' <summary>
    ''' Hands out consecutive numbers to the settings of the menus a controller reports, and maps
    ''' names to numbers and back by reflection over its own public fields. A field left at -1
    ''' belongs to a menu that was not in the list, so that setting has no address.
    ''' </summary>
    Public Class CameraAxe_EEpromAddress
        ''' <summary>
        ''' Values match the two-digit menu codes in the controller's G reply; GetAdvMenus converts
        ''' a code such as 03 straight to MENU_INTERVALOMETER. A number not listed here still
        ''' converts, but it matches no case in the constructor.
        ''' </summary>
        Public Enum MenuNumbers
            MENU_ADVANCED = 0
            MENU_PROJECTILE = 1
            MENU_VALVE = 2
            MENU_INTERVALOMETER = 3
            MENU_GRAVITY = 4
            MENU_STACKER = 5
            MENU_PANORAMA = 6
            MENU_JOG = 7
            MENU_FIREWORKS = 8
            MENU_FLASHTEST = 9
            MENU_ROLLERCOASTER = 10
            MENU_DONGLE = 11
            MENU_SETTINGS = 99
        End Enum
        ''' <summary>
        ''' Each EEPROM_ field holds an address, or -1 until the constructor allocates it.
        ''' GetAddress returns that -1 for a setting of an absent menu, and Send_SetEEpromValue
        ''' rejects it.
        ''' </summary>
        Public EEPROM_ACTIVE_MENU As Integer = -1
        Public EEPROM_ADV_DEVICE_TRIG_SENSOR1 As Integer = -1
        Public EEPROM_ADV_DEVICE_TRIG_SENSOR2 As Integer = -1
        Public EEPROM_ADV_DEVICE_DELAY1 As Integer = -1
        Public EEPROM_ADV_DEVICE_DELAY2 As Integer = -1
        Public EEPROM_ADV_DEVICE_CYCLE1 As Integer = -1
        Public EEPROM_ADV_DEVICE_CYCLE2 As Integer = -1
        Public EEPROM_ADV_DEVICE_PREFOCUS1 As Integer = -1
        Public EEPROM_ADV_DEVICE_PREFOCUS2 As Integer = -1
        Public EEPROM_ADV_SENSOR_LOW_HIGH_THRESH1 As Integer = -1
        Public EEPROM_ADV_SENSOR_LOW_HIGH_THRESH2 As Integer = -1
        Public EEPROM_ADV_SENSOR_TRIG_VAL1 As Integer = -1
        Public EEPROM_ADV_SENSOR_TRIG_VAL2 As Integer = -1
        Public EEPROM_ADV_SENSOR_POWER1 As Integer = -1
        Public EEPROM_ADV_SENSOR_POWER2 As Integer = -1

        'projectile menu
        Public EEPROM_PROJECTILE_SENSOR_DISTANCE As Integer = -1
        Public EEPROM_PROJECTILE_SENSOR_LOW_HIGH As Integer = -1
        Public EEPROM_PROJECTILE_INCH_CM As Integer = -1

        'gravity menu
        Public EEPROM_GRAVITY_SENSOR_DISTANCE As Integer = -1
        Public EEPROM_GRAVITY_INCH_CM As Integer = -1
        'valve menu
        Public EEPROM_VALVE_NUM_VALVES As Integer = -1
        Public EEPROM_VALVE_FLASH_DELAY_BASE As Integer = -1
        Public EEPROM_VALVE_V1_DROP1_DELAY As Integer = -1
        Public EEPROM_VALVE_V1_DROP1_SIZE As Integer = -1
        Public EEPROM_VALVE_V1_DROP2_DELAY As Integer = -1
        Public EEPROM_VALVE_V1_DROP2_SIZE As Integer = -1
        Public EEPROM_VALVE_V1_DROP3_DELAY As Integer = -1
        Public EEPROM_VALVE_V1_DROP3_SIZE As Integer = -1
        Public EEPROM_VALVE_V2_DROP1_DELAY As Integer = -1
        Public EEPROM_VALVE_V2_DROP1_SIZE As Integer = -1
        Public EEPROM_VALVE_V2_DROP2_DELAY As Integer = -1
        Public EEPROM_VALVE_V2_DROP2_SIZE As Integer = -1
        Public EEPROM_VALVE_V2_DROP3_DELAY As Integer = -1
        Public EEPROM_VALVE_V2_DROP3_SIZE As Integer = -1
        Public EEPROM_VALVE_V3_DROP1_DELAY As Integer = -1
        Public EEPROM_VALVE_V3_DROP1_SIZE As Integer = -1
        Public EEPROM_VALVE_V3_DROP2_DELAY As Integer = -1
        Public EEPROM_VALVE_V3_DROP2_SIZE As Integer = -1
        Public EEPROM_VALVE_V3_DROP3_DELAY As Integer = -1
        Public EEPROM_VALVE_V3_DROP3_SIZE As Integer = -1
        Public EEPROM_VALVE_V4_DROP1_DELAY As Integer = -1
        Public EEPROM_VALVE_V4_DROP1_SIZE As Integer = -1
        Public EEPROM_VALVE_V4_DROP2_DELAY As Integer = -1
        Public EEPROM_VALVE_V4_DROP2_SIZE As Integer = -1
        Public EEPROM_VALVE_V4_DROP3_DELAY As Integer = -1
        Public EEPROM_VALVE_V4_DROP3_SIZE As Integer = -1

        Public EEPROM_VALVE_FLASH_DELAY As Integer = -1
        Public EEPROM_VALVE_FLASH_INCREMENT As Integer = -1
        Public EEPROM_VALVE_SEC_BETWEEN_SHOTS As Integer = -1
        Public EEPROM_VALVE_NUM_SHOTS As Integer = -1
        Public EEPROM_VALVE_REPEAT_SHOTS As Integer = -1
        Public EEPROM_VALVE_FLASH1_PORT As Integer = -1
        Public EEPROM_VALVE_PREFOCUS As Integer = -1

        'intervallometer
        Public EEPROM_INTERVALOMETER_DELAY_SEC As Integer = -1
        Public EEPROM_INTERVALOMETER_DELAY_MIN As Integer = -1
        Public EEPROM_INTERVALOMETER_DELAY_HOUR As Integer = -1
        Public EEPROM_INTERVALOMETER_SEC As Integer = -1
        Public EEPROM_INTERVALOMETER_MIN As Integer = -1
        Public EEPROM_INTERVALOMETER_HOUR As Integer = -1
        Public EEPROM_INTERVALOMETER_SHOTS As Integer = -1
        Public EEPROM_INTERVALOMETER_BULB As Integer = -1
        Public EEPROM_INTERVALOMETER_HDRSTOPS As Integer = -1
        Public EEPROM_INTERVALOMETER_MIRRORLOCKUP As Integer = -1

        Public EEPROM_DEVICE1_TYPE As Integer = -1
        Public EEPROM_DEVICE2_TYPE As Integer = -1

        Public EEPROM_STACKERMOTOR_LOCATION As Integer = -1
        Public EEPROM_STACKERMOTOR_UNITS As Integer = -1
        Public EEPROM_STACKERMOTOR_SPEED As Integer = -1
        Public EEPROM_STACKERMOTOR_DIR As Integer = -1
        Public EEPROM_STACKERMOTOR_TOTPHOTOS As Integer = -1
        Public EEPROM_STACKERMOTOR_SETTLETIME As Integer = -1
        Public EEPROM_STACKERMOTOR_STEPSPERUNIT As Integer = -1
        Public EEPROM_STACKERMOTOR_DISTANCE As Integer = -1

        Public EEPROM_PANOMOTOR_LOCATION As Integer = -1
        Public EEPROM_PANOMOTOR_STEPSPERREV As Integer = -1
        Public EEPROM_PANOMOTOR_SETTLETIME As Integer = -1
        Public EEPROM_PANOMOTOR_TOTPHOTOS As Integer = -1
        Public EEPROM_PANOMOTOR_TOTALDEGREES As Integer = -1
        Public EEPROM_PANOMOTOR_SPEED As Integer = -1
        Public EEPROM_PANOMOTOR_DIR As Integer = -1

        Public EEPROM_MOTORJOG_LOCATION As Integer = -1
        Public EEPROM_MOTORJOG_BSTEPSPERJOG As Integer = -1
        Public EEPROM_MOTORJOG_LSTEPSPERJOG As Integer = -1
        Public EEPROM_MOTORJOG_STEPSPERSEC As Integer = -1

        Public EEPROM_FIREWORKS_BULB As Integer = -1
        Public EEPROM_FIREWORKS_TRIGVAL As Integer = -1
        Public EEPROM_FIREWORKS_NUMTRIG As Integer = -1

        Public EEPROM_FLASH_LOOP_COUNT As Integer = -1
        Public EEPROM_FLASH_RECYCLE_TIME As Integer = -1

        Public EEPROM_ROLLERCOASTER_TRIGGER_VAL As Integer = -1
        Public EEPROM_ROLLERCOASTER_TRIGGER_TYPE As Integer = -1
        Public EEPROM_ROLLERCOASTER_RESET_TIME As Integer = -1
        Public EEPROM_ROLLERCOASTER_PREFOCUS As Integer = -1
        Public EEPROM_NUMBER_SHOTS As Integer = -1
        Public EEPROM_TIMEBETWEEN_SHOTS As Integer = -1

        'general eeprom preset values
        Public EEPROM_GENERAL_LCD_BACKLIGHT As Integer = -1
        Public EEPROM_GENERAL_STARTUP_MODE As Integer = -1
        Public EEPROM_GENERAL_SHUTTER_LAG As Integer = -1
        Public EEPROM_SIZE_PREVIOUS As Integer = -1
        Public EEPROM_GENERAL_PRESET_GROUP As Integer = -1
        Public EEPROM_SIZE As Integer = -1

        ''' <summary>
        ''' Set to True by the constructor for each listed menu code; the allocation pass then gives
        ''' addresses only to the blocks whose flag is set.
        ''' </summary>
        Public USE_ADVANCEDMENU As Boolean = False
        Public USE_PROJECTILEMENU As Boolean = False
        Public USE_GRAVITYMENU As Boolean = False
        Public USE_VALVEMENU As Boolean = False
        Public USE_INTERVALOMETERMENU As Boolean = False
        Public USE_IRREMOTEMENU As Boolean = False
        Public USE_STACKERMENU As Boolean = False
        Public USE_PANORAMAMENU As Boolean = False
        Public USE_JOGMENU As Boolean = False
        Public USE_FIREWORKSMENU As Boolean = False
        Public USE_FLASH_TEST_MENU As Boolean = False
        Public USE_ROLLERCOASTERMENU As Boolean = False
        Public USE_DONGLEMENU As Boolean = False

        ''' <summary>
        ''' Position of each menu in the constructor's list, counted from 0 by a counter separate
        ''' from the EEPROM one. A MENU_ value can therefore equal an EEPROM_ address: the first
        ''' menu listed and EEPROM_ACTIVE_MENU are both 0.
        ''' </summary>
        Public MENU_ADVANCED_SENSOR As Integer = -1
        Public MENU_PROJECTILE As Integer = -1
        Public MENU_GRAVITY As Integer = -1
        Public MENU_VALVE As Integer = -1
        Public MENU_INTERVALOMETER As Integer = -1
        Public MENU_STACKER As Integer = -1
        Public MENU_PANORAMA As Integer = -1
        Public MENU_JOG As Integer = -1
        Public MENU_FIREWORKS As Integer = -1
        Public MENU_FLASH_TEST As Integer = -1
        Public MENU_ROLLERCOASTER As Integer = -1
        Public MENU_DONGLE As Integer = -1
        Public MENU_GENERAL_SETTINGS As Integer = -1

        ''' <summary>
        ''' Next free numbers for the two counters. They are private, so GetFields leaves them out
        ''' of the name lookups.
        ''' </summary>
        Private NextEEPromAddress As Integer = 0
        Private NextMenuAddress As Integer = 0


        ''' <summary>
        ''' Runs as a field initializer, before the constructor body, and holds only public fields.
        ''' The USE_ flags are among them, so GetName and GetAddress look at those as well.
        ''' </summary>
        Private fields() As FieldInfo = Me.GetType.GetFields
        ''' <summary>
        ''' Returns the current counter and then advances it, so the first call yields 0 and no
        ''' number is handed out twice within one instance.
        ''' </summary>
        Private Function GetEEPromAddress() As Integer
            GetEEPromAddress = NextEEPromAddress
            NextEEPromAddress += 1
        End Function
        Private Function GetMenuAddress() As Integer
            GetMenuAddress = NextMenuAddress
            NextMenuAddress += 1
        End Function

        ''' <summary>
        ''' Takes the menu codes in the controller's order. Example: codes 00 and 99 give
        ''' MENU_ADVANCED_SENSOR 0 and MENU_GENERAL_SETTINGS 1, then EEPROM_ACTIVE_MENU 0, the
        ''' fourteen advanced settings 1 to 14, the general block 15 to 19 and EEPROM_SIZE 20.
        ''' </summary>
        Public Sub New(ByVal advmenus As List(Of MenuNumbers))
            ' A repeated code sets the same flag again and overwrites its MENU_ field with a later
            ' number. A code with no Case is skipped without using up a number.
            For Each menu As MenuNumbers In advmenus
                Select Case menu
                    Case MenuNumbers.MENU_ADVANCED
                        USE_ADVANCEDMENU = True
                        MENU_ADVANCED_SENSOR = GetMenuAddress()
                    Case MenuNumbers.MENU_DONGLE
                        USE_DONGLEMENU = True
                        MENU_DONGLE = GetMenuAddress()
                    Case MenuNumbers.MENU_FIREWORKS
                        USE_FIREWORKSMENU = True
                        MENU_FIREWORKS = GetMenuAddress()
                    Case MenuNumbers.MENU_FLASHTEST
                        USE_FLASH_TEST_MENU = True
                        MENU_FLASH_TEST = GetMenuAddress()
                    Case MenuNumbers.MENU_GRAVITY
                        USE_GRAVITYMENU = True
                        MENU_GRAVITY = GetMenuAddress()
                    Case MenuNumbers.MENU_INTERVALOMETER
                        USE_INTERVALOMETERMENU = True
                        MENU_INTERVALOMETER = GetMenuAddress()
                    Case MenuNumbers.MENU_JOG
                        USE_JOGMENU = True
                        MENU_JOG = GetMenuAddress()
                    Case MenuNumbers.MENU_PANORAMA
                        USE_PANORAMAMENU = True
                        MENU_PANORAMA = GetMenuAddress()
                    Case MenuNumbers.MENU_PROJECTILE
                        USE_PROJECTILEMENU = True
                        MENU_PROJECTILE = GetMenuAddress()
                    Case MenuNumbers.MENU_ROLLERCOASTER
                        USE_ROLLERCOASTERMENU = True
                        MENU_ROLLERCOASTER = GetMenuAddress()
                    Case MenuNumbers.MENU_SETTINGS
                        MENU_GENERAL_SETTINGS = GetMenuAddress()
                    Case MenuNumbers.MENU_STACKER
                        USE_STACKERMENU = True
                        MENU_STACKER = GetMenuAddress()
                    Case MenuNumbers.MENU_VALVE
                        USE_VALVEMENU = True
                        MENU_VALVE = GetMenuAddress()
                End Select
            Next

            ' EEPROM_ACTIVE_MENU always gets address 0. The blocks below follow this fixed
            ' sequence, not the order of the list, so inserting or moving a setting here shifts
            ' every address that comes after it.
            EEPROM_ACTIVE_MENU = GetEEPromAddress()
            If USE_ADVANCEDMENU Then
                EEPROM_ADV_DEVICE_TRIG_SENSOR1 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_TRIG_SENSOR2 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_DELAY1 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_DELAY2 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_CYCLE1 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_CYCLE2 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_PREFOCUS1 = GetEEPromAddress()
                EEPROM_ADV_DEVICE_PREFOCUS2 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_LOW_HIGH_THRESH1 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_LOW_HIGH_THRESH2 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_TRIG_VAL1 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_TRIG_VAL2 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_POWER1 = GetEEPromAddress()
                EEPROM_ADV_SENSOR_POWER2 = GetEEPromAddress()
            End If

            If USE_PROJECTILEMENU Then
                EEPROM_PROJECTILE_SENSOR_DISTANCE = GetEEPromAddress()
                EEPROM_PROJECTILE_SENSOR_LOW_HIGH = GetEEPromAddress()
                EEPROM_PROJECTILE_INCH_CM = GetEEPromAddress()
            End If

            If USE_GRAVITYMENU Then
                EEPROM_GRAVITY_SENSOR_DISTANCE = GetEEPromAddress()
                EEPROM_GRAVITY_INCH_CM = GetEEPromAddress()
            End If

            If USE_VALVEMENU Then
                EEPROM_VALVE_NUM_VALVES = GetEEPromAddress()
                EEPROM_VALVE_FLASH_DELAY_BASE = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP1_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP1_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP2_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP2_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP3_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V1_DROP3_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP1_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP1_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP2_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP2_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP3_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V2_DROP3_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP1_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP1_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP2_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP2_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP3_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V3_DROP3_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP1_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP1_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP2_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP2_SIZE = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP3_DELAY = GetEEPromAddress()
                EEPROM_VALVE_V4_DROP3_SIZE = GetEEPromAddress()
                EEPROM_VALVE_FLASH_DELAY = GetEEPromAddress()
                EEPROM_VALVE_FLASH_INCREMENT = GetEEPromAddress()
                EEPROM_VALVE_SEC_BETWEEN_SHOTS = GetEEPromAddress()
                EEPROM_VALVE_NUM_SHOTS = GetEEPromAddress()
                EEPROM_VALVE_REPEAT_SHOTS = GetEEPromAddress()
                EEPROM_VALVE_FLASH1_PORT = GetEEPromAddress()
                EEPROM_VALVE_PREFOCUS = GetEEPromAddress()
            End If

            If USE_INTERVALOMETERMENU Then
                EEPROM_INTERVALOMETER_DELAY_SEC = GetEEPromAddress()
                EEPROM_INTERVALOMETER_DELAY_MIN = GetEEPromAddress()
                EEPROM_INTERVALOMETER_DELAY_HOUR = GetEEPromAddress()
                EEPROM_INTERVALOMETER_SEC = GetEEPromAddress()
                EEPROM_INTERVALOMETER_MIN = GetEEPromAddress()
                EEPROM_INTERVALOMETER_HOUR = GetEEPromAddress()
                EEPROM_INTERVALOMETER_SHOTS = GetEEPromAddress()
                EEPROM_INTERVALOMETER_BULB = GetEEPromAddress()
                EEPROM_INTERVALOMETER_HDRSTOPS = GetEEPromAddress()
                EEPROM_INTERVALOMETER_MIRRORLOCKUP = GetEEPromAddress()
            End If

            If USE_IRREMOTEMENU Then
                EEPROM_DEVICE1_TYPE = GetEEPromAddress()
                EEPROM_DEVICE2_TYPE = GetEEPromAddress()
            End If

            If USE_STACKERMENU Then
                EEPROM_STACKERMOTOR_LOCATION = GetEEPromAddress()
                EEPROM_STACKERMOTOR_UNITS = GetEEPromAddress()
                EEPROM_STACKERMOTOR_SPEED = GetEEPromAddress()
                EEPROM_STACKERMOTOR_DIR = GetEEPromAddress()
                EEPROM_STACKERMOTOR_TOTPHOTOS = GetEEPromAddress()
                EEPROM_STACKERMOTOR_SETTLETIME = GetEEPromAddress()
                EEPROM_STACKERMOTOR_STEPSPERUNIT = GetEEPromAddress()
                EEPROM_STACKERMOTOR_DISTANCE = GetEEPromAddress()
            End If

            If USE_PANORAMAMENU Then
                EEPROM_PANOMOTOR_LOCATION = GetEEPromAddress()
                EEPROM_PANOMOTOR_STEPSPERREV = GetEEPromAddress()
                EEPROM_PANOMOTOR_SETTLETIME = GetEEPromAddress()
                EEPROM_PANOMOTOR_TOTPHOTOS = GetEEPromAddress()
                EEPROM_PANOMOTOR_TOTALDEGREES = GetEEPromAddress()
                EEPROM_PANOMOTOR_SPEED = GetEEPromAddress()
                EEPROM_PANOMOTOR_DIR = GetEEPromAddress()
            End If

            If USE_JOGMENU Then
                EEPROM_MOTORJOG_LOCATION = GetEEPromAddress()
                EEPROM_MOTORJOG_BSTEPSPERJOG = GetEEPromAddress()
                EEPROM_MOTORJOG_LSTEPSPERJOG = GetEEPromAddress()
                EEPROM_MOTORJOG_STEPSPERSEC = GetEEPromAddress()
            End If

            If USE_FIREWORKSMENU Then
                EEPROM_FIREWORKS_BULB = GetEEPromAddress()
                EEPROM_FIREWORKS_TRIGVAL = GetEEPromAddress()
                EEPROM_FIREWORKS_NUMTRIG = GetEEPromAddress()
            End If

            If USE_FLASH_TEST_MENU Then
                EEPROM_FLASH_LOOP_COUNT = GetEEPromAddress()
                EEPROM_FLASH_RECYCLE_TIME = GetEEPromAddress()
            End If

            If USE_ROLLERCOASTERMENU Then
                EEPROM_ROLLERCOASTER_TRIGGER_VAL = GetEEPromAddress()
                EEPROM_ROLLERCOASTER_TRIGGER_TYPE = GetEEPromAddress()
                EEPROM_ROLLERCOASTER_RESET_TIME = GetEEPromAddress()
                EEPROM_ROLLERCOASTER_PREFOCUS = GetEEPromAddress()
                EEPROM_NUMBER_SHOTS = GetEEPromAddress()
                EEPROM_TIMEBETWEEN_SHOTS = GetEEPromAddress()
            End If

            If USE_DONGLEMENU Then

            End If

            ' The general block is allocated whatever the list holds, after all menu blocks.
            ' EEPROM_SIZE takes the last number, so it equals the count of addresses before it:
            ' with an empty list ACTIVE_MENU is 0, the five general settings are 1 to 5 and
            ' EEPROM_SIZE is 6.
            EEPROM_GENERAL_LCD_BACKLIGHT = GetEEPromAddress()
            EEPROM_GENERAL_STARTUP_MODE = GetEEPromAddress()
            EEPROM_GENERAL_SHUTTER_LAG = GetEEPromAddress()
            EEPROM_SIZE_PREVIOUS = GetEEPromAddress()
            EEPROM_GENERAL_PRESET_GROUP = GetEEPromAddress()
            EEPROM_SIZE = GetEEPromAddress()
        End Sub

        ''' <summary>
        ''' Finds a public field by name, ignoring case, so eeprom_size matches EEPROM_SIZE, and
        ''' returns its current value. -2 means no field has that name; -1 means the field exists
        ''' but was not allocated.
        ''' </summary>
        Public Function GetAddress(ByVal VarName As String) As Integer
            For Each f As FieldInfo In fields
                If f.Name.ToLower = VarName.ToLower Then
                    Return f.GetValue(Me)
                End If
            Next
            Return -2
        End Function

        ''' <summary>
        ''' Reverse lookup used for incoming S lines. It returns the name of the first field, in
        ''' GetFields order, whose value equals Nr, or an empty string when none does. Because MENU_
        ''' and EEPROM_ numbers overlap at small values, a number held by several fields yields only
        ''' the first of them.
        ''' </summary>
        Public Function GetName(ByVal Nr As Integer) As String
            For Each f As FieldInfo In fields
                If f.GetValue(Me) = Nr Then
                    Return f.Name
                End If
            Next
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Address table built from the last good G reply. It is Nothing until GetAdvMenus succeeds and
    ''' is replaced on each later success; Send_SetEEpromValue throws while it is Nothing.
    ''' </summary>
    Private Shared EEProm As CameraAxe_EEpromAddress

    Public Class EEPromData_Struct
        Public _Tag As String
        Public _Value As String
        Public Sub New(ByVal Tag As String, ByVal Value As String)
            _Tag = Tag
            _Value = Value
        End Sub
    End Class

    Public Enum DebugLevel_Enum
        always = 0
        warning = 1
        failure = 2
    End Enum
    ''' <summary>
    ''' Two-character menu codes from the last G reply, in reply order. Each GetAdvMenus call clears
    ''' it first, so a failed attempt leaves it empty, and SetOnline then switches every menu
    ''' control off.
    ''' </summary>
    Public Shared AdvMenus As New List(Of String)
    ''' <summary>
    ''' Last complete line seen by the receive code, with its CR put back on the end. SendData
    ''' clears it before sending and polls it for the reply, while RXData overwrites it from its own
    ''' thread.
    ''' </summary>
    Private Shared AnswerString As String = ""
    ''' <summary>
    ''' Bytes of the line being received, up to the CR but not including it.
    ''' </summary>
    Private Shared RS232Buffer As String = ""
    ''' <summary>
    ''' Stop handshake with RXData. close sets it True, and RXData sets it back to False as it
    ''' leaves its loop, which is the signal close waits for.
    ''' </summary>
    Private Shared Stopthread As Boolean = False
    Public Shared ArduinoSettings As Arduino.CompileSettingsStruct = Nothing
    ''' <summary>
    ''' Replaced by InitCom on each connect; SendData and RXData both use whichever instance is
    ''' current.
    ''' </summary>
    Private Shared WithEvents myComPort As SerialPort
    ''' <summary>
    ''' Raised with the setting's field name and the value text from an S line. It is raised on the
    ''' thread that parsed the line, not the form's thread, so handlers that touch controls must
    ''' marshal to the form.
    ''' </summary>
    Public Shared Event GotNewValue(ByVal name As String, ByVal datas As String)
    ''' <summary>
    ''' Opened in append mode when the class is first used and flushed after every line, so the log
    ''' keeps everything written before a crash. The receive thread and the form's thread both write
    ''' to it, one line at a time.
    ''' </summary>
    Private Shared MyFile As New System.IO.StreamWriter(Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "log.txt", True)
    ''' <summary>
    ''' Form that SetOnline updates through Invoke. It must be assigned, with its handle created,
    ''' before InitCom or close run, because both end in SetOnline.
    ''' </summary>
    Public Shared targetform As Form1

    ''' <summary>
    ''' Prefixes each line with the current time, both in the debug output and in the log file.
    ''' </summary>
    Public Shared Sub WritedebugData(ByVal text As String, ByVal debuglevel As DebugLevel_Enum)
        Debug.Print(Now.ToString & " " & text)
        SyncLock MyFile
            MyFile.WriteLine(Now.ToString & " " & text)
            MyFile.Flush()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns the ports the system reports, with the configured comport added at the end when it
    ''' is missing, so a saved port stays selectable while unplugged. Example: COM1 and COM3 present
    ''' and COM5 configured give COM1, COM3, COM5.
    ''' </summary>
    Public Shared Function GetPortlist() As String()
        Dim portnames As String() = SerialPort.GetPortNames()
        For Each x As String In portnames
            If x = ArduinoSettings.comport Then Return portnames
        Next
        ' With no ports at all the upper bound is -1, so the array grows to a single element that
        ' holds the configured port.
        ReDim Preserve portnames(portnames.GetUpperBound(0) + 1)
        portnames(portnames.GetUpperBound(0)) = ArduinoSettings.comport
        Return portnames
    End Function

    ''' <summary>
    ''' Connects to Comport and reads the menu list. Returns 0 when online, -1 for an empty port
    ''' name, -2 when opening or setup throws, and -10 or -20 from the last GetAdvMenus attempt.
    ''' </summary>
    Public Shared Function InitCom(ByVal Comport As String) As Integer
        Dim result As Integer
        If Comport = "" Then
            WritedebugData("unknown comport", DebugLevel_Enum.failure)
            Return -1
        End If
        Try
            RS232Buffer = ""
            AnswerString = ""
            ' Stops any previous receive thread and closes the old port first, so an earlier
            ' thread does not keep reading while the new port opens.
            close()
            myComPort = New SerialPort(Comport)
            With myComPort
                ' 115200 baud, 8 data bits, no parity and one stop bit. The 5 s ReadTimeout is
                ' what wakes an idle RXData so it can recheck Stopthread.
                .BaudRate = 115200
                .DataBits = 8
                .StopBits = StopBits.One
                .Parity = Parity.None
                .ReadTimeout = 5000
                .Open()
            End With
            AnswerString = ""
            ' Sent before the receive thread runs, so no reply can reach AnswerString, and the
            ' call returns after its full 150 ms timeout.
            SendData("aaa", False)

            RS232Buffer = ""
            AnswerString = ""
            ' close leaves Stopthread True when no thread was running to reset it. It is cleared
            ' here before the new thread starts; otherwise RXData would exit at once.
            Stopthread = False
            RXThread = New Thread(AddressOf RXData)
            RXThread.Start()
            Dim myStopwatch As New Stopwatch
            myStopwatch.Start()
            ' Each GetAdvMenus attempt waits up to 150 ms for the G reply, so this retries for
            ' about 3 s. On timeout, result keeps the last code: -10 for no answer, -20 for a
            ' wrong answer, and the form stays offline.
            Do Until myStopwatch.ElapsedMilliseconds > 3000
                result = GetAdvMenus()
                Application.DoEvents()
                If result = 0 Then Exit Do
            Loop
            ' When result is 0, EEProm has just been built, which SetOnline needs for its lookups.
            ' On failure SetOnline only switches the controls off.
            SetOnline(result = 0)
            Return result
        Catch ex As Exception
            WritedebugData(ex.ToString, DebugLevel_Enum.failure)
            SetOnline(False)
            Return -2
        End Try
    End Function
    ''' <summary>
    ''' Thread running RXData. It is Nothing while disconnected, and close uses that to skip its
    ''' wait.
    ''' </summary>
    Private Shared RXThread As Thread
    ''' <summary>
    ''' Receive loop for the connection. It assembles bytes into lines ended by CR, stores each line
    ''' in AnswerString for SendData, and turns S lines into GotNewValue events. It runs until
    ''' Stopthread is set and then clears the flag so close knows it has ended.
    ''' </summary>
    Private Shared Sub RXData()
        While Not Stopthread
            Try
                ' ReadTimeout is 5000 ms, so with no traffic this throws every 5 s, and the partial
                ' line is kept. ReadByte on a closed or unplugged port also throws, as does a line
                ' that arrives before the address table exists: the partial line is dropped and
                ' the thread waits a little before the loop rechecks Stopthread.
                Dim Data As Byte = myComPort.ReadByte

                ' At CR the buffer is trimmed, which also drops an LF left at its start by a CR LF
                ' pair. The CR is put back on AnswerString so SendData can tell a complete line
                ' from an empty one.
                If Data = 13 Then 'CR, end of line marker
                    RS232Buffer = RS232Buffer.Trim
                    AnswerString = RS232Buffer & Chr(Data)
                    WritedebugData("in: " & RS232Buffer & "", DebugLevel_Enum.always)
                    ' An S line reports a value as S, then the address, a space and the value.
                    ' Example: S15 200 with the table from codes 00 and 99 gives
                    ' EEPROM_GENERAL_LCD_BACKLIGHT and 200. A reply equal to a sent S command,
                    ' which SendData waits for, also starts with S, so it raises the event too.
                    If AnswerString.StartsWith("S") Then
                        If AnswerString.Length = 1 Then
                            WritedebugData("datas to short " & AnswerString, DebugLevel_Enum.failure)
                            RS232Buffer = ""
                            Continue While
                        End If
                        ' Splits on single spaces, so exactly one space must separate address and
                        ' value. Two spaces or a third part give a length other than 2, and the
                        ' line is logged and dropped.
                        Dim temp() As String = AnswerString.Trim.Substring(1).Split(" ")

                        If temp.Length <> 2 Then
                            RS232Buffer = ""
                            WritedebugData("wrong data " & AnswerString, DebugLevel_Enum.failure)
                            Continue While
                        End If
                        ' temp(0) is text and is converted to a number when it is passed to
                        ' GetName. A non-numeric address throws, and the general Catch drops the
                        ' line. Event handlers run here, on this thread, before the next byte is
                        ' read.
                        Dim NewEvent As String = EEProm.GetName(temp(0))
                        If NewEvent = "" Then
                            WritedebugData("unknown value address recieved " & temp(0), DebugLevel_Enum.failure)
                        Else
                            RaiseEvent GotNewValue(NewEvent, temp(1))
                        End If
                    End If

                    RS232Buffer = ""
                Else
                    RS232Buffer &= Chr(Data)
                End If
                Thread.Sleep(0)
            Catch ex As TimeoutException
            Catch ex As Exception
                RS232Buffer = ""
                Thread.Sleep(100)
            End Try
        End While
        Stopthread = False
    End Sub
    ''' <summary>
    ''' Parses bytes with the same rules as RXData, draining every byte that is buffered when it
    ''' runs. On a malformed S line it returns at once and leaves any later bytes in the port.
    ''' </summary>
    Private Shared Sub myComPort_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs)
        Try
            While myComPort.BytesToRead > 0
                Dim Data As Byte = myComPort.ReadByte
                If Data = 13 Then 'CR, end of line marker
                    RS232Buffer = RS232Buffer.Trim
                    AnswerString = RS232Buffer & Chr(Data)
                    WritedebugData("in: " & RS232Buffer & "", DebugLevel_Enum.always)
                    If AnswerString.StartsWith("S") Then
                        If AnswerString.Length = 1 Then
                            WritedebugData("datas to short " & AnswerString, DebugLevel_Enum.failure)
                            RS232Buffer = ""
                            Return
                        End If
                        Dim temp() As String = AnswerString.Trim.Substring(1).Split(" ")

                        If temp.Length <> 2 Then
                            RS232Buffer = ""
                            WritedebugData("wrong data " & AnswerString, DebugLevel_Enum.failure)
                            Return
                        End If
                        Dim NewEvent As String = EEProm.GetName(temp(0))
                        If NewEvent = "" Then
                            WritedebugData("unknown value address recieved " & temp(0), DebugLevel_Enum.failure)

                        Else
                            RaiseEvent GotNewValue(NewEvent, temp(1))

                        End If
                    End If

                    RS232Buffer = ""
                Else
                    RS232Buffer &= Chr(Data)
                End If
                Application.DoEvents()
            End While
        Catch ex As TimeoutException

        Catch ex As Exception
            WritedebugData(ex.ToString, DebugLevel_Enum.failure)
            RS232Buffer = ""
        End Try
    End Sub

    ''' <summary>
    ''' Updates the form for the connection state: the title gets an offline marker, Button3 follows
    ''' online, and each menu control on the tabs is switched on or off. Every change to a control
    ''' goes through Invoke.
    ''' </summary>
    Public Shared Sub SetOnline(ByVal online As Boolean)
        If online Then
            targetform.Invoke(Sub()
                                  targetform.Text = "CameraAxe Remote " & My.Application.Info.Version.ToString
                              End Sub)
        Else
            targetform.Invoke(Sub()
                                  targetform.Text = "CameraAxe Remote " & My.Application.Info.Version.ToString & " !!! offline !!!"
                              End Sub)
        End If
        targetform.Invoke(Sub()
                              targetform.Button3.Enabled = online
                          End Sub)

        For Each menutab As TabPage In targetform.MenuTab.TabPages
            If Not (menutab Is Nothing) Then
                ' For Each casts every control on a tab page to menu_base, so any other control
                ' type on those pages makes the cast throw.
                For Each Ctrl As menu_base In menutab.Controls
                    If Not online Then targetform.Invoke(Sub() Ctrl.SetOnline(False))
                    If online Then
                        Dim found As Boolean = False
                        ' A control is switched on when AdvMenus holds at least one code and the
                        ' field named by its Tag has an address of 0 or more. A Tag naming no
                        ' field gives -2, and one for a menu the controller did not report gives
                        ' -1; both leave found False and switch the control off.
                        For Each name As String In AdvMenus
                            If EEProm.GetAddress(Ctrl.Tag) > -1 Then
                                targetform.Invoke(Sub() Ctrl.SetOnline(True))
                                found = True
                                Exit For
                            End If
                        Next
                        If Not found Then targetform.Invoke(Sub() Ctrl.SetOnline(False))
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Tells the controller which menu to show by storing the number held by the field TagName into
    ''' the EEPROM_ACTIVE_MENU setting. Example: with MENU_VALVE at 2, ActivateMenu("MENU_VALVE")
    ''' sends S0 2. GetAddress gives -2 for an unknown name, and that -2 is sent as the value.
    ''' </summary>
    Public Shared Sub ActivateMenu(ByVal TagName As String)
        Dim Addr As Integer = EEProm.GetAddress(TagName)
        Send_SetEEpromValue("EEPROM_ACTIVE_MENU", Addr)
    End Sub
    ''' <summary>
    ''' Asks the controller for its menu list and rebuilds EEProm from it. Returns 0 on success, -10
    ''' when no complete line arrived within SendData's 150 ms, and -20 when the line does not start
    ''' with G.
    ''' </summary>
    Private Shared Function GetAdvMenus() As Integer
        AdvMenus.Clear()
        SendData("G", False)
        If AnswerString = "" Then Return -10
        If AnswerString.StartsWith("G") = False Then
            WritedebugData("Connected device doesn't support the required remote control service", DebugLevel_Enum.failure)
            Return -20
        End If
        ' Each code is two digits after the G. Example: G000399 plus CR leaves 000399 and the CR,
        ' seven characters, so pos runs 0, 2, 4, the odd trailing CR is never read, and the codes
        ' are 00, 03 and 99. A pair that is not a number throws on conversion, and InitCom then
        ' returns -2.
        Dim menustring As String = AnswerString.Substring(1)
        Dim menulist As New List(Of CameraAxe_EEpromAddress.MenuNumbers)
        For pos As Integer = 0 To menustring.Length - 2 Step 2
            AdvMenus.Add(menustring.Substring(pos, 2))
            menulist.Add(menustring.Substring(pos, 2))
        Next
        ' The table is replaced only after a G reply has been parsed; the -10 and -20 returns
        ' leave the previous table in place.
        EEProm = New CameraAxe_EEpromAddress(menulist)
        Return 0
    End Function
    ''' <summary>
    ''' Stops the receive thread, closes the port and marks the form offline. It also runs when
    ''' nothing is open, because the port and thread checks skip their steps.
    ''' </summary>
    Public Shared Sub close()
        Stopthread = True
        Dim stopwatch As New Stopwatch
        stopwatch.Start()
        ' Closing first makes a blocked ReadByte in RXData throw. Its Catch sleeps 100 ms, the
        ' loop then sees Stopthread, and the thread clears the flag on its way out.
        If Not myComPort Is Nothing Then If myComPort.IsOpen Then myComPort.Close()
        If RXThread IsNot Nothing Then
            ' Pumps messages while waiting up to 200 ms for that handshake, then aborts the
            ' thread.
            Do While Stopthread
                Application.DoEvents()
                If stopwatch.ElapsedMilliseconds > 200 Then
                    RXThread.Abort()
                    Exit Do
                End If
            Loop
        End If
        RXThread = Nothing
        SetOnline(False)
    End Sub

    ''' <summary>
    ''' Looks up the address of setting VarName, sends S, the address, a space and the value, and
    ''' waits for the same line back. Example: with EEPROM_SIZE_PREVIOUS at 18, value 5 sends S18 5.
    ''' Throws when no table exists yet or when the setting is unknown (-2) or not allocated (-1); a
    ''' missing echo is not reported to the caller.
    ''' </summary>
    Public Shared Sub Send_SetEEpromValue(ByVal VarName As String, ByVal value As Integer)
        If EEProm Is Nothing Then Throw New Exception("unknown eeprom configuration")
        Dim EEPromAddress As Integer = EEProm.GetAddress(VarName)
        If EEPromAddress < 0 Then Throw New Exception("unknown eeprom value " & VarName)
        SendData("S" & EEPromAddress & " " & value)
    End Sub

    ''' <summary>
    ''' Sends datas with a CR and busy-waits for a reply in AnswerString, which the receive thread
    ''' fills. Without checkvalue, any complete line ends the wait; with it, the reply must equal
    ''' the sent text including the CR. Errors are logged rather than thrown, so callers learn the
    ''' outcome only from AnswerString.
    ''' </summary>
    Public Shared Sub SendData(ByVal datas As String, Optional ByVal checkvalue As Boolean = True, Optional ByVal timeout As Integer = 150)
        Try
            Dim alldatas As String = datas & ControlChars.Cr
            AnswerString = ""
            ' Waits for earlier output to leave the driver buffer, so the reply timing starts from
            ' this command.
            Do While myComPort.BytesToWrite > 0
                Application.DoEvents()
            Loop
            myComPort.Write(alldatas)
            Dim swatch As New Stopwatch
            swatch.Start()
            ' AndAlso binds tighter than OrElse, so this reads as (no check and a complete line)
            ' or (check and an exact echo) or timeout reached.
            Do Until Not checkvalue AndAlso AnswerString.IndexOf(ControlChars.Cr) > -1 OrElse checkvalue AndAlso AnswerString = alldatas OrElse swatch.ElapsedMilliseconds >= timeout
            Loop
            ' A partial or missing line becomes an empty string. After a timeout with checkvalue
            ' set, a different complete line stays in AnswerString.
            If AnswerString.IndexOf(ControlChars.Cr) < 0 Then AnswerString = ""
            WritedebugData("send time for cmd " & datas & " " & swatch.ElapsedMilliseconds & "ms", DebugLevel_Enum.warning)
        Catch ex As Exception
            WritedebugData(ex.ToString, DebugLevel_Enum.failure)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the controller firmware from the .ino sources with the AVR toolchain under
    ''' Settings.arduino_dir and uploads it. Compile runs TranslateINO, DeleteOldFiles and cacompile
    ''' in that order, and Upload then checks the hex size and runs avrdude. Each tool is started
    ''' through RunCMD, which adds the tool's output to logdata for WriteCMDLogfile.
    ''' </summary>
    Public Class Arduino
        ''' <summary>
        ''' Paths and target details for a build. mcu and fclk go to the compiler as -mmcu and
        ''' F_CPU, tempname names the merged sketch in builddir along with its .o, .elf and .hex,
        ''' and maxflashsize is the limit Upload checks.
        ''' </summary>
        Public Structure CompileSettingsStruct
            Public arduino_dir As String
            Public mcu As String
            Public fclk As String
            Public builddir As String
            Public sourcedir As String
            Public tempname As String
            Public comport As String
            Public maxflashsize As Integer
            ''' <summary>
            ''' Each entry decides whether TranslateINO turns on a #define line naming its Tag or
            ''' comments it out.
            ''' </summary>
            Public uselist As List(Of UseList)
        End Structure
        Public Settings As CompileSettingsStruct
        ''' <summary>
        ''' Text log of the last cacompile run. It is reset at the start of that run, and RunCMD
        ''' appends each tool's output.
        ''' </summary>
        Private logdata As String = ""
        Public Structure UseList
            Public Tag As String
            Public use As Boolean
        End Structure
        ''' <summary>
        ''' Output of the running tool. proc_DataReceived fills it on pool threads under
        ''' cmdtextLock, and RunCMD reads it after the process exits.
        ''' </summary>
        Private cmdtext As String = ""
        Private ReadOnly cmdtextLock As New Object

        ''' <summary>
        ''' Writes the built hex to the controller with avrdude over Settings.comport. Returns False
        ''' when the hex is missing or too big, or when avrdude exits with a non-zero code.
        ''' </summary>
        Public Function Upload() As Boolean
            Dim size As Integer = GetFlashSize()
            ' GetFlashSize returns Integer.MaxValue when the hex is missing or the avr-size output
            ' cannot be read, so those cases also stop here.
            If size > Settings.maxflashsize Then
                MsgBox("program doesn't fit into controller because it has " & size & "bytes but only " & Settings.maxflashsize & "bytes are available")
                Return False
            End If
            Dim datas As String = ""
            ' Uses the avrdude and config under hardware/tools/avr when that config exists, and
            ' otherwise the pair placed directly in hardware/tools.
            Dim AvrDudeConf As String = Settings.arduino_dir & "/hardware/tools/avr/etc/avrdude.conf"
            Dim AvrDude As String = Settings.arduino_dir & "/hardware/tools/avr/bin/avrdude"
            If System.IO.File.Exists(AvrDudeConf) = False Then
                AvrDudeConf = Settings.arduino_dir & "/hardware/tools/avrdude.conf"
                AvrDude = Settings.arduino_dir & "/hardware/tools/avrdude"
            End If
            ' -C gives the config and four -v raise the verbosity written to the log. -p names the
            ' part, -c arduino is the programmer on -P port at 57600 baud, -D skips the chip
            ' erase, and -U writes the Intel hex file to flash.
            datas &= "-C""" & AvrDudeConf & """"
            datas &= " -v -v -v -v"
            datas &= " -p" & Settings.mcu
            datas &= " -carduino -P" & Settings.comport
            datas &= " -b57600 -D"
            datas &= " -Uflash:w:""" & Settings.builddir & "/" & Settings.tempname & ".hex"":i"
            Dim myStopwatch As New Stopwatch
            myStopwatch.Start()
            If RunCMD(AvrDude, datas) = 0 Then
                WritedebugData("uploaded in " & myStopwatch.ElapsedMilliseconds & "ms", DebugLevel_Enum.always)
                Return True
            Else
                WritedebugData("uploaded failed", DebugLevel_Enum.failure)
            End If
            Return False
        End Function
        ''' <summary>
        ''' Replaces filename with the contents of logdata and returns True; an I/O error surfaces
        ''' as an exception.
        ''' </summary>
        Public Function WriteCMDLogfile(ByVal filename As String) As Boolean
            If System.IO.File.Exists(filename) Then
                System.IO.File.Delete(filename)
            End If
            Dim myfile As New System.IO.StreamWriter(filename)
            myfile.Write(logdata)
            myfile.Close()
            Return True
        End Function

        Public Sub DoWork()

        End Sub
        ''' <summary>
        ''' Checks the folders, then runs TranslateINO, DeleteOldFiles and cacompile. Success is
        ''' judged by the hex file; DeleteOldFiles removes the previous hex first, so a hex present
        ''' at the end came from this run.
        ''' </summary>
        Public Function Compile() As Boolean

            ' builddir is created before the other checks, even when one of them then fails.
            If System.IO.Directory.Exists(Settings.builddir) = False Then System.IO.Directory.CreateDirectory(Settings.builddir)

            If System.IO.Directory.Exists(Settings.arduino_dir) = False Then
                MsgBox("Please check that your arduino directory is correct")
                Return False
            End If
            If System.IO.Directory.Exists(Settings.sourcedir) = False Then
                MsgBox("Please check that the path to the Cameraaxe source files is ok")
                Return False
            End If
            TranslateINO(Settings.sourcedir)
            DeleteOldFiles()
            cacompile()
            Return System.IO.File.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".hex")
        End Function
        ''' <summary>
        ''' Merges all .ino files in sourcepath into one source file named tempname in builddir.
        ''' Each file starts with a #line directive naming it, USE switches are set from
        ''' Settings.uselist, and prototypes for top-level functions are inserted after the first
        ''' run of #include lines.
        ''' </summary>
        Private Function TranslateINO(ByVal sourcepath As String) As Boolean
            Dim tempdata As New List(Of String)
            For Each infile As String In System.IO.Directory.GetFiles(sourcepath, "*.ino")
                Dim myreader As New System.IO.StreamReader(infile)
                Dim myinofile As New System.IO.FileInfo(infile)
                tempdata.Add("#line 1 """ & myinofile.Name & """")
                Do Until myreader.EndOfStream
                    ' Lines are trimmed as they are read, so the merged file loses all
                    ' indentation.
                    Dim line As String = myreader.ReadLine.Trim
                    ' A line containing #define USE is rewritten by the first uselist entry whose
                    ' Tag occurs anywhere in it, as an active or commented-out define. Example:
                    ' //#define USE_JOGMENU with Tag USE_JOGMENU and use True becomes #define
                    ' USE_JOGMENU. Because the match is on a substring, a shorter Tag earlier in
                    ' the list can catch a longer name; lines that no entry matches are kept as
                    ' they are.
                    If line.IndexOf("#define USE") > -1 Then
                        For Each item As UseList In Settings.uselist
                            If line.IndexOf(item.Tag) > -1 Then
                                If item.use Then
                                    line = "#define " & item.Tag
                                Else
                                    line = "//#define " & item.Tag
                                End If
                                Exit For
                            End If
                        Next
                    End If
                    tempdata.Add(line)
                Loop
                myreader.Close()
            Next
            ' Second pass: collects top-level function signatures by tracking brace depth across
            ' the merged lines.
            Dim Functionlist As New List(Of String)

            Dim Tabbracket As Integer = 0
            Dim Tabbracket_Before As Integer = 0

            Dim line_number As Integer = 0
            Dim shortline As String
            ' tempdata(0) is read before any bounds check, so with no .ino files this throws. The
            ' exit test at the bottom stops once line_number reaches the last index, so the final
            ' line is not scanned.
            While True
                Tabbracket_Before = Tabbracket
                shortline = GetShortedLine(tempdata(line_number))

                ' Braces are counted here, and the depth test below uses the depth before this
                ' line, so a signature with its { on the same line is collected without the {.
                For Each x As Char In shortline
                    Select Case x
                        Case "{"
                            Tabbracket += 1
                        Case "}"
                            Tabbracket -= 1
                    End Select
                Next


                ' Only lines that start at depth 0 with one of these type names and contain (
                ' count as signatures. The test is a plain prefix match, so int also matches any
                ' word that begins with int.
                If Tabbracket_Before = 0 Then
                    If shortline.StartsWith("void") Or
                   shortline.StartsWith("boolean") Or
                   shortline.StartsWith("unsigned") Or
                   shortline.StartsWith("byte") Or
                   shortline.StartsWith("int") Or
                   shortline.StartsWith("char") Then
                        If shortline.IndexOf("(") > -1 Then
                            ' Removes a trailing {, spaces and tabs, so void loop() { becomes void
                            ' loop().
                            shortline = shortline.TrimEnd("{"c, " "c, vbTab)

                            ' A signature that does not end in ) continues on the following lines,
                            ' which are joined with single spaces until one ends in ) or the list
                            ' runs out.
                            If shortline.EndsWith(")") = False Then
                                Dim tempfunctionline As String = shortline
                                Do
                                    line_number += 1
                                    shortline = GetShortedLine(tempdata(line_number))
                                    tempfunctionline &= " " & shortline
                                    If shortline.EndsWith(")") Then
                                        Exit Do
                                    End If
                                    If line_number >= tempdata.Count - 1 Then Exit Do
                                Loop
                                Functionlist.Add(tempfunctionline)
                            Else
                                Functionlist.Add(shortline)
                            End If
                        End If
                    End If
                End If

                line_number += 1
                If line_number >= tempdata.Count - 1 Then Exit While

            End While
            ' Third pass writes the merged file. Lines up to and including the first run of
            ' #include lines are copied unchanged. Before the first line after that run it writes
            ' the Arduino.h include, one prototype per collected signature ending in ;, and a
            ' #line directive. With no #include anywhere, none of these are inserted.
            Dim myfile As New System.IO.StreamWriter(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname)
            Dim written_defines As Boolean = False
            Dim creatingarduinoline As Boolean = False
            Dim LinesWritten As Integer = 0
            For Each line As String In tempdata
                If written_defines = False Then
                    If creatingarduinoline = False Then
                        If line.StartsWith("#include") Then
                            creatingarduinoline = True
                        End If
                    Else
                        If line.StartsWith("#include") = False Then
                            myfile.WriteLine("#include ""Arduino.h""")
                            For Each funcline As String In Functionlist
                                If funcline.EndsWith(";") = False Then
                                    myfile.WriteLine(funcline & ";")
                                Else
                                    myfile.WriteLine(funcline)
                                End If
                            Next
                            written_defines = True
                            myfile.WriteLine("#line " & LinesWritten)
                        End If
                    End If
                End If
                myfile.WriteLine(line)
                LinesWritten += 1
            Next
            myfile.Close()

            WritedebugData("TranslateINO done", DebugLevel_Enum.always)
            Return True
        End Function
        ''' <summary>
        ''' Removes the previous .o, .elf and .hex files from builddir itself only; objects in
        ''' subfolders and core.a stay, and the r option of avr-ar replaces archive members with the
        ''' same name. The library output folders are created here because the compiler writes
        ''' objects into them but does not create folders.
        ''' </summary>
        Private Function DeleteOldFiles() As Boolean

            For Each file As String In System.IO.Directory.GetFiles(Settings.builddir, "*.o")
                System.IO.File.Delete(file)
            Next

            For Each file As String In System.IO.Directory.GetFiles(Settings.builddir, "*.elf")
                System.IO.File.Delete(file)
            Next

            For Each file As String In System.IO.Directory.GetFiles(Settings.builddir, "*.hex")
                System.IO.File.Delete(file)
            Next

            If System.IO.Directory.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "DogmCA") = False Then System.IO.Directory.CreateDirectory(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "DogmCA")
            If System.IO.Directory.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "DogmCA/utility") = False Then System.IO.Directory.CreateDirectory(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "DogmCA/utility")

            If System.IO.Directory.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "EEPROM") = False Then System.IO.Directory.CreateDirectory(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "EEPROM")
            If System.IO.Directory.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "EEPROM/utility") = False Then System.IO.Directory.CreateDirectory(Settings.builddir & System.IO.Path.DirectorySeparatorChar & "EEPROM/utility")

            Return True

        End Function

        ''' <summary>
        ''' Returns the size avr-size reports for the hex file. It returns Integer.MaxValue when the
        ''' file is missing, when the output has fewer than two lines or fewer than two columns, or
        ''' when those columns are not numeric, so Upload refuses in those cases.
        ''' </summary>
        Private Function GetFlashSize() As Integer
            If System.IO.File.Exists(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".hex") = False Then Return Integer.MaxValue
            Dim data As String = ""
            ' data starts as an empty string rather than Nothing, because RunCMD copies the tool
            ' output into loggeddata only when that argument is not Nothing.
            RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-size", """" & Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".hex""", data)
            Dim lines() As String = data.Split(vbCrLf)
            If lines.Length < 2 Then Return Integer.MaxValue
            ' The second output line holds the numbers; splitting on spaces with empty entries
            ' removed gives its columns.
            Dim parts() As String = lines(1).Trim.Split(" ", 10, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length < 2 Then Return Integer.MaxValue

            If IsNumeric(parts(1)) And IsNumeric(parts(0)) Then
                ' Joins the text of the first two columns and converts the result. Example:
                ' columns 0 and 14620 give 014620, which is 14620.
                Return CInt(parts(0).Trim & parts(1).Trim)
            Else
                Return Integer.MaxValue
            End If
        End Function

        ''' <summary>
        ''' Picks the tool from the file extensions. .c or .cpp to .o compiles, and anything to .elf
        ''' links, where infilename may be a space-separated list of quoted paths. .elf to .epp
        ''' extracts the EEPROM section, and .elf to .hex extracts the rest. Returns 0 on success,
        ''' -100 when the tool fails and -1 for any other extension pair.
        ''' </summary>
        Private Function avrbuild(ByVal infilename As String, ByVal outfilename As String) As Integer
            ' The .c and .cpp cases pass the same defines and include paths; the C++ case adds
            ' -fno-exceptions and runs avr-g++.
            Dim datas As String = ""
            Dim CPPDatas As String = ""
            logdata &= " compile " & infilename & " to " & outfilename & vbCrLf
            ' The output is deleted first, so a failed tool run cannot leave an older file behind
            ' that looks like a result.
            If System.IO.File.Exists(outfilename) Then System.IO.File.Delete(outfilename)
            If outfilename.EndsWith(".o") Then
                If infilename.EndsWith(".c") Then
                    datas &= "-c -g -Os -Wall -ffunction-sections -fdata-sections"
                    datas &= " -mmcu=" & Settings.mcu
                    datas &= " -DF_CPU=" & Settings.fclk
                    datas &= " -MMD -DUSB_VID=null -DUSB_PID=null -DARDUINO=103"
                    datas &= " -I""" & Settings.arduino_dir & "/hardware/arduino/cores/arduino"""
                    datas &= " -I""" & Settings.arduino_dir & "/hardware/arduino/variants/standard"""
                    datas &= " -I""" & Settings.arduino_dir & "/libraries/EEPROM"""
                    datas &= " -I""" & Settings.arduino_dir & "/libraries/DogmCA"""
                    Dim myfile As New System.IO.FileInfo(infilename)
                    ' Adds the utility folder next to the source file to the include path.
                    datas &= " -I""" & myfile.DirectoryName & "/utility"""
                    datas &= " """ & infilename & """"
                    datas &= " -o """ & outfilename & """"

                    Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-gcc", datas)
                ElseIf infilename.EndsWith(".cpp") Then
                    CPPDatas &= " -c -g -Os -Wall -fno-exceptions -ffunction-sections -fdata-sections"
                    CPPDatas &= " -mmcu=" & Settings.mcu
                    CPPDatas &= " -DF_CPU=" & Settings.fclk
                    CPPDatas &= " -MMD -DUSB_VID=null -DUSB_PID=null -DARDUINO=103"
                    CPPDatas &= " -I""" & Settings.arduino_dir & "/hardware/arduino/cores/arduino"""
                    CPPDatas &= " -I""" & Settings.arduino_dir & "/hardware/arduino/variants/standard"""
                    CPPDatas &= " -I""" & Settings.arduino_dir & "/libraries/EEPROM"""
                    CPPDatas &= " -I""" & Settings.arduino_dir & "/libraries/DogmCA"""
                    Dim myfile As New System.IO.FileInfo(infilename)
                    CPPDatas &= " -I""" & myfile.DirectoryName & "/utility"""
                    CPPDatas &= " """ & infilename & """"
                    CPPDatas &= " -o """ & outfilename & """"

                    Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-g++", CPPDatas)

                Else
                    Return -1
                End If
            ElseIf outfilename.EndsWith(".elf") Then
                Dim params As String = ""
                params &= " -Os -Wl,--gc-sections"
                params &= " -mmcu=" & Settings.mcu
                params &= " -o""" & outfilename & """"
                ' infilename is added without quotes because cacompile passes a list whose paths
                ' are already quoted.
                params &= " " & infilename
                ' -L adds builddir to the library search path, and -lm links the math library.
                params &= " -L""" & Settings.builddir & """ -lm"

                Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-gcc", params)

            ElseIf outfilename.EndsWith(".epp") Then
                Dim params As String = ""
                ' Copies only the .eeprom section into an Intel hex file, with its load address
                ' set to 0.
                params = " -O ihex -j .eeprom --set-section-flags=.eeprom=alloc,load --no-change-warnings --change-section-lma .eeprom=0 "
                params &= """" & infilename & """ """ & outfilename & """"
                Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-objcopy", params)
            ElseIf outfilename.EndsWith(".hex") Then
                Dim params As String = ""
                ' Copies everything except .eeprom into the Intel hex file used for flashing.
                params = " -O ihex -R .eeprom "
                params &= """" & infilename & """ """ & outfilename & """"
                Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-objcopy", params)
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Adds infilename to the archive outfilename with avr-ar rcs. It returns True when the
        ''' tool fails: RunCMD gives 0 on success and -100 on failure, and that result is compared
        ''' with &lt;&gt; 0.
        ''' </summary>
        Private Function avrar(ByVal infilename As String, ByVal outfilename As String) As Boolean
            logdata &= " rcs to  " & infilename & " to " & outfilename & vbCrLf

            Dim datas As String = ""
            datas &= " rcs """ & outfilename & """"
            datas &= " """ & infilename & """"

            Return RunCMD(Settings.arduino_dir & "/hardware/tools/avr/bin/avr-ar", datas) <> 0
        End Function
        ''' <summary>
        ''' Builds the firmware. The merged sketch, the EEPROM and DogmCA library files and the
        ''' DogmCA utility sources become objects that are linked directly, while the Arduino core
        ''' sources are compiled into builddir and archived into core.a. It then links the elf and
        ''' extracts the .epp and .hex; the first negative result jumps to error_compiling and
        ''' returns False.
        ''' </summary>
        Private Function cacompile() As Boolean

            logdata = ""
            logdata &= "build 1 file" & vbCrLf
            Dim linkfiles As String = ""
            ' tempname must end in .c or .cpp, because avrbuild picks the compiler from the input
            ' extension and returns -1 for anything else.
            Dim result As Integer = avrbuild(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname, Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".o")
            If result < 0 Then GoTo error_compiling

            linkfiles &= """" & Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".o"""

            logdata &= "build 2 file" & vbCrLf
            result = avrbuild(Settings.arduino_dir & "/libraries/EEPROM/EEPROM.cpp", Settings.builddir & "/EEPROM/EEPROM.cpp.o")
            If result < 0 Then GoTo error_compiling

            linkfiles &= " """ & Settings.builddir & "/EEPROM/EEPROM.cpp.o"""

            logdata &= "build 3 file" & vbCrLf

            result = avrbuild(Settings.arduino_dir & "/libraries/DogmCA/DogmCA.cpp", Settings.builddir & "/DogmCA/DogmCA.cpp.o")
            If result < 0 Then GoTo error_compiling

            linkfiles &= " """ & Settings.builddir & "/DogmCA/DogmCA.cpp.o"""

            logdata &= "build dogmca utility" & vbCrLf
            ' Each utility source keeps its full name in the object name, so a.c becomes a.c.o in
            ' DogmCA/utility, and each one is added to linkfiles.
            For Each File As String In System.IO.Directory.GetFiles(Settings.arduino_dir & "/libraries/DogmCA/utility", "*.c")
                Dim myfile As New System.IO.FileInfo(File)
                result = avrbuild(myfile.FullName, Settings.builddir & "/DogmCA/utility/" & myfile.Name & ".o")
                If result < 0 Then GoTo error_compiling
                linkfiles &= " """ & Settings.builddir & "/DogmCA/utility/" & myfile.Name & ".o"""
            Next

            logdata &= "compile core" & vbCrLf
            ' Core objects go straight into builddir, named after the full source name so that x.c
            ' becomes x.c.o. The archive loops below find them by the *.c.o and *.cpp.o patterns.
            For Each file As String In System.IO.Directory.GetFiles(Settings.arduino_dir & "/hardware/arduino/cores/arduino/", "*.c")
                Dim myfile As New System.IO.FileInfo(file)
                result = avrbuild(myfile.FullName, Settings.builddir & System.IO.Path.DirectorySeparatorChar & myfile.Name & ".o")
                If result < 0 Then GoTo error_compiling
            Next
            For Each file As String In System.IO.Directory.GetFiles(Settings.arduino_dir & "/hardware/arduino/cores/arduino/", "*.cpp")
                Dim myfile As New System.IO.FileInfo(file)
                result = avrbuild(myfile.FullName, Settings.builddir & System.IO.Path.DirectorySeparatorChar & myfile.Name & ".o")
                If result < 0 Then GoTo error_compiling
            Next

            logdata &= "build core" & vbCrLf
            ' GetFiles searches builddir only. The EEPROM, DogmCA and utility objects in
            ' subfolders therefore stay out of core.a and are linked directly through
            ' linkfiles. The sketch object is skipped by name.
            For Each file As String In System.IO.Directory.GetFiles(Settings.builddir, "*.c.o")
                Dim myfile As New System.IO.FileInfo(file)
                If myfile.Name <> Settings.tempname & ".o" Then
                    ' avrar returns True on failure, and CInt(True) is -1, so a failed archive
                    ' step reaches the error branch while success gives 0.
                    result = CInt(avrar(myfile.FullName, Settings.builddir & System.IO.Path.DirectorySeparatorChar & "core.a"))
                    If result < 0 Then GoTo error_compiling
                End If
            Next
            For Each file As String In System.IO.Directory.GetFiles(Settings.builddir, "*.cpp.o")
                Dim myfile As New System.IO.FileInfo(file)
                If myfile.Name <> Settings.tempname & ".o" Then
                    result = CInt(avrar(myfile.FullName, Settings.builddir & System.IO.Path.DirectorySeparatorChar & "core.a"))
                    If result < 0 Then GoTo error_compiling
                End If
            Next

            linkfiles &= " """ & Settings.builddir & System.IO.Path.DirectorySeparatorChar & "core.a"""

            logdata &= "elfing" & vbCrLf

            ' linkfiles is a space-separated list of quoted paths: the sketch object, the library
            ' objects, and core.a last.
            result = avrbuild(linkfiles, Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".elf")

            If result < 0 Then GoTo error_compiling
            result = avrbuild(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".elf", Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".epp")

            If result < 0 Then GoTo error_compiling

            result = avrbuild(Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".elf", Settings.builddir & System.IO.Path.DirectorySeparatorChar & Settings.tempname & ".hex")
            If result < 0 Then GoTo error_compiling

            WritedebugData("cacompile finished", DebugLevel_Enum.always)
            Return True
' Reached by any failed step; the partial log stays in logdata for WriteCMDLogfile.
error_compiling:
            logdata &= "error compiling"
            Return False

        End Function
        ''' <summary>
        ''' Runs exe with cmd as its arguments and no window, collects stdout and stderr into
        ''' cmdtext and logdata, and returns 0 for exit code 0 or -100 otherwise. When loggeddata is
        ''' passed with a value other than Nothing, it receives the output text.
        ''' </summary>
        Private Function RunCMD(ByVal exe As String, ByVal cmd As String, Optional ByRef loggeddata As Object = Nothing) As Integer
            Dim myprocess As New Process
            WritedebugData("runcmd " & exe & " para " & cmd, DebugLevel_Enum.always)


            With myprocess.StartInfo
                .FileName = exe
                .Arguments = cmd
                .UseShellExecute = False
                .ErrorDialog = False
                .RedirectStandardError = True
                .CreateNoWindow = True
                .RedirectStandardOutput = True
            End With

            ' cmdtext is one field shared by every call, so RunCMD calls must not overlap.
            cmdtext = ""

            AddHandler myprocess.ErrorDataReceived, AddressOf proc_DataReceived
            AddHandler myprocess.OutputDataReceived, AddressOf proc_DataReceived

            myprocess.Start()

            ' Both streams are read asynchronously, so neither pipe can fill up and stall the tool
            ' while the other one is being read.
            myprocess.BeginErrorReadLine()
            myprocess.BeginOutputReadLine()

            ' The parameterless WaitForExit also waits for the asynchronous readers to reach the
            ' end of both streams, so cmdtext is complete after it returns.
            myprocess.WaitForExit()

            RemoveHandler myprocess.ErrorDataReceived, AddressOf proc_DataReceived
            RemoveHandler myprocess.OutputDataReceived, AddressOf proc_DataReceived

            logdata &= cmdtext
            If Not loggeddata Is Nothing Then loggeddata = cmdtext

            If myprocess.ExitCode = 0 Then
                Return 0
            Else
                Return -100
            End If
        End Function
        Private Sub proc_DataReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
            ' Called on thread-pool threads for both streams, so stdout and stderr lines
            ' interleave in cmdtext, one whole line at a time. The end of a stream (Data Nothing)
            ' adds no line, so it cannot come before avr-size's two lines that GetFlashSize reads.
            SyncLock cmdtextLock
                If e.Data IsNot Nothing Then cmdtext &= e.Data & vbCrLf
            End SyncLock
        End Sub

        ''' <summary>
        ''' Trims the line and cuts it at the first //, even one inside a string literal. Example:
        ''' void loop() { // main becomes void loop() {.
        ''' </summary>
        Private Function GetShortedLine(ByVal programline As String) As String
            Dim newline As String = programline.Trim
            Dim exp As Integer = newline.IndexOf("//")
            If exp > -1 Then
                newline = newline.Substring(0, exp)
            End If
            Return newline.Trim
        End Function


    End Class
End Class
