Option Strict Off
Option Explicit On

Imports System.Math
Imports System

Namespace DalveLin
Partial Module pdci20V_mod

    '
    '=======pdci20V global variables
    '

    ''' <summary>
    ''' Fills the module's dataArray with the 515-byte settings image (bytes 0 to 514) from the
    ''' numbered fields in dataString. dataArray is never resized here, so the caller must allocate
    ''' at least 515 bytes first. Any field that is missing or out of range raises an exception part
    ''' way through, and dataArray is then only partly written.
    ''' </summary>
    Public Sub ConvertAvrStringToEepData_pdci20V(ByRef dataString As String)

        ' Values are converted into an Integer because every 16-bit field is split into a low byte
        ' and a high byte through it.
        Dim result As Integer                                                      'working variable 
        Dim pozInString, length1 As UInteger

        ' Byte is wide enough because no loop counter goes above 11.
        Dim i As Byte

        '==========fetch data values

        '04: I low... 4 bytes:
        pozInString = GetDataPosition(dataString, "04:", 0)

        ' This field is read as two fixed 2-character groups rather than by GetDataLength, so each
        ' byte can only take the values 0 to 99.
        dataArray(0) = CByte(dataString.Substring(pozInString, 2))            '1 byte with I low value
        dataArray(1) = CByte(dataString.Substring(pozInString + 2, 2))            '1 byte with I high value

        '05: I high... 4 bytes:
        pozInString = GetDataPosition(dataString, "05:", 0)
        length1 = GetDataLength(dataString, pozInString)
        ' The Double-to-Integer assignment rounds half to even. For example, 300 gives 3000 =
        ' &H0BB8, which is stored low byte first: 184, then 11. Products above 65535 keep only
        ' their low 16 bits.
        result = CDbl(dataString.Substring(pozInString, length1)) * 10               'multiply by 10
        dataArray(2) = CByte(result And &HFF)                               '2 bytes with I values
        dataArray(3) = CByte((result And &HFF00) >> 8)

        '06: U float thres 4 bytes:
        pozInString = GetDataPosition(dataString, "06:", 0)
        length1 = GetDataLength(dataString, pozInString)
        ' The value is divided by 100, and CByte rounds half to even. For example, 2350 gives
        ' 23.5, stored as 24, while 1250 gives 12.5, stored as 12. Inputs above about 25549 throw
        ' OverflowException.
        dataArray(4) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)   '32 byte with U value x 100

        '07: U float top 4 bytes:
        pozInString = GetDataPosition(dataString, "07:", 0)
        length1 = GetDataLength(dataString, pozInString)
        ' Same scheme with a divisor of 10. For example, 1234 gives 123.4, stored as 123.
        dataArray(5) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 10)  '32 byte with U value x 10

        '08: Conc factor (%)... 4 byte:
        pozInString = GetDataPosition(dataString, "08:", 0)
        length1 = GetDataLength(dataString, pozInString)
        ' The value is stored as entered, without scaling, so it must be a whole number from 0 to
        ' 255.
        dataArray(6) = CByte(dataString.Substring(pozInString, length1))       '1 byte with value for %

        '09: Off factor... (%) 4 byte:
        pozInString = GetDataPosition(dataString, "09:", 0)
        length1 = GetDataLength(dataString, pozInString)
        dataArray(7) = CByte(dataString.Substring(pozInString, length1))       '1 byte with value for %

        '10: CF1 F... (mA) 24 bytes:
        '===========write first calibration points of converter factor F
        For i = 0 To 11
            ' The first-point table is fixed rather than read from the dump. Each of its 12
            ' entries is the 16-bit value 170, stored as bytes 170 and 0.
            dataArray(8 + 2 * i) = 170     '&HAA - output value
            dataArray(9 + 2 * i) = 0       ' since we use same values for all gains -> nothing more to do here
        Next

        '10: CF1 F... (mA) 24 bytes:
        '===========write second calibration points of converter factor F (addr 32)
        For i = 0 To 11
            ' Field keys run on in lowercase hexadecimal, so "0a:" follows "09:". The second
            ' argument to GetDataPosition picks the entry within the field, 0 to 11 here.
            pozInString = GetDataPosition(dataString, "0a:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            ' Each table is 12 entries of 2 bytes, which is 24 bytes, so the tables start at 8,
            ' 32, 56, 80, 104, 128, 152, 176 and 200 and leave no gaps. For example, 45.6 becomes
            ' 456 = &H01C8, stored as 200 and 1.
            dataArray(32 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(33 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next

        '11: CF1 Gain... (%) 24 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "0b:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            dataArray(56 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(57 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next

        '10: CF2 F... (mA) 24 bytes:
        '===========write first calibration points of converter factor F
        For i = 0 To 11
            dataArray(80 + 2 * i) = 170       '&HAA - output value
            dataArray(81 + 2 * i) = 0       ' since we use same values for all gains -> nothing more to do here
        Next

        '12: CF2 F... (mA) 24 bytes:
        '===========write second calibration points of converter factor F
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "0c:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            dataArray(104 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(105 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next

        '13: CF2 Gain... (%) 24 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "0d:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            dataArray(128 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(129 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next


        '14: AUX1 F (mA)... 24 bytes:
        '===========write first calibration points of converter factor F
        For i = 0 To 11
            dataArray(152 + 2 * i) = 170     '&HAA - output value
            dataArray(153 + 2 * i) = 0       ' since we use same values for all gains -> nothing more to do here
        Next

        '===========write second calibration points of converter factor F
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "0e:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            dataArray(176 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(177 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next

        '15: AUX1 Gain(%)... 24 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "0f:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            result = CDbl(dataString.Substring(pozInString, length1)) * 10
            dataArray(200 + 2 * i) = CByte(result And &HFF)   '2 bytes (increased resolution x 10 value) for DAC
            dataArray(201 + 2 * i) = CByte((result And &HFF00) >> 8)
        Next

        '16:... 12 bytes:
        '===========factory gain 0 - 11 of converter F
        For i = 0 To 11
            ' This writes the fixed factory gains 20, 30, ... 130, one step of 10 per entry.
            dataArray(224 + i) = 20 + (i * 10)
        Next

        '17:... 12 bytes:
        '===========factory offset 0 - 11 of converter F
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "10:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            ' Each offset is divided by 100 and rounded half to even, so inputs must stay below
            ' about 25550.
            dataArray(236 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '18:... 12 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "11:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            dataArray(248 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '19:... 12 bytes:
        '===========factory gain 0 - 11 of converter F
        For i = 0 To 11
            dataArray(260 + i) = 20 + (i * 10)
        Next

        '20:... 12 bytes:
        '===========factory offset 0 - 11 of converter F
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "12:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            dataArray(272 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '21:... 12 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "13:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            dataArray(284 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '19:... 12 bytes:
        '===========factory gain 0 - 11 of converter F
        For i = 0 To 11
            dataArray(296 + i) = 20 + (i * 10)
        Next

        '20:... 12 bytes:
        '===========factory offset 0 - 11 of converter F
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "14:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            dataArray(308 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '21:... 12 bytes:
        For i = 0 To 11
            pozInString = GetDataPosition(dataString, "15:", i)          'index for offset
            length1 = GetDataLength(dataString, pozInString)
            dataArray(320 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)  'offset value / 100
        Next

        '22: (mV)... 2 bytes:
        dataArray(332) = 5   ' 50 mV = 5 (x 10)


        '26: spanLow... 2 bytes:
        pozInString = GetDataPosition(dataString, "16:", 0)
        length1 = GetDataLength(dataString, pozInString)
        dataArray(333) = CByte(dataString.Substring(pozInString, length1))       '1 byte with byte-low

        '26: spanLow... 2 bytes:
        pozInString = GetDataPosition(dataString, "16:", 1)
        length1 = GetDataLength(dataString, pozInString)
        dataArray(334) = CByte(dataString.Substring(pozInString, length1))       '1 byte with byte-high


        '27: spanHigh... (nS) 2 bytes:
        pozInString = GetDataPosition(dataString, "17:", 0)
        length1 = GetDataLength(dataString, pozInString)
        dataArray(335) = CByte(dataString.Substring(pozInString, length1))


        '23: Selft test mA 4...20 1/2 bytes
        '28: Low level add... (mA) 2 bytes:
        pozInString = GetDataPosition(dataString, "18:", 0)
        length1 = GetDataLength(dataString, pozInString)
        ' CInt uses the value unscaled and stores it low byte first. Values above 65535 keep only
        ' their low 16 bits.
        result = CInt(dataString.Substring(pozInString, length1))
        dataArray(336) = CByte(result And &HFF)
        dataArray(337) = CByte((result And &HFF00) >> 8)


        '28: Low level add... (mA) 2 bytes:
        pozInString = GetDataPosition(dataString, "19:", 0)
        length1 = GetDataLength(dataString, pozInString)
        result = CInt(dataString.Substring(pozInString, length1))
        dataArray(338) = CByte(result And &HFF)
        dataArray(339) = CByte((result And &HFF00) >> 8)

        '20: MCF... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1a:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            ' Values are divided by 100 and rounded half to even. For example, 7550 becomes 76.
            dataArray(340 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '21: mirror calibration offset... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1b:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(348 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '22: mirror calibration... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1c:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(356 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '23: max target... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1d:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            ' Raw bytes with no scaling. Each entry must be 0 to 255.
            dataArray(364 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '24: NMCF gain... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1e:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(372 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '25: NMCF offset... (%)... 8 bytes 
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "1f:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(380 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '26: log amp ratio... (%)... 1 byte
        pozInString = GetDataPosition(dataString, "20:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(388) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)

        '27: mirror current interval... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "21:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(389) = CByte(dataString.Substring(pozInString, length1))

        '28: transmit interval... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "22:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(390) = CByte(dataString.Substring(pozInString, length1))

        '29: pH filter... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "23:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(391) = CByte(dataString.Substring(pozInString, length1))

        '  30: minimal pH... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "24:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(392) = CByte(dataString.Substring(pozInString, length1))

        '  31: minimal pH... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "25:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        ' Multiplication binds tighter than And, and And keeps only the low 8 bits of the product.
        ' Values up to 25.5 are kept exactly, while 30.0 gives 300 And 255, which is 44.
        result = CDbl(dataString.Substring(pozInString, length1)) * 10 And &HFF 'multiply by 10
        dataArray(393) = CByte(result)   '1 byte for I nominal value x 10


        '  32: minimal pH... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "26:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        result = CDbl(dataString.Substring(pozInString, length1)) * 10 And &HFF 'multiply by 10
        dataArray(394) = CByte(result)   '1 byte for I low value x 10

        '  31: minimal pH... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "27:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        result = CDbl(dataString.Substring(pozInString, length1)) * 10 And &HFF 'multiply by 10
        dataArray(395) = CByte(result)   '1 byte for I nominal value x 10


        '  33: U low... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "28:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        ' "28:" holds four entries. Entries 0 and 1 are divided by 100, and entries 2 and 3 are
        ' stored raw.
        dataArray(396) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)

        '  34: U high... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "28:", 1)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(397) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)

        '  35: U min... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "28:", 2)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(398) = CByte(dataString.Substring(pozInString, length1))

        '  36: U max... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "28:", 3)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(399) = CByte(dataString.Substring(pozInString, length1))

        '  37: conc factor nominal... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "29:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        ' "29:" follows the same four-entry pattern: nominal and low are divided by 100, and min
        ' and max are stored raw.
        dataArray(400) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)

        '  38: conc factor low... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "29:", 1)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(401) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)

        '  39: conc factor min... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "29:", 2)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(402) = CByte(dataString.Substring(pozInString, length1))

        '  40: conc factor max... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "29:", 3)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(403) = CByte(dataString.Substring(pozInString, length1))


        '  41: conc factor mirror enable... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "2a:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(404) = CByte(dataString.Substring(pozInString, length1))

        '  42: conc factor pH on... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "2b:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(405) = CByte(dataString.Substring(pozInString, length1))


        '  43: conc factor f low... 2 bytes pdci-2
        pozInString = GetDataPosition(dataString, "2c:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        ' Stored as a 16-bit value, low byte first.
        result = CInt(dataString.Substring(pozInString, length1))
        dataArray(406) = CByte(result And &HFF)
        dataArray(407) = CByte((result And &HFF00) >> 8)


        '  44: conc factor f high... 2 bytes pdci-2
        pozInString = GetDataPosition(dataString, "2d:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        result = CInt(dataString.Substring(pozInString, length1))
        dataArray(408) = CByte(result And &HFF)
        dataArray(409) = CByte((result And &HFF00) >> 8)

        '  45: conc factor phase... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "2e:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(410) = CByte(dataString.Substring(pozInString, length1))

        '  44: conc factor integration time... 1 byte pdci-2
        pozInString = GetDataPosition(dataString, "2f:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        dataArray(411) = CByte(dataString.Substring(pozInString, length1))

        'fixed value probe type
        dataArray(412) = 2        'leftover from 4-20

        '  45: dac range... 5 bytes pdci-2
        For i = 0 To 4
            ' Five DAC range bytes, at 413 to 417, taken raw from entries 0 to 4 of "30:".
            pozInString = GetDataPosition(dataString, "30:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(413 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '47: dac offset unit... 1 byte pdci-2

        dataArray(421) = 0

        '  121: DA range... 7 bytes pdci-2
        For i = 0 To 6
            ' Writes 100 into bytes 418 to 420 and 422 to 425, around the DAC offset unit at 421.
            dataArray(If(i < 3, 418 + i, 419 + i)) = 100
        Next

        '  48: mirror ma units... 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "31:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            ' The eight-byte tables from here on sit back to back at 426, 434, 442, 450, 458, 466,
            ' 474, 482, 490, 498 and 506.
            dataArray(426 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '  mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "32:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(434 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "33:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(442 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "34:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(450 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "35:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(458 + i) = CByte(dataString.Substring(pozInString, length1))
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            ' Fixed values 20, 30, ... 90 rather than values read from the dump.
            dataArray(466 + i) = 20 + (i * 10)
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "36:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            ' Divided by 100 and rounded half to even, as in the other percentage tables.
            dataArray(474 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next


        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "37:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(482 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "38:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(490 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "39:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(498 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next


        '  power mirror offset 8 bytes pdci-2
        For i = 0 To 7
            pozInString = GetDataPosition(dataString, "3a:", i)        'input value as index for each case in select case
            length1 = GetDataLength(dataString, pozInString)
            dataArray(506 + i) = CByte(CDbl(dataString.Substring(pozInString, length1)) / 100)
        Next

        '24: Slope (%)...
        pozInString = GetDataPosition(dataString, "3b:", 0)        'input value as index for each case in select case
        length1 = GetDataLength(dataString, pozInString)
        ' Stored raw, and it must be a whole number that fits in a byte.
        dataArray(514) = CByte(dataString.Substring(pozInString, length1))         '1 byte with value for % ((1 - 99)




        ' The size is set only after every field has converted, so any exception above leaves the
        ' earlier size in place.
        dataArraySize = 515    'pdci-20V size

    End Sub


End Module
End Namespace
