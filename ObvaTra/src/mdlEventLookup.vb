''' <summary>
''' Name and colour of each event type, indexed by the event type byte, and the name of each reset
''' cause, indexed by the data of the reset event (type 1). frmMain.LoadEventConstants fills them.
''' </summary>
Module mdlEventLookup

    ''' <summary>
    ''' An upper bound of 255 gives 256 entries, so any byte value indexes these arrays without a
    ''' range check.
    ''' </summary>
    Public iclraEventColour(255) As Color
    Public isaEventNames(255) As String
    ''' <summary>
    ''' Only entry 0 ever gets a real name here; every other reset cause keeps its numbered text
    ''' from Load.
    ''' </summary>
    Public isaResetCauses(255) As String

    ''' <summary>
    ''' Until Load runs, the names are Nothing and the colours Color.Empty. Each call resets all 256
    ''' entries before naming them again, so calling it twice gives the same result.
    ''' </summary>
    Public Sub Load()
        ' Types the code never names show their number; the log prints their raw fields.
        For i As Integer = 0 To 255
            ' Type 2 has no pair in the table below, so its name stays "Reserved Event 2". The
            ' same holds for 14, 15, 17, 93, 97 and 121 to 255.
            isaEventNames(i) = "Reserved Event " & i.ToString()
            iclraEventColour(i) = Color.Black
            isaResetCauses(i) = "Reset Cause " & i.ToString()
        Next
        ' A reset with data 0 reads "Power-Up", while data 3 reads "Reset Cause 3".
        isaResetCauses(0) = "Power-Up"

        ' The pairs are flat: each even index holds a type number as text and the next index its
        ' name. Several types share a name: 9 to 11 are all "Calibration Value", and 3, 41 and 78
        ' are all "Shift Start". A name alone therefore does not identify its type.
        Dim laNames() As String = { _
            "0", "Empty", "1", "Reset", _
            "3", "Shift Start", "4", "Shift Finish", "5", "Blip (No Cut) Start", "6", "Blip Start", "7", "Blip Finish", _
            "8", "Speed Sensor Too Slow", "9", "Calibration Value", "10", "Calibration Value", "11", "Calibration Value", _
            "12", "Kalman Sequence", "13", "Kalman Value", "16", "Start of New Session", _
            "18", "Software Exception Number", "19", "Software Exception Address", "20", "Software Exception File and Line", _
            "21", "Shifter Run Time", "22", "Engine Run Time", "23", "Lifetime Shifts", "24", "Lifetime Blips", _
            "25", "Lifetime Recalibrations", "26", "Service Run Time", "27", "Max Engine RPM", "28", "Max Speed Hz", _
            "29", "Entered Failsafe Mode", "30", "Start of Ratio Listing", "31", "Start of Retries", _
            "32", "Phase 1 Energy Level", "33", "Phase 2 Energy Level", "34", "Ratio Listing Line", _
            "35", "Gear Learning Phase Change", "36", "Percent Through Phase One", "37", "Percent Done With Current Gear", _
            "38", "Start of New Gear", "39", "Firmware Version", "40", "Number of Events in Event Log", _
            "41", "Shift Start", "42", "Shift Finish", "43", "Blip Start", "44", "Blip Finish", _
            "45", "HMSS Shift Finish", "46", "Power-Up Shifted Data", "47", "Powered Up", _
            "48", "Reason for Going into Phase 1", "49", "Peak Force Last Operation", _
            "50", "Ratio and Speed Pulse", "51", "Latest Ratio Value for Gear", "52", "HMSS Shift Type A Finish", _
            "53", "User Requested Ratio Dump", "54", "Start of Session", "55", "DFU Upgrade", "56", "Settings", _
            "57", "Shift Sensitivity 1", "58", "Shift Sensitivity 2", "59", "Shift Sensitivity 3", _
            "60", "Shift Kill Times 1", "61", "Shift Kill Times 2", "62", "Shift Kill Times 3", _
            "63", "Blip Sensitivity 1", "64", "Blip Sensitivity 2", "65", "Blip Sensitivity 3", _
            "66", "Blip Kill Times 1", "67", "Blip Kill Times 2", "68", "Blip Kill Times 3", _
            "69", "Inhibit, Output and Failsafe Settings", "70", "Last Session Number and HMSS Saved", _
            "71", "Last Session Shift Count and Time", "72", "Last Session Blip and Kalman Counts", _
            "73", "Last Session Max RPM and Speed", "74", "Last Session Max RPM in Gear", _
            "75", "Last Session Unknown Gear Shifts and Blips", "76", "Blip Start", "77", "Blip Finish", _
            "78", "Shift Start", "79", "Shift Finish", "80", "Max Duration and Trigger Force", _
            "81", "HMSS Config Data", "82", "Power Manager Config Data", "83", "CAN Config Data", "84", "CAN Config Data", _
            "85", "Auto Trim Config Data", "86", "New Gear Found", "87", "Predicted Gear Found", _
            "88", "Up Shift Start", "89", "Neutral to Gear Start", "90", "Down Shift Start", "91", "Gear to Neutral Start", _
            "92", "End of Session", "94", "HMSS Settings 1", "95", "HMSS Settings 2", "96", "HMSS Settings 3", _
            "98", "Power-Stroke Map", "99", "Power-Stroke Map Confirmed", "100", "Power-Reintroduction Scheme", _
            "101", "Power Reintroduction Very Fast", "102", "Power Reintroduction Fast", "103", "Power Reintroduction Medium", _
            "104", "Power Reintroduction Soft", "105", "Power Reintroduction Very Soft", "106", "Strategy by Gear", _
            "107", "CAN Settings", "108", "CAN Event Selection 0", "109", "CAN Event Selection 1", "110", "CAN Event Selection 2", _
            "111", "CAN Events Selected", "112", "Queue Event", "113", "Traction Control", "114", "TC Accel Amounts", _
            "115", "TC Band Width and Accel Amounts", "116", "TC Settings", "117", "Shift/Blip Repetitions", _
            "118", "Firmware Type", "119", "Event 119", "120", "RPM Limit"}
        ' Stepping by 2 reads one pair per pass, so the list must keep an even length. Each key
        ' must parse as an integer from 0 to 255, or CInt or the array index throws.
        For i As Integer = 0 To laNames.Length - 1 Step 2
            ' If a number appeared twice, the later pair would overwrite the earlier name.
            isaEventNames(CInt(laNames(i))) = laNames(i + 1)
        Next

        ' Problems stand out in red.
        For Each liType As Integer In New Integer() {8, 18, 19, 20, 29}
            ' These are speed sensor too slow, the three software exception events and entered
            ' failsafe mode. All other types keep Black from the first loop.
            iclraEventColour(liType) = Color.Red
        Next
    End Sub

End Module
